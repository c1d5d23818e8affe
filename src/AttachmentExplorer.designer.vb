<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class AttachmentExplorer
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(AttachmentExplorer))
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.txtSearch = New System.Windows.Forms.ToolStripTextBox()
        Me.ToolStripBtnRefresh = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripBtnStop = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripLabel1 = New System.Windows.Forms.ToolStripLabel()
        Me.ToolStripComboExtFilter = New System.Windows.Forms.ToolStripComboBox()
        Me.ToolStripComboFolderFilter = New System.Windows.Forms.ToolStripComboBox()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripBtnViewGroup = New System.Windows.Forms.ToolStripDropDownButton()
        Me.GroupDateStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.GroupFromStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.GroupTypeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.GroupNoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripBtnViewStyle = New System.Windows.Forms.ToolStripDropDownButton()
        Me.DetailToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.LargeIconToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ListToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SmallIconToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.TileToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripBtnOption = New System.Windows.Forms.ToolStripButton()
        Me.ContextMenuStripHash = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.HashViewOpenFile = New System.Windows.Forms.ToolStripMenuItem()
        Me.HashViewSaveFile = New System.Windows.Forms.ToolStripMenuItem()
        Me.HashViewOpenMail = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripSeparator()
        Me.HashViewDetail = New System.Windows.Forms.ToolStripMenuItem()
        Me.HashViewIcon = New System.Windows.Forms.ToolStripMenuItem()
        Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog()
        Me.imgListSmall = New System.Windows.Forms.ImageList(Me.components)
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip()
        Me.ToolStripStatusLabel1 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolStripProgressBar1 = New System.Windows.Forms.ToolStripProgressBar()
        Me.imgListLarge = New System.Windows.Forms.ImageList(Me.components)
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer()
        Me.FileListView = New System.Windows.Forms.ListView()
        Me.ColFileName = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColType = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColLatestFrom = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.colLatestSize = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColLatestDate = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColCount = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ContextMenuStripFile = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.FileViewOpenFile = New System.Windows.Forms.ToolStripMenuItem()
        Me.FileViewSaveFile = New System.Windows.Forms.ToolStripMenuItem()
        Me.FileViewOpenMail = New System.Windows.Forms.ToolStripMenuItem()
        Me.HashListView = New System.Windows.Forms.ListView()
        Me.ColumnFile = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnFrom = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnTo = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnDate = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnSize = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnFolder = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.DataSet1 = New System.Data.DataSet()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.SplitContainer2 = New System.Windows.Forms.SplitContainer()
        Me.WebBrowser1 = New System.Windows.Forms.WebBrowser()
        Me.ToolStrip1.SuspendLayout()
        Me.ContextMenuStripHash.SuspendLayout()
        Me.StatusStrip1.SuspendLayout()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        Me.ContextMenuStripFile.SuspendLayout()
        CType(Me.DataSet1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer2.Panel1.SuspendLayout()
        Me.SplitContainer2.Panel2.SuspendLayout()
        Me.SplitContainer2.SuspendLayout()
        Me.SuspendLayout()
        '
        'ToolStrip1
        '
        Me.ToolStrip1.ImageScalingSize = New System.Drawing.Size(32, 32)
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.txtSearch, Me.ToolStripBtnRefresh, Me.ToolStripSeparator2, Me.ToolStripBtnStop, Me.ToolStripSeparator3, Me.ToolStripLabel1, Me.ToolStripComboExtFilter, Me.ToolStripComboFolderFilter, Me.ToolStripSeparator1, Me.ToolStripBtnViewGroup, Me.ToolStripSeparator4, Me.ToolStripBtnViewStyle, Me.ToolStripSeparator5, Me.ToolStripBtnOption})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(881, 54)
        Me.ToolStrip1.TabIndex = 3
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'txtSearch
        '
        Me.txtSearch.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtSearch.Name = "txtSearch"
        Me.txtSearch.Size = New System.Drawing.Size(120, 54)
        Me.txtSearch.ToolTipText = "Enter your search keyword. To list all files, leave this field blank"
        '
        'ToolStripBtnRefresh
        '
        Me.ToolStripBtnRefresh.BackColor = System.Drawing.SystemColors.Control
        Me.ToolStripBtnRefresh.Image = My.Resources.Resources.Search
        Me.ToolStripBtnRefresh.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripBtnRefresh.Name = "ToolStripBtnRefresh"
        Me.ToolStripBtnRefresh.Size = New System.Drawing.Size(46, 51)
        Me.ToolStripBtnRefresh.Text = "Search"
        Me.ToolStripBtnRefresh.TextDirection = System.Windows.Forms.ToolStripTextDirection.Horizontal
        Me.ToolStripBtnRefresh.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(6, 54)
        '
        'ToolStripBtnStop
        '
        Me.ToolStripBtnStop.Image = My.Resources.Resources.No
        Me.ToolStripBtnStop.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripBtnStop.Name = "ToolStripBtnStop"
        Me.ToolStripBtnStop.Size = New System.Drawing.Size(36, 51)
        Me.ToolStripBtnStop.Text = "Stop"
        Me.ToolStripBtnStop.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.ToolStripBtnStop.ToolTipText = "Stop"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(6, 54)
        '
        'ToolStripLabel1
        '
        Me.ToolStripLabel1.Image = My.Resources.Resources.Filter
        Me.ToolStripLabel1.Name = "ToolStripLabel1"
        Me.ToolStripLabel1.Size = New System.Drawing.Size(49, 51)
        Me.ToolStripLabel1.Text = "Filter By"
        Me.ToolStripLabel1.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.ToolStripLabel1.ToolTipText = "Filter Search Scope and Results"
        '
        'ToolStripComboExtFilter
        '
        Me.ToolStripComboExtFilter.Name = "ToolStripComboExtFilter"
        Me.ToolStripComboExtFilter.Size = New System.Drawing.Size(120, 54)
        '
        'ToolStripComboFolderFilter
        '
        Me.ToolStripComboFolderFilter.DropDownWidth = 162
        Me.ToolStripComboFolderFilter.Items.AddRange(New Object() {"Inbox Only", "Exclude Deleted Items", "Exclude Sent Items", "Exclude Deleted & Sent Items", "All Folders", "Browse Folder ..."})
        Me.ToolStripComboFolderFilter.Name = "ToolStripComboFolderFilter"
        Me.ToolStripComboFolderFilter.Size = New System.Drawing.Size(177, 54)
        Me.ToolStripComboFolderFilter.Text = My.MySettings.Default.DefaultFolderFilter
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 54)
        '
        'ToolStripBtnViewGroup
        '
        Me.ToolStripBtnViewGroup.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.GroupDateStripMenuItem, Me.GroupFromStripMenuItem, Me.GroupTypeToolStripMenuItem, Me.GroupNoToolStripMenuItem})
        Me.ToolStripBtnViewGroup.Image = My.Resources.Resources.Poll
        Me.ToolStripBtnViewGroup.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripBtnViewGroup.MergeAction = System.Windows.Forms.MergeAction.MatchOnly
        Me.ToolStripBtnViewGroup.Name = "ToolStripBtnViewGroup"
        Me.ToolStripBtnViewGroup.Size = New System.Drawing.Size(69, 51)
        Me.ToolStripBtnViewGroup.Text = "Group By"
        Me.ToolStripBtnViewGroup.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'GroupDateStripMenuItem
        '
        Me.GroupDateStripMenuItem.Image = My.Resources.Resources.Clock
        Me.GroupDateStripMenuItem.Name = "GroupDateStripMenuItem"
        Me.GroupDateStripMenuItem.Size = New System.Drawing.Size(143, 22)
        Me.GroupDateStripMenuItem.Text = "Date"
        '
        'GroupFromStripMenuItem
        '
        Me.GroupFromStripMenuItem.Image = My.Resources.Resources.User
        Me.GroupFromStripMenuItem.Name = "GroupFromStripMenuItem"
        Me.GroupFromStripMenuItem.Size = New System.Drawing.Size(143, 22)
        Me.GroupFromStripMenuItem.Text = "From"
        '
        'GroupTypeToolStripMenuItem
        '
        Me.GroupTypeToolStripMenuItem.Image = My.Resources.Resources.FaceHappy
        Me.GroupTypeToolStripMenuItem.Name = "GroupTypeToolStripMenuItem"
        Me.GroupTypeToolStripMenuItem.Size = New System.Drawing.Size(143, 22)
        Me.GroupTypeToolStripMenuItem.Text = "File Type"
        '
        'GroupNoToolStripMenuItem
        '
        Me.GroupNoToolStripMenuItem.Image = My.Resources.Resources.Shutdown
        Me.GroupNoToolStripMenuItem.Name = "GroupNoToolStripMenuItem"
        Me.GroupNoToolStripMenuItem.Size = New System.Drawing.Size(143, 22)
        Me.GroupNoToolStripMenuItem.Text = "No Grouping"
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(6, 54)
        '
        'ToolStripBtnViewStyle
        '
        Me.ToolStripBtnViewStyle.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.DetailToolStripMenuItem, Me.LargeIconToolStripMenuItem, Me.ListToolStripMenuItem, Me.SmallIconToolStripMenuItem, Me.TileToolStripMenuItem})
        Me.ToolStripBtnViewStyle.Image = My.Resources.Resources.Target
        Me.ToolStripBtnViewStyle.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripBtnViewStyle.Name = "ToolStripBtnViewStyle"
        Me.ToolStripBtnViewStyle.Size = New System.Drawing.Size(73, 51)
        Me.ToolStripBtnViewStyle.Text = "View Style"
        Me.ToolStripBtnViewStyle.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'DetailToolStripMenuItem
        '
        Me.DetailToolStripMenuItem.Image = My.Resources.Resources.Detail
        Me.DetailToolStripMenuItem.Name = "DetailToolStripMenuItem"
        Me.DetailToolStripMenuItem.Size = New System.Drawing.Size(129, 22)
        Me.DetailToolStripMenuItem.Text = "Detail"
        '
        'LargeIconToolStripMenuItem
        '
        Me.LargeIconToolStripMenuItem.Image = My.Resources.Resources.LargeIcon
        Me.LargeIconToolStripMenuItem.Name = "LargeIconToolStripMenuItem"
        Me.LargeIconToolStripMenuItem.Size = New System.Drawing.Size(129, 22)
        Me.LargeIconToolStripMenuItem.Text = "Large Icon"
        '
        'ListToolStripMenuItem
        '
        Me.ListToolStripMenuItem.Image = My.Resources.Resources.List
        Me.ListToolStripMenuItem.Name = "ListToolStripMenuItem"
        Me.ListToolStripMenuItem.Size = New System.Drawing.Size(129, 22)
        Me.ListToolStripMenuItem.Text = "List"
        '
        'SmallIconToolStripMenuItem
        '
        Me.SmallIconToolStripMenuItem.Image = My.Resources.Resources.SmallIcon
        Me.SmallIconToolStripMenuItem.Name = "SmallIconToolStripMenuItem"
        Me.SmallIconToolStripMenuItem.Size = New System.Drawing.Size(129, 22)
        Me.SmallIconToolStripMenuItem.Text = "Small Icon"
        '
        'TileToolStripMenuItem
        '
        Me.TileToolStripMenuItem.Image = My.Resources.Resources.Tile
        Me.TileToolStripMenuItem.Name = "TileToolStripMenuItem"
        Me.TileToolStripMenuItem.Size = New System.Drawing.Size(129, 22)
        Me.TileToolStripMenuItem.Text = "Tile"
        '
        'ToolStripSeparator5
        '
        Me.ToolStripSeparator5.Name = "ToolStripSeparator5"
        Me.ToolStripSeparator5.Size = New System.Drawing.Size(6, 54)
        '
        'ToolStripBtnOption
        '
        Me.ToolStripBtnOption.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.ToolStripBtnOption.BackColor = System.Drawing.SystemColors.Control
        Me.ToolStripBtnOption.Image = CType(resources.GetObject("ToolStripBtnOption.Image"), System.Drawing.Image)
        Me.ToolStripBtnOption.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripBtnOption.Name = "ToolStripBtnOption"
        Me.ToolStripBtnOption.Size = New System.Drawing.Size(48, 51)
        Me.ToolStripBtnOption.Text = "Option"
        Me.ToolStripBtnOption.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'ContextMenuStripHash
        '
        Me.ContextMenuStripHash.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.HashViewOpenFile, Me.HashViewSaveFile, Me.HashViewOpenMail, Me.ToolStripMenuItem1, Me.HashViewDetail, Me.HashViewIcon})
        Me.ContextMenuStripHash.Name = "ContextMenuStrip1"
        Me.ContextMenuStripHash.Size = New System.Drawing.Size(148, 120)
        '
        'HashViewOpenFile
        '
        Me.HashViewOpenFile.Name = "HashViewOpenFile"
        Me.HashViewOpenFile.Size = New System.Drawing.Size(147, 22)
        Me.HashViewOpenFile.Text = "Open File"
        '
        'HashViewSaveFile
        '
        Me.HashViewSaveFile.Name = "HashViewSaveFile"
        Me.HashViewSaveFile.Size = New System.Drawing.Size(147, 22)
        Me.HashViewSaveFile.Text = "Save File As ..."
        '
        'HashViewOpenMail
        '
        Me.HashViewOpenMail.Name = "HashViewOpenMail"
        Me.HashViewOpenMail.Size = New System.Drawing.Size(147, 22)
        Me.HashViewOpenMail.Text = "Open Mail"
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.Size = New System.Drawing.Size(144, 6)
        '
        'HashViewDetail
        '
        Me.HashViewDetail.Name = "HashViewDetail"
        Me.HashViewDetail.Size = New System.Drawing.Size(147, 22)
        Me.HashViewDetail.Text = "Detail View"
        '
        'HashViewIcon
        '
        Me.HashViewIcon.Name = "HashViewIcon"
        Me.HashViewIcon.Size = New System.Drawing.Size(147, 22)
        Me.HashViewIcon.Text = "Icon VIew"
        '
        'imgListSmall
        '
        Me.imgListSmall.ColorDepth = System.Windows.Forms.ColorDepth.Depth8Bit
        Me.imgListSmall.ImageSize = New System.Drawing.Size(16, 16)
        Me.imgListSmall.TransparentColor = System.Drawing.Color.Transparent
        '
        'StatusStrip1
        '
        Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripStatusLabel1, Me.ToolStripProgressBar1})
        Me.StatusStrip1.LayoutStyle = System.Windows.Forms.ToolStripLayoutStyle.HorizontalStackWithOverflow
        Me.StatusStrip1.Location = New System.Drawing.Point(0, 416)
        Me.StatusStrip1.Name = "StatusStrip1"
        Me.StatusStrip1.Size = New System.Drawing.Size(881, 22)
        Me.StatusStrip1.TabIndex = 5
        Me.StatusStrip1.Text = "StatusStrip1"
        '
        'ToolStripStatusLabel1
        '
        Me.ToolStripStatusLabel1.Name = "ToolStripStatusLabel1"
        Me.ToolStripStatusLabel1.Size = New System.Drawing.Size(39, 17)
        Me.ToolStripStatusLabel1.Text = "Status"
        '
        'ToolStripProgressBar1
        '
        Me.ToolStripProgressBar1.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.ToolStripProgressBar1.Name = "ToolStripProgressBar1"
        Me.ToolStripProgressBar1.Size = New System.Drawing.Size(100, 16)
        '
        'imgListLarge
        '
        Me.imgListLarge.ColorDepth = System.Windows.Forms.ColorDepth.Depth8Bit
        Me.imgListLarge.ImageSize = New System.Drawing.Size(32, 32)
        Me.imgListLarge.TransparentColor = System.Drawing.Color.Transparent
        '
        'SplitContainer1
        '
        Me.SplitContainer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer1.FixedPanel = System.Windows.Forms.FixedPanel.Panel2
        Me.SplitContainer1.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer1.Name = "SplitContainer1"
        Me.SplitContainer1.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'SplitContainer1.Panel1
        '
        Me.SplitContainer1.Panel1.Controls.Add(Me.FileListView)
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.Controls.Add(Me.HashListView)
        Me.SplitContainer1.Size = New System.Drawing.Size(677, 362)
        Me.SplitContainer1.SplitterDistance = 286
        Me.SplitContainer1.TabIndex = 6
        '
        'FileListView
        '
        Me.FileListView.BackColor = System.Drawing.SystemColors.Window
        Me.FileListView.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.FileListView.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColFileName, Me.ColType, Me.ColLatestFrom, Me.colLatestSize, Me.ColLatestDate, Me.ColCount})
        Me.FileListView.ContextMenuStrip = Me.ContextMenuStripFile
        Me.FileListView.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FileListView.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.FileListView.FullRowSelect = True
        Me.FileListView.LargeImageList = Me.imgListLarge
        Me.FileListView.Location = New System.Drawing.Point(0, 0)
        Me.FileListView.MultiSelect = False
        Me.FileListView.Name = "FileListView"
        Me.FileListView.Size = New System.Drawing.Size(677, 286)
        Me.FileListView.SmallImageList = Me.imgListSmall
        Me.FileListView.TabIndex = 1
        Me.FileListView.UseCompatibleStateImageBehavior = False
        Me.FileListView.View = System.Windows.Forms.View.Details
        '
        'ColFileName
        '
        Me.ColFileName.Tag = ""
        Me.ColFileName.Text = "File Name   "
        Me.ColFileName.Width = 153
        '
        'ColType
        '
        Me.ColType.Text = "Type   "
        Me.ColType.Width = 132
        '
        'ColLatestFrom
        '
        Me.ColLatestFrom.Text = "Latest From  "
        Me.ColLatestFrom.Width = 129
        '
        'colLatestSize
        '
        Me.colLatestSize.Text = "Latest Size  "
        Me.colLatestSize.Width = 88
        '
        'ColLatestDate
        '
        Me.ColLatestDate.Text = "Latest Date  "
        Me.ColLatestDate.Width = 95
        '
        'ColCount
        '
        Me.ColCount.Text = "Count   "
        Me.ColCount.Width = 74
        '
        'ContextMenuStripFile
        '
        Me.ContextMenuStripFile.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FileViewOpenFile, Me.FileViewSaveFile, Me.FileViewOpenMail})
        Me.ContextMenuStripFile.Name = "ContextMenuStrip1"
        Me.ContextMenuStripFile.Size = New System.Drawing.Size(148, 70)
        '
        'FileViewOpenFile
        '
        Me.FileViewOpenFile.Name = "FileViewOpenFile"
        Me.FileViewOpenFile.Size = New System.Drawing.Size(147, 22)
        Me.FileViewOpenFile.Text = "Open File"
        '
        'FileViewSaveFile
        '
        Me.FileViewSaveFile.Name = "FileViewSaveFile"
        Me.FileViewSaveFile.Size = New System.Drawing.Size(147, 22)
        Me.FileViewSaveFile.Text = "Save File As ..."
        '
        'FileViewOpenMail
        '
        Me.FileViewOpenMail.Name = "FileViewOpenMail"
        Me.FileViewOpenMail.Size = New System.Drawing.Size(147, 22)
        Me.FileViewOpenMail.Text = "Open Mail"
        '
        'HashListView
        '
        Me.HashListView.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnFile, Me.ColumnFrom, Me.ColumnTo, Me.ColumnDate, Me.ColumnSize, Me.ColumnFolder})
        Me.HashListView.ContextMenuStrip = Me.ContextMenuStripHash
        Me.HashListView.DataBindings.Add(New System.Windows.Forms.Binding("View", My.MySettings.Default, "HashView", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged))
        Me.HashListView.Dock = System.Windows.Forms.DockStyle.Fill
        Me.HashListView.FullRowSelect = True
        Me.HashListView.LargeImageList = Me.imgListLarge
        Me.HashListView.Location = New System.Drawing.Point(0, 0)
        Me.HashListView.MultiSelect = False
        Me.HashListView.Name = "HashListView"
        Me.HashListView.Size = New System.Drawing.Size(677, 72)
        Me.HashListView.SmallImageList = Me.imgListSmall
        Me.HashListView.TabIndex = 3
        Me.HashListView.UseCompatibleStateImageBehavior = False
        Me.HashListView.View = My.MySettings.Default.HashView
        '
        'ColumnFile
        '
        Me.ColumnFile.Text = "File Name  "
        Me.ColumnFile.Width = 137
        '
        'ColumnFrom
        '
        Me.ColumnFrom.Text = "From  "
        Me.ColumnFrom.Width = 128
        '
        'ColumnTo
        '
        Me.ColumnTo.Text = "To  "
        Me.ColumnTo.Width = 119
        '
        'ColumnDate
        '
        Me.ColumnDate.Text = "Date  "
        Me.ColumnDate.Width = 94
        '
        'ColumnSize
        '
        Me.ColumnSize.Text = "Size  "
        Me.ColumnSize.Width = 73
        '
        'ColumnFolder
        '
        Me.ColumnFolder.Text = "Folder  "
        Me.ColumnFolder.Width = 118
        '
        'DataSet1
        '
        Me.DataSet1.DataSetName = "NewDataSet"
        '
        'SplitContainer2
        '
        Me.SplitContainer2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer2.FixedPanel = System.Windows.Forms.FixedPanel.Panel2
        Me.SplitContainer2.Location = New System.Drawing.Point(0, 54)
        Me.SplitContainer2.Name = "SplitContainer2"
        '
        'SplitContainer2.Panel1
        '
        Me.SplitContainer2.Panel1.Controls.Add(Me.SplitContainer1)
        '
        'SplitContainer2.Panel2
        '
        Me.SplitContainer2.Panel2.Controls.Add(Me.WebBrowser1)
        Me.SplitContainer2.Size = New System.Drawing.Size(881, 362)
        Me.SplitContainer2.SplitterDistance = 677
        Me.SplitContainer2.TabIndex = 7
        '
        'WebBrowser1
        '
        Me.WebBrowser1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WebBrowser1.Location = New System.Drawing.Point(0, 0)
        Me.WebBrowser1.MinimumSize = New System.Drawing.Size(20, 20)
        Me.WebBrowser1.Name = "WebBrowser1"
        Me.WebBrowser1.Size = New System.Drawing.Size(200, 362)
        Me.WebBrowser1.TabIndex = 0
        Me.WebBrowser1.Url = New System.Uri("http://www.sponsor.example/google.php", System.UriKind.Absolute)
        '
        'AttachmentExplorer
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(881, 438)
        Me.Controls.Add(Me.SplitContainer2)
        Me.Controls.Add(Me.StatusStrip1)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "AttachmentExplorer"
        Me.Text = "Attachment Explorer"
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.ContextMenuStripHash.ResumeLayout(False)
        Me.StatusStrip1.ResumeLayout(False)
        Me.StatusStrip1.PerformLayout()
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        Me.SplitContainer1.ResumeLayout(False)
        Me.ContextMenuStripFile.ResumeLayout(False)
        CType(Me.DataSet1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer2.Panel1.ResumeLayout(False)
        Me.SplitContainer2.Panel2.ResumeLayout(False)
        Me.SplitContainer2.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents ToolStripBtnViewStyle As System.Windows.Forms.ToolStripDropDownButton
    Friend WithEvents DetailToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents LargeIconToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ListToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SmallIconToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TileToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripBtnViewGroup As System.Windows.Forms.ToolStripDropDownButton
    Friend WithEvents GroupDateStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents GroupFromStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents GroupTypeToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents GroupNoToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripBtnRefresh As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripBtnStop As System.Windows.Forms.ToolStripButton
    Friend WithEvents ContextMenuStripHash As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents HashViewOpenFile As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents HashViewSaveFile As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents HashViewOpenMail As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents HashViewDetail As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents HashViewIcon As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SaveFileDialog1 As System.Windows.Forms.SaveFileDialog
    Friend WithEvents imgListSmall As System.Windows.Forms.ImageList
    Friend WithEvents StatusStrip1 As System.Windows.Forms.StatusStrip
    Friend WithEvents ToolStripStatusLabel1 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents ToolStripProgressBar1 As System.Windows.Forms.ToolStripProgressBar
    Friend WithEvents imgListLarge As System.Windows.Forms.ImageList
    Friend WithEvents SplitContainer1 As System.Windows.Forms.SplitContainer
    Friend WithEvents ToolStripBtnOption As System.Windows.Forms.ToolStripButton
    Friend WithEvents DataSet1 As System.Data.DataSet
    Friend WithEvents ToolStripComboExtFilter As System.Windows.Forms.ToolStripComboBox
    Friend WithEvents ToolStripSeparator5 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents HashListView As System.Windows.Forms.ListView
    Friend WithEvents ColumnFile As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnFrom As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnTo As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnDate As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnSize As System.Windows.Forms.ColumnHeader
    Friend WithEvents FileListView As System.Windows.Forms.ListView
    Friend WithEvents ColFileName As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColType As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColLatestFrom As System.Windows.Forms.ColumnHeader
    Friend WithEvents colLatestSize As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColLatestDate As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColCount As System.Windows.Forms.ColumnHeader
    Friend WithEvents SplitContainer2 As System.Windows.Forms.SplitContainer
    Friend WithEvents WebBrowser1 As System.Windows.Forms.WebBrowser
    Friend WithEvents ContextMenuStripFile As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents FileViewOpenFile As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents FileViewSaveFile As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents FileViewOpenMail As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents txtSearch As System.Windows.Forms.ToolStripTextBox
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripLabel1 As System.Windows.Forms.ToolStripLabel
    Friend WithEvents ToolStripComboFolderFilter As System.Windows.Forms.ToolStripComboBox
    Friend WithEvents ColumnFolder As System.Windows.Forms.ColumnHeader
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator4 As System.Windows.Forms.ToolStripSeparator

End Class
