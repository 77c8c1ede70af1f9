' The members of the global monitoring set-up that its code calls: the title label the Master console sets, and the
' global monitoring settings file (the file, section and keys the program reads at its start, My/MyApplication.vb)
' with its read and write.
Imports System.IO
Imports Singletons

Partial Class frmMireNiaAdminGlobalMonitoring

    Friend WithEvents LabelTitle As System.Windows.Forms.Label

    Public Sub New()
        InitializeComponent()
        Me.LabelTitle = New System.Windows.Forms.Label() With {.Dock = DockStyle.Fill, .TextAlign = ContentAlignment.MiddleCenter, .Font = New Font(Me.Font.FontFamily, 12.0F, FontStyle.Bold)}
        Me.Panel1.Controls.Add(Me.LabelTitle)
        Me.LabelTitle.BringToFront()
    End Sub

    ''' <summary>The global monitoring settings file in the program's shared folder.</summary>
    Private ReadOnly Property cCrystalREPORTRUNNERInit As String
        Get
            Return My.Application.gMireNiaFolder & StringResources.GetString(5773)
        End Get
    End Property

    Private ReadOnly Property cJNCustomerConnectionString As String
        Get
            Return StringResources.GetString(5841)
        End Get
    End Property

    Private ReadOnly Property cJNDBOSchema As String
        Get
            Return StringResources.GetString(5880)
        End Get
    End Property

    Private Const cGlobalMonitoringRunType As String = "RunType"

    ''' <summary>A value of the global monitoring section of the settings file.</summary>
    Private NotInheritable Class clsMiscellaneousSubsAndFunctions
        Friend Shared Function GetINIString(ByVal strFile As String, ByVal strKey As String) As String
            Return IniFileAccess.ReadValue(strFile, StringResources.GetString(5788), strKey, "")
        End Function

        Friend Shared Sub WriteINI(ByVal strFile As String, ByVal strKey As String, ByVal strValue As String, ByVal bEncrypt As Boolean)
            Dim strFolder As String = Path.GetDirectoryName(strFile)
            If strFolder <> "" AndAlso Not Directory.Exists(strFolder) Then Directory.CreateDirectory(strFolder)
            IniFileAccess.WriteValue(strFile, StringResources.GetString(5788), strKey, If(bEncrypt, My.Application.EncryptSettingsSimple(strValue), strValue))
        End Sub
    End Class

    Private NotInheritable Class jnModulepublicmodule
        ''' <summary>A connection value as it is used: stored encoded values are decoded, plain ones stay as they are.</summary>
        Friend Shared Function EncryptOrDecryptConString(ByVal strValue As String) As String
            Return My.Application.DecryptSettingsSimple(strValue)
        End Function
    End Class

End Class
