' Lookup of the program's hidden strings under their other name; the ids are those of Singletons.StringResources,
' so each id gives the same stable token from both.
Namespace ComponentRegistry
    Public NotInheritable Class ResourceStrings
        Public Shared Function GetString(id As Integer) As String
            Return Global.Singletons.StringResources.GetString(id)
        End Function
    End Class
End Namespace
