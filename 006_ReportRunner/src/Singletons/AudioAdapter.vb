' Call proxy: forwards to Color.B.
Namespace Global.Singletons
    Public NotInheritable Class AudioAdapter
        Public Shared Function GetValue(value As Color) As Byte
            Return value.B
        End Function
        Public Shared Function Execute(value As Color) As Byte
            Return value.B
        End Function
    End Class
End Namespace
