' Call proxy: part of a string by 1-based start and length (Mid).
Namespace Global.Singletons
    Public NotInheritable Class SubstringExtractor
        Public Shared Function Extract(text As String, start As Integer, length As Integer) As String
            Return Strings.Mid(text, start, length)
        End Function
    End Class
End Namespace
