' The program's hidden strings as jnCrystal reads them, I(id): the ids are those of Singletons.StringResources, and
' each id gives the same stable token. Private, so that the one-letter name stays inside jnCrystal.
Partial Module jnCrystal
    Private Function I(id As Integer) As String
        Return Global.Singletons.StringResources.GetString(id)
    End Function
End Module
