' Call proxy: formats a value into a text (String.Format).
Namespace Global.Singletons
    Public NotInheritable Class Sentinel1372
        Public Shared Function Invoke(format As String, value As Object) As String
            Return String.Format(format, value)
        End Function
    End Class
End Namespace
