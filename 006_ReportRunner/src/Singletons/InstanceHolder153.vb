' Call proxy: forwards to Color.G.
Namespace Global.Singletons
    Public NotInheritable Class InstanceHolder153
        Public Shared Function GetValue(value As Color) As Byte
            Return value.G
        End Function
        Public Shared Function Execute(value As Color) As Byte
            Return value.G
        End Function
    End Class
End Namespace
