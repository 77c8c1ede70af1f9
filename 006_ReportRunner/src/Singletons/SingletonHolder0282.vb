' Call proxy: the character of a character code (ChrW).
Namespace Global.Singletons
    Public NotInheritable Class SingletonHolder0282
        Public Shared Function FromCode(code As Integer) As Char
            Return ChrW(code)
        End Function
    End Class
End Namespace
