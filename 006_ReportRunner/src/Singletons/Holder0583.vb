' Call proxy: forwards to Information.IsNumeric.
Namespace Global.Singletons
    Public NotInheritable Class Holder0583
        Public Shared Function Invoke(value As Object) As Boolean
            Return IsNumeric(value)
        End Function
    End Class
End Namespace
