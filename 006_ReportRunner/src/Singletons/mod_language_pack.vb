' The program's hidden strings read as language-pack texts: the ids are those of Singletons.StringResources, and
' each id gives the same stable token, never the hidden text.
Module mod_language_pack
    Friend Function GetLanguageText(id As Integer) As String
        Return Global.Singletons.StringResources.GetString(id)
    End Function
End Module
