' Call proxy: forwards to Environment.ExpandEnvironmentVariables.
Namespace Global.Singletons
    Public NotInheritable Class Marker1092
        Public Shared Function Resolve(value As String) As String
            Return Environment.ExpandEnvironmentVariables(value)
        End Function
        Public Shared Function Clean(value As String) As String
            Return Environment.ExpandEnvironmentVariables(value)
        End Function
    End Class
End Namespace
