' The encryption of a setting or password as its callers name it, EncryptString(value, key): the program's settings
' encoding (My.Application.EncryptSettingsSimple), which DecryptString gives back.
Partial Module jnFunctions
    Friend Function EncryptString(strValue As String, strKey As String) As String
        Return My.Application.EncryptSettingsSimple(strValue, strKey)
    End Function
End Module
