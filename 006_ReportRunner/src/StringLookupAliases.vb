' The program's hidden strings read under another name (jnGetLiteralString): the ids are those of
' Singletons.StringResources, and each id gives the same stable token, never the hidden text.
Module StringLookupAliases
    Friend Function jnGetLiteralString(id As Integer) As String
        Return Global.Singletons.StringResources.GetString(id)
    End Function
End Module
