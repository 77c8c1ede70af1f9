' Call proxy: forwards to Color.R.
Namespace Global.Singletons
    Public NotInheritable Class Deodar
        Public Shared Function GetValue(value As Color) As Byte
            Return value.R
        End Function
        Public Shared Function Execute(value As Color) As Byte
            Return value.R
        End Function
    End Class
End Namespace
