Option Strict On
Option Explicit On

Namespace My.Resources

    ' The images of Resources.resx.
    <Global.Microsoft.VisualBasic.HideModuleNameAttribute()> _
    Friend Module Resources

        Friend ReadOnly Property ResourceManager As New Global.System.Resources.ResourceManager("AttachmentExplorer.Resources", GetType(Resources).Assembly)

        Friend ReadOnly Property Search As Bitmap = CType(ResourceManager.GetObject("Search"), Bitmap)
        Friend ReadOnly Property No As Bitmap = CType(ResourceManager.GetObject("No"), Bitmap)
        Friend ReadOnly Property Filter As Bitmap = CType(ResourceManager.GetObject("Filter"), Bitmap)
        Friend ReadOnly Property Poll As Bitmap = CType(ResourceManager.GetObject("Poll"), Bitmap)
        Friend ReadOnly Property Clock As Bitmap = CType(ResourceManager.GetObject("Clock"), Bitmap)
        Friend ReadOnly Property User As Bitmap = CType(ResourceManager.GetObject("User"), Bitmap)
        Friend ReadOnly Property FaceHappy As Bitmap = CType(ResourceManager.GetObject("FaceHappy"), Bitmap)
        Friend ReadOnly Property Shutdown As Bitmap = CType(ResourceManager.GetObject("Shutdown"), Bitmap)
        Friend ReadOnly Property Target As Bitmap = CType(ResourceManager.GetObject("Target"), Bitmap)
        Friend ReadOnly Property Detail As Bitmap = CType(ResourceManager.GetObject("Detail"), Bitmap)
        Friend ReadOnly Property LargeIcon As Bitmap = CType(ResourceManager.GetObject("LargeIcon"), Bitmap)
        Friend ReadOnly Property List As Bitmap = CType(ResourceManager.GetObject("List"), Bitmap)
        Friend ReadOnly Property SmallIcon As Bitmap = CType(ResourceManager.GetObject("SmallIcon"), Bitmap)
        Friend ReadOnly Property Tile As Bitmap = CType(ResourceManager.GetObject("Tile"), Bitmap)

    End Module
End Namespace
