' Call proxy: forwards to Strings.UCase.
Namespace Global.Singletons
    Public NotInheritable Class OutputManager
        Public Shared Function Concat(value As String) As String
            Return Strings.UCase(value)
        End Function
        Public Shared Function GetFileName(value As String) As String
            Return Strings.UCase(value)
        End Function
    End Class
End Namespace
