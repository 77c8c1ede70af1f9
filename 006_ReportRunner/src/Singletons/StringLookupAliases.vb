' The program's hidden strings read under other names (jnColString, jnGetResourceString, jnGetLiteralString): the
' ids are those of Singletons.StringResources, and each id gives the same stable token, never the hidden text.
Module StringLookupAliases
    Friend Function jnColString(id As Integer) As String
        Return Global.Singletons.StringResources.GetString(id)
    End Function
    Friend Function jnGetResourceString(id As Integer) As String
        Return Global.Singletons.StringResources.GetString(id)
    End Function
    Friend Function jnGetLiteralString(id As Integer) As String
        Return Global.Singletons.StringResources.GetString(id)
    End Function
End Module
