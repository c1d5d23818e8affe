Option Strict On
Option Explicit On

Namespace My
<Global.System.Runtime.CompilerServices.CompilerGeneratedAttribute(),  _
 Global.System.CodeDom.Compiler.GeneratedCodeAttribute("Microsoft.VisualStudio.Editors.SettingsDesigner.SettingsSingleFileGenerator", "8.0.0.0"),  _
 Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
Partial Friend NotInheritable Class MySettings
    Inherits Global.System.Configuration.ApplicationSettingsBase
    
    Private Shared defaultInstance As MySettings = CType(Global.System.Configuration.ApplicationSettingsBase.Synchronized(New MySettings()),MySettings)
    
#Region "My.Settings Auto-Save Functionality"
#If _MyType = "WindowsForms" Then
    Private Shared addedHandler As Boolean

    Private Shared addedHandlerLockObject As New Object

    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)> _
    Private Shared Sub AutoSaveSettings(ByVal sender As Global.System.Object, ByVal e As Global.System.EventArgs)
        If My.Application.SaveMySettingsOnExit Then
            My.Settings.Save()
        End If
    End Sub
#End If
#End Region
    
    Public Shared ReadOnly Property [Default]() As MySettings
        Get
            
#If _MyType = "WindowsForms" Then
               If Not addedHandler Then
                    SyncLock addedHandlerLockObject
                        If Not addedHandler Then
                            AddHandler My.Application.Shutdown, AddressOf AutoSaveSettings
                            addedHandler = True
                        End If
                    End SyncLock
                End If
#End If
            Return defaultInstance
        End Get
    End Property
    
    <Global.System.Configuration.UserScopedSettingAttribute(),  _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.Configuration.DefaultSettingValueAttribute("0, 0")>  _
    Public Property FormLocation() As Global.System.Drawing.Point
        Get
            Return CType(Me("FormLocation"),Global.System.Drawing.Point)
        End Get
        Set
            Me("FormLocation") = value
        End Set
    End Property
    
    <Global.System.Configuration.UserScopedSettingAttribute(),  _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
    Public Property FuzzFileMatch() As Boolean
        Get
            Return CType(Me("FuzzFileMatch"),Boolean)
        End Get
        Set
            Me("FuzzFileMatch") = value
        End Set
    End Property
    
    <Global.System.Configuration.UserScopedSettingAttribute(),  _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.Configuration.DefaultSettingValueAttribute("0")>  _
    Public Property FuzzyMatchLD() As Integer
        Get
            Return CType(Me("FuzzyMatchLD"),Integer)
        End Get
        Set
            Me("FuzzyMatchLD") = value
        End Set
    End Property
    
    <Global.System.Configuration.UserScopedSettingAttribute(),  _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.Configuration.DefaultSettingValueAttribute("<ExtGroup><Group><name>Documents</name><ext>doc,xls,ppt,vsd,docx,xlsx,mdb,accdb,p"& _ 
        "ptx,csv,txt</ext></Group><Group><name>Images</name><ext>jpg,jpeg,bmp,gif,tiff,pn"& _ 
        "g,tif</ext></Group><Group><name>Web Pages</name><ext>html,htm,php,asp,aspx</ext><"& _ 
        "/Group><Group><name>Compressed File</name><ext>zip,rar,ace</ext></Group></ExtGrou"& _ 
        "p>")>  _
    Public Property ExtGroup() As String
        Get
            Return CType(Me("ExtGroup"),String)
        End Get
        Set
            Me("ExtGroup") = value
        End Set
    End Property
    
    <Global.System.Configuration.UserScopedSettingAttribute(),  _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.Configuration.DefaultSettingValueAttribute("All Folders")>  _
    Public Property DefaultFolderFilter() As String
        Get
            Return CType(Me("DefaultFolderFilter"),String)
        End Get
        Set
            Me("DefaultFolderFilter") = value
        End Set
    End Property
    
    <Global.System.Configuration.UserScopedSettingAttribute(),  _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.Configuration.DefaultSettingValueAttribute("")>  _
    Public Property Email() As String
        Get
            Return CType(Me("Email"),String)
        End Get
        Set
            Me("Email") = value
        End Set
    End Property
    
    <Global.System.Configuration.UserScopedSettingAttribute(),  _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.Configuration.DefaultSettingValueAttribute("")>  _
    Public Property RegCode() As String
        Get
            Return CType(Me("RegCode"),String)
        End Get
        Set
            Me("RegCode") = value
        End Set
    End Property
    
    <Global.System.Configuration.UserScopedSettingAttribute(),  _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.Configuration.DefaultSettingValueAttribute("Details")>  _
    Public Property HashView() As Global.System.Windows.Forms.View
        Get
            Return CType(Me("HashView"),Global.System.Windows.Forms.View)
        End Get
        Set
            Me("HashView") = value
        End Set
    End Property
End Class
    
    <Global.Microsoft.VisualBasic.HideModuleNameAttribute(),  _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.Runtime.CompilerServices.CompilerGeneratedAttribute()>  _
    Friend Module MySettingsProperty
        
        <Global.System.ComponentModel.Design.HelpKeywordAttribute("My.Settings")>  _
        Friend ReadOnly Property Settings() As Global.AttachmentExplorer.My.MySettings
            Get
                Return Global.AttachmentExplorer.My.MySettings.Default
            End Get
        End Property
    End Module
End Namespace
