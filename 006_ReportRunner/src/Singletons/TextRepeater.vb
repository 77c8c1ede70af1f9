' Call proxy: the text repeated the given number of times.
Namespace Global.Singletons
    Friend NotInheritable Class TextRepeater
        Public Shared Function Repeat(count As Integer, text As String) As String
            Return String.Concat(Enumerable.Repeat(text, count))
        End Function
    End Class
End Namespace
