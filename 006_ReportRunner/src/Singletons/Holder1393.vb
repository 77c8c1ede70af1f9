' Call proxy: forwards to IsDate.
Namespace Global.Singletons
    Public NotInheritable Class Holder1393
        Public Shared Function Invoke(value As String) As Boolean
            Return IsDate(value)
        End Function
    End Class
End Namespace
