' Call proxy: forwards to Strings.Trim.
Namespace ComponentRegistry
    Public NotInheritable Class Trimmer
        Public Shared Function FormatValues(value As String) As String
            Return Strings.Trim(value)
        End Function
        Public Shared Function TrimText(value As String) As String
            Return Strings.Trim(value)
        End Function
        Public Shared Function Trim(value As String) As String
            Return Strings.Trim(value)
        End Function
    End Class
End Namespace
