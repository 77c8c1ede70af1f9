' Call proxy: a setting read back from a batch's run settings. A value that the text editor saved encrypted (the
' encryption of "ENC:" and the value, frmTextEditor.jnCheckAndEncrypt) is decrypted and unwrapped; any other value,
' typed in plain, is given back as it is.
Namespace Global.Singletons
    Friend NotInheritable Class EncryptedSettingDecoder
        Public Shared Function Apply(strValue As String) As String
            Dim strDecrypted As String = Global.Report_Runner.jnFunctions.DecryptString(strValue, "")
            If strDecrypted.StartsWith("ENC:") Then Return strDecrypted.Substring(4)
            Return strValue
        End Function
        Public Shared Function DecryptValue(strValue As String) As String
            Return Apply(strValue)
        End Function
        Public Shared Function Decode(strValue As String) As String
            Return Apply(strValue)
        End Function
    End Class
End Namespace
