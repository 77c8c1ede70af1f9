' Call proxy: tells whether a text is empty.
Namespace Global.Singletons
    Public NotInheritable Class SentinelHolder115
        Public Shared Function IsEmpty(value As String) As Boolean
            Return String.IsNullOrEmpty(value)
        End Function
    End Class
End Namespace
