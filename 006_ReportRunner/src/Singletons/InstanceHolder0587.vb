' Call proxy: forwards to CInt.
Namespace Global.Singletons
    Public NotInheritable Class InstanceHolder0587
        Public Shared Function Execute(value As Object) As Integer
            Return CInt(value)
        End Function
        Public Shared Function Invoke(value As Object) As Integer
            Return CInt(value)
        End Function
        Public Shared Function Parse(value As Object) As Integer
            Return CInt(value)
        End Function
        Public Shared Function ToInteger(value As Object) As Integer
            Return CInt(value)
        End Function
        Public Shared Function Measure(value As Object) As Integer
            Return CInt(value)
        End Function
        Public Shared Function Convert(value As Object) As Integer
            Return CInt(value)
        End Function
    End Class
End Namespace
