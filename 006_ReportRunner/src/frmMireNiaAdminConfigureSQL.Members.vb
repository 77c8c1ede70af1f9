' The members of the Enterprise Viewer SQL set-up that its code calls: the title label the Master console sets, the
' encrypted connection values kept in the user's registry, the messages and the file helpers of the XML import.
Imports System.IO

Partial Class frmMireNiaAdminConfigureSQL

    Friend WithEvents LabelTitle As System.Windows.Forms.Label

    Public Sub New()
        InitializeComponent()
        Me.LabelTitle = New System.Windows.Forms.Label() With {.Dock = DockStyle.Top, .Height = 28, .TextAlign = ContentAlignment.MiddleCenter, .Font = New Font(Me.Font.FontFamily, 12.0F, FontStyle.Bold)}
        Me.Controls.Add(Me.LabelTitle)
    End Sub

    ' The registry key (under HKEY_CURRENT_USER\Software) and the values the connection is kept in.
    Private Const REGISTRY_BASE_JEFFQL As String = "ReportRunner\EnterpriseViewerSQL"
    Private Const REGISTRY_VALUE_WIN_CONNECTIONSTRING As String = "ConnectionString"
    Private Const REGISTRY_VALUE_WIN_CONNECTIONSTRING_NONE As String = "None"
    Private Const REGISTRY_VALUE_WIN_CONNECTIONSCHEMA As String = "ConnectionSchema"
    Private Const REGISTRY_VALUE_WIN_CONNECTIONSCHEMA_DEFAULT As String = "dbo"
    Private Const cstrPleaseSaveConfiguration As String = "Please keep a copy of this connection string:"
    Private Const cstrASTRUE As String = "True"
    Private Const cstrASFALSE As String = "False"

    Private ReadOnly Property ProductNameEnterPriseEdition As String
        Get
            Return My.Application.gProductName & " Enterprise"
        End Get
    End Property

    ''' <summary>Texts of the window: the default text of each (no translations are kept).</summary>
    Private NotInheritable Class gLanguage
        Friend Shared Function Read(ByVal strKey As String, ByVal strDefault As String) As String
            Return strDefault
        End Function
    End Class

    ''' <summary>A value of the key (the default, encrypted, when it is not there).</summary>
    Private Function fnctGetRegistryValue(ByVal strBase As String, ByVal strName As String, ByVal strDefault As String, ByVal bEncrypted As Boolean) As String
        Dim strValue As String = jnRegistry.jnGetRegistryCurrentUserKeyValue("Software\" & strBase, strName)
        If String.IsNullOrEmpty(strValue) Then Return If(bEncrypted, fnctEncrypt(strDefault), strDefault)
        Return strValue
    End Function

    Private Sub fnctSetRegistryValue(ByVal strBase As String, ByVal strName As String, ByVal strValue As String)
        jnRegistry.jnSetRegistryCurrentUserKeyValue("Software\" & strBase, strName, strValue)
    End Sub

    Private Function fnctEncrypt(ByVal strValue As String) As String
        If strValue.StartsWith("ENCODED") Then Return strValue
        Return My.Application.EncryptSettingsSimple(strValue)
    End Function

    Private Function fnctDecrypt(ByVal strValue As String) As String
        Return My.Application.DecryptSettingsSimple(strValue)
    End Function

    Private Function IsEqual(ByVal strFirst As String, ByVal strSecond As String) As Boolean
        Return String.Equals(strFirst, strSecond, StringComparison.OrdinalIgnoreCase)
    End Function

    Private Function IsTrue(ByVal strValue As String) As Boolean
        Return strValue = cstrASTRUE
    End Function

    Private Function IsConnectionValidForEnterpriseSQLMode(ByVal strConnection As String) As Boolean
        Return Trim(fnctDecrypt(strConnection)) <> ""
    End Function

    Private Sub ShowMessageBoxInformational(ByVal strMessage As String, ByVal strTitle As String)
        MessageBox.Show(Me, strMessage, strTitle, MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub

    ''' <summary>Whether a missing file is asked about (it is reported by the caller instead).</summary>
    Private ReadOnly Property ShowMessageBoxQuestion As Boolean
        Get
            Return False
        End Get
    End Property

    Private Function FileExists(ByVal strFile As String, ByVal bShowMessage As Boolean, ByVal bAsk As Boolean) As Boolean
        Return strFile <> "" AndAlso File.Exists(strFile)
    End Function

    Private Function GetFileRawText(ByVal strFile As String) As String
        Return If(strFile <> "" AndAlso File.Exists(strFile), File.ReadAllText(strFile), "")
    End Function

    Private Sub WriteFileFromContentString(ByVal strFile As String, ByVal strContent As String, ByVal bAppend As Boolean, ByVal bOverwrite As Boolean)
        If bAppend Then File.AppendAllText(strFile, strContent) Else File.WriteAllText(strFile, strContent)
    End Sub

    Private Sub WriteLineToActivityLog(ByVal strLine As String)
        ReportRunner.jnJNRRLogFileUpdate(strLine)
    End Sub

    ''' <summary>The work copy of an XML file that is posted to SQL Server, in the program's temp folder.</summary>
    Private Function GetAttFilePath(ByVal strFile As String) As String
        Return Path.Combine(Path.GetTempPath(), Path.GetFileNameWithoutExtension(strFile) & ".att.xml")
    End Function

    Private Function GetAttFileText(ByVal strFile As String) As String
        Return GetFileRawText(strFile)
    End Function

    ''' <summary>The first table of an XML data file (an empty table when it has none).</summary>
    Private Function GetDataTableFromXMLFile(ByVal strFile As String, ByVal bReadSchema As Boolean, ByVal bFirstTable As Boolean) As DataTable
        Dim oSet As New DataSet()
        oSet.ReadXml(strFile)
        Return If(oSet.Tables.Count > 0, oSet.Tables(0), New DataTable())
    End Function

    Private Sub DoNothing()
    End Sub

    Private Sub DeleteFile(ByVal strFile As String)
        If File.Exists(strFile) Then File.Delete(strFile)
    End Sub

    Private Function DateFormatDateTime(ByVal dtValue As Date, ByVal strFormat As String) As String
        Try
            Return dtValue.ToString(strFormat)
        Catch ex As FormatException
            Return dtValue.ToString()
        End Try
    End Function

End Class
