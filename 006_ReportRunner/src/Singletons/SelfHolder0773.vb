' Call proxy: forwards to Strings.Trim.
Namespace Global.Singletons
    Public NotInheritable Class SelfHolder0773
        Public Shared Function FormatValues(value As String) As String
            Return Strings.Trim(value)
        End Function
    End Class
End Namespace
