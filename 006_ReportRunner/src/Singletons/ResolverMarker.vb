' Call proxy: forwards to CDate.
Namespace Global.Singletons
    Public NotInheritable Class ResolverMarker
        Public Shared Function Invoke(value As String) As Date
            Return CDate(value)
        End Function
    End Class
End Namespace
