' The members the SSL/TLS/S-MIME dialog and the options window call: the choice is kept in the user's settings store
' (VB's SaveSetting/GetSetting) under the section gtmSSLTLS_SecureText, one key a line as the dialog's OK writes them;
' the options window's SMTP test reads the same keys back.
Partial Public Class frmSSLTLSSMIME

    ''' <summary>The settings section of the secure-mail choice.</summary>
    Friend Const gtmSSLTLS_SecureText As String = "SSL TLS S-MIME"

    ''' <summary>Stores one value of the secure-mail choice.</summary>
    Friend Shared Sub InsertDeliveryStaff(ByVal strSection As String, ByVal strKey As String, ByVal strValue As String)
        SaveSetting(frmOptionsAndSettings.strSettingsApplication, strSection, strKey, strValue)
    End Sub

    ''' <summary>The stored value, or Nothing when it was never stored (so that CBool reads it as False).</summary>
    Friend Shared Function GetValueByName(ByVal strSection As String, ByVal strKey As String) As Object
        Dim strValue As String = GetSetting(frmOptionsAndSettings.strSettingsApplication, strSection, strKey, "")
        Return If(strValue = "", Nothing, strValue)
    End Function

    Private Shared Function ParseString(ByVal oValue As Object, ByVal strDefault As String) As String
        Return If(oValue Is Nothing, strDefault, CStr(oValue))
    End Function

    Private Shared Function RemoveSingleQuotes(ByVal strValue As String, ByVal strReplacement As String) As String
        Return strValue.Replace("'", strReplacement)
    End Function

    Private Shared Function ValidateString(ByVal strValue As String) As Boolean
        Return Not String.IsNullOrEmpty(strValue)
    End Function

    ''' <summary>The program's data folder, where the certificate choice starts.</summary>
    Private NotInheritable Class GrabMireNiaFolder
        Friend Shared ReadOnly Property gMireNiaFolder As String
            Get
                Return My.Application.gMireNiaFolder
            End Get
        End Property
    End Class

End Class
