' Call proxy: forwards to CStr of a number.
Namespace Global.Singletons
    Public NotInheritable Class SingletonHolder14210
        Public Shared Function ToText(value As Object) As String
            Return CStr(value)
        End Function
        Public Shared Function Execute(value As Object) As String
            Return CStr(value)
        End Function
    End Class
End Namespace
