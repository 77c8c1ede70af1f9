' Call proxy: a character as a string (CStr).
Namespace Global.Singletons
    Public NotInheritable Class SingletonHolder0015
        Public Shared Function ToText(value As Char) As String
            Return CStr(value)
        End Function
    End Class
End Namespace
