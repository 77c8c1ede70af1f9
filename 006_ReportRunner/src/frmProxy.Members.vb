' The members the proxy settings dialog calls: the button results, the marker stored for a blank field, the INI
' reader and writer (IniFileAccess), the settings encoding (EncryptString/DecryptString), the log and the
' message boxes.
Partial Public Class frmProxy

    Private Const cgsOK As String = "OK"
    Private Const cgsCancel As String = "Cancel"
    ''' <summary>Stored for a field left blank; the settings file's "not set" marker.</summary>
    Private Const cgsEmpty As String = "~"

    Private Shared Sub jsubIniWriteValue(ByVal strFile As String, ByVal strSection As String, ByVal strKey As String, ByVal strValue As String)
        IniFileAccess.WriteValue(strFile, strSection, strKey, strValue)
    End Sub

    Private Shared Function jsGetSetting(ByVal strFile As String, ByVal strSection As String, ByVal strKey As String, ByVal strDefault As String) As String
        Return IniFileAccess.ReadValue(strFile, strSection, strKey, strDefault)
    End Function

    Private Shared Function jsEncrypt(ByVal strValue As String, ByVal strKey As String) As String
        Return EncryptString(strValue, strKey)
    End Function

    Private Shared Function jsDecrypt(ByVal strValue As String, ByVal strKey As String) As String
        Return DecryptString(strValue, strKey)
    End Function

    Private Shared Function jfunWriteLog(ByVal strMessage As String) As Boolean
        Return ReportRunner.jnJNRRLogFileUpdate(strMessage)
    End Function

    Private Sub jsubProduceInfo(ByVal strMessage As String)
        MessageBox.Show(Me, strMessage, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub

    Private Sub jsubProduceWarning(ByVal strMessage As String)
        MessageBox.Show(Me, strMessage, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Warning)
    End Sub

    ''' <summary>Logs the error being handled.</summary>
    Private Shared Sub jsubDisplayErrorText()
        jfunWriteLog(Err.Description)
    End Sub

    ''' <summary>The text of the page's title element ("" when it has none).</summary>
    Private Shared Function jsExtract_Page_Title(ByVal strHtml As String) As String
        Dim oMatch As System.Text.RegularExpressions.Match = System.Text.RegularExpressions.Regex.Match(If(strHtml, ""), "<title[^>]*>(.*?)</title>", System.Text.RegularExpressions.RegexOptions.IgnoreCase Or System.Text.RegularExpressions.RegexOptions.Singleline)
        Return If(oMatch.Success, oMatch.Groups(1).Value.Trim(), "")
    End Function

End Class
