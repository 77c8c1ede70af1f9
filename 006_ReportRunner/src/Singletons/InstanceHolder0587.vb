' Call proxy: forwards to CInt.
Namespace Global.Singletons
    Public NotInheritable Class InstanceHolder0587
        Public Shared Function Execute(value As Object) As Integer
            ' Invoke does the same. CInt rounds halves to even, so 2.5 gives 2 and 3.5 gives 4.
            Return CInt(value)
        End Function
        Public Shared Function Invoke(value As Object) As Integer
            Return CInt(value)
        End Function
    End Class
End Namespace
