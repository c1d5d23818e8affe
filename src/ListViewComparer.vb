' Sorts ListView items on one column's text: numbers as numbers, dates as dates, else as text.
Public Class ListViewComparer
    Implements IComparer

    Private ReadOnly m_ColumnNumber As Integer
    Private ReadOnly m_SortOrder As SortOrder

    Public Sub New(ByVal column_number As Integer, ByVal sort_order As SortOrder)
        m_ColumnNumber = column_number
        m_SortOrder = sort_order
    End Sub

    Public Function Compare(ByVal x As Object, ByVal y As Object) As Integer Implements IComparer.Compare
        Dim string_x As String = ColumnText(x)
        Dim string_y As String = ColumnText(y)
        Dim result As Integer
        If IsNumeric(string_x) And IsNumeric(string_y) Then
            result = CDbl(string_x).CompareTo(CDbl(string_y))
        ElseIf IsDate(string_x) And IsDate(string_y) Then
            result = CDate(string_x).CompareTo(CDate(string_y))
        Else
            result = String.Compare(string_x, string_y)
        End If
        If m_SortOrder = SortOrder.Descending Then result = -result
        Return result
    End Function

    ' An item that is being filled, and so is sorted before it has all its subitems, counts as "".
    Private Function ColumnText(ByVal item As Object) As String
        Dim subItems As ListViewItem.ListViewSubItemCollection = CType(item, ListViewItem).SubItems
        Return If(m_ColumnNumber < subItems.Count, subItems(m_ColumnNumber).Text, "")
    End Function
End Class

' Sorts ListViewGroups by header.
Public Class ListViewGroupSorter
    Implements IComparer

    Private ReadOnly m_SortOrder As SortOrder

    Public Sub New(ByVal sort_order As SortOrder)
        m_SortOrder = sort_order
    End Sub

    Public Function Compare(ByVal x As Object, ByVal y As Object) As Integer Implements IComparer.Compare
        Dim result As Integer = String.Compare(CType(x, ListViewGroup).Header, CType(y, ListViewGroup).Header)
        If m_SortOrder = SortOrder.Descending Then result = -result
        Return result
    End Function
End Class
