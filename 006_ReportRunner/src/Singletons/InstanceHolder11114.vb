' Call proxy: forwards to CInt.
Namespace Global.Singletons
    Public NotInheritable Class InstanceHolder11114
        Public Shared Function ToInt(value As Object) As Integer
            Return CInt(value)
        End Function
    End Class
End Namespace
