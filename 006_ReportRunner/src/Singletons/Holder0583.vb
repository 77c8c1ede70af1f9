' Call proxy: forwards to Information.IsNumeric.
Namespace Global.Singletons
    Public NotInheritable Class Holder0583
        Public Shared Function Invoke(value As Object) As Boolean
            Return IsNumeric(value)
        End Function
        Public Shared Function Check(value As Object) As Boolean
            Return IsNumeric(value)
        End Function
        Public Shared Function Test(value As Object) As Boolean
            Return IsNumeric(value)
        End Function
        Public Shared Function Execute(value As Object) As Boolean
            Return IsNumeric(value)
        End Function
    End Class
End Namespace
