Option Strict On
Option Explicit On

Namespace My
    
    <Global.System.Runtime.CompilerServices.CompilerGeneratedAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("Microsoft.VisualStudio.Editors.SettingsDesigner.SettingsSingleFileGenerator", "16.10.0.0"),  _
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

        ' Mono's settings provider saves a setting that still holds its default, or that nothing read, as an empty value,
        ' so the next start would read "" for it (and a String setting lose its default): such a setting is saved as its
        ' default text.
        Private Sub MySettings_SettingsSaving(ByVal sender As Object, ByVal e As Global.System.ComponentModel.CancelEventArgs) Handles MyBase.SettingsSaving
            For Each oValue As Global.System.Configuration.SettingsPropertyValue In Me.PropertyValues
                If CStr(oValue.SerializedValue) = "" Then oValue.SerializedValue = oValue.Property.DefaultValue
            Next
        End Sub
        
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
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property bInitialStartup() As Boolean
            Get
                Return CType(Me("bInitialStartup"),Boolean)
            End Get
            Set
                Me("bInitialStartup") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property bAutoUpdate() As Boolean
            Get
                Return CType(Me("bAutoUpdate"),Boolean)
            End Get
            Set
                Me("bAutoUpdate") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property bAdminStartupComplete() As Boolean
            Get
                Return CType(Me("bAdminStartupComplete"),Boolean)
            End Get
            Set
                Me("bAdminStartupComplete") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property bLogoff() As Boolean
            Get
                Return CType(Me("bLogoff"),Boolean)
            End Get
            Set
                Me("bLogoff") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property bAuthenticatedCal_v6p() As Boolean
            Get
                Return CType(Me("bAuthenticatedCal_v6p"),Boolean)
            End Get
            Set
                Me("bAuthenticatedCal_v6p") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property bStealth() As Boolean
            Get
                Return CType(Me("bStealth"),Boolean)
            End Get
            Set
                Me("bStealth") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property gsDefaultViewerApp() As String
            Get
                Return CType(Me("gsDefaultViewerApp"),String)
            End Get
            Set
                Me("gsDefaultViewerApp") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("Normal")>  _
        Public Property ThisFormWindowState() As Global.System.Windows.Forms.FormWindowState
            Get
                Return CType(Me("ThisFormWindowState"),Global.System.Windows.Forms.FormWindowState)
            End Get
            Set
                Me("ThisFormWindowState") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property bStyleAndColorCustomizationON() As Boolean
            Get
                Return CType(Me("bStyleAndColorCustomizationON"),Boolean)
            End Get
            Set
                Me("bStyleAndColorCustomizationON") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property ExcludeTrainingDirectoryFromTree() As Boolean
            Get
                Return CType(Me("ExcludeTrainingDirectoryFromTree"),Boolean)
            End Get
            Set
                Me("ExcludeTrainingDirectoryFromTree") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property LoadInitialFolderTree() As Boolean
            Get
                Return CType(Me("LoadInitialFolderTree"),Boolean)
            End Get
            Set
                Me("LoadInitialFolderTree") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property ReportViewerSendEmailDialogCancelClose() As Boolean
            Get
                Return CType(Me("ReportViewerSendEmailDialogCancelClose"),Boolean)
            End Get
            Set
                Me("ReportViewerSendEmailDialogCancelClose") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property ReportRunner() As String
            Get
                Return CType(Me("ReportRunner"),String)
            End Get
            Set
                Me("ReportRunner") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property bDocumentationonServer() As Boolean
            Get
                Return CType(Me("bDocumentationonServer"),Boolean)
            End Get
            Set
                Me("bDocumentationonServer") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property DebugLogOn() As String
            Get
                Return CType(Me("DebugLogOn"),String)
            End Get
            Set
                Me("DebugLogOn") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property jnREPORTRUNNERCONNECTIONSTRING() As String
            Get
                Return CType(Me("jnREPORTRUNNERCONNECTIONSTRING"),String)
            End Get
            Set
                Me("jnREPORTRUNNERCONNECTIONSTRING") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property jnREPORTRUNNERDATABASEOWNER() As String
            Get
                Return CType(Me("jnREPORTRUNNERDATABASEOWNER"),String)
            End Get
            Set
                Me("jnREPORTRUNNERDATABASEOWNER") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("<?xml version=""1.0"" encoding=""utf-16""?>"&Global.Microsoft.VisualBasic.ChrW(13)&Global.Microsoft.VisualBasic.ChrW(10)&"<ArrayOfString xmlns:xsi=""http://www.w3.org/2001/XMLSchema-instance"" xmlns:xsd=""http://www.w3.org/2001/XMLSchema"" />")>  _
        Public Property RecentServers() As Global.System.Collections.Specialized.StringCollection
            Get
                Return CType(Me("RecentServers"),Global.System.Collections.Specialized.StringCollection)
            End Get
            Set
                Me("RecentServers") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("<?xml version=""1.0"" encoding=""utf-16""?>"&Global.Microsoft.VisualBasic.ChrW(13)&Global.Microsoft.VisualBasic.ChrW(10)&"<ArrayOfString xmlns:xsi=""http://www.w3.org/2001/XMLSchema-instance"" xmlns:xsd=""http://www.w3.org/2001/XMLSchema"" />")>  _
        Public Property RecentDatabases() As Global.System.Collections.Specialized.StringCollection
            Get
                Return CType(Me("RecentDatabases"),Global.System.Collections.Specialized.StringCollection)
            End Get
            Set
                Me("RecentDatabases") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("<?xml version=""1.0"" encoding=""utf-16""?>"&Global.Microsoft.VisualBasic.ChrW(13)&Global.Microsoft.VisualBasic.ChrW(10)&"<ArrayOfString xmlns:xsi=""http://www.w3.org/2001/XMLSchema-instance"" xmlns:xsd=""http://www.w3.org/2001/XMLSchema"" />")>  _
        Public Property SavedUserIDs() As Global.System.Collections.Specialized.StringCollection
            Get
                Return CType(Me("SavedUserIDs"),Global.System.Collections.Specialized.StringCollection)
            End Get
            Set
                Me("SavedUserIDs") = value
            End Set
        End Property
        
        ' The same values read under other names elsewhere in the program: each forwards to its one stored setting.
        Public ReadOnly Property SavedDatabases() As Global.System.Collections.Specialized.StringCollection
            Get
                Return Me.RecentDatabases
            End Get
        End Property
        Public ReadOnly Property lDatabases() As Global.System.Collections.Specialized.StringCollection
            Get
                Return Me.RecentDatabases
            End Get
        End Property
        Public ReadOnly Property lUserIDs() As Global.System.Collections.Specialized.StringCollection
            Get
                Return Me.SavedUserIDs
            End Get
        End Property
        
        ' The licensing server the licensing manager posts to (jnClassKKLicensingManager2030.vb): the local stand-in.
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("http://127.0.0.1:8765/api/")>  _
        Public ReadOnly Property LicensingServerURL() As String
            Get
                Return CType(Me("LicensingServerURL"),String)
            End Get
        End Property
        
        ' Globals of My.Application read here as settings: each forwards to its one field there.
        Public ReadOnly Property gAppSettingsFolder() As String
            Get
                Return My.Application.gAppSettingsFolder
            End Get
        End Property
        Public ReadOnly Property gCrystalSP4OrLater() As Boolean
            Get
                Return My.Application.gCrystalSP4OrLater
            End Get
        End Property
    End Class
End Namespace

Namespace My
    
    <Global.Microsoft.VisualBasic.HideModuleNameAttribute(),  _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.Runtime.CompilerServices.CompilerGeneratedAttribute()>  _
    Friend Module MySettingsProperty
        
        <Global.System.ComponentModel.Design.HelpKeywordAttribute("My.Settings")>  _
        Friend ReadOnly Property Settings() As Global.Report_Runner.My.MySettings
            Get
                Return Global.Report_Runner.My.MySettings.Default
            End Get
        End Property
    End Module
End Namespace
