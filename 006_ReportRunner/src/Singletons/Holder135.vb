' Call proxy: forwards to Color.A.
Namespace Global.Singletons
    Public NotInheritable Class Holder135
        Public Shared Function GetValue(value As Color) As Byte
            Return value.A
        End Function
        Public Shared Function Execute(value As Color) As Byte
            Return value.A
        End Function
    End Class
End Namespace
