' Call proxy: the form in which database driver names are compared: trimmed, in lower case.
Namespace Global.Singletons
    Friend NotInheritable Class StringNormalizer
        Public Shared Function Normalize(value As String) As String
            Return Strings.LCase(Strings.Trim(value))
        End Function
        Public Shared Function NormalizeValue(value As String) As String
            Return Strings.LCase(Strings.Trim(value))
        End Function
    End Class
End Namespace
