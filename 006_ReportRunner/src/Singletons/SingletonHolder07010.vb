' Call proxy: splits a text (String.Split).
Namespace Global.Singletons
    Public NotInheritable Class SingletonHolder07010
        Public Shared Function Split(text As String, separators As String(), options As StringSplitOptions) As String()
            Return text.Split(separators, options)
        End Function
    End Class
End Namespace
