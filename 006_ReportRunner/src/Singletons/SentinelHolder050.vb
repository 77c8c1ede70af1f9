' Call proxy: replaces every occurrence of a text by another (Replace).
Namespace Global.Singletons
    Public NotInheritable Class SentinelHolder050
        Public Shared Function Transform(text As String, find As String, replacement As String) As String
            Return Strings.Replace(text, find, replacement)
        End Function
    End Class
End Namespace
