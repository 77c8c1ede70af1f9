' The decryption of a setting or password as its callers name it, DecryptString(value[, key]): the program's settings
' encoding (My.Application.DecryptSettingsSimple); a value that was not encrypted comes back as it is.
Partial Module jnFunctions
    Friend Function DecryptString(strValue As String, Optional strKey As String = "") As String
        Return My.Application.DecryptSettingsSimple(strValue, strKey)
    End Function
End Module
