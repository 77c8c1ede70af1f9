' Call proxy: tells whether a text holds another (String.Contains).
Namespace Global.Singletons
    Public NotInheritable Class SingletonHolder06710
        Public Shared Function Contains(text As String, find As String) As Boolean
            Return text.Contains(find)
        End Function
    End Class
End Namespace
