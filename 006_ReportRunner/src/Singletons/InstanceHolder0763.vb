' Call proxy: trims an error text for the log.
Namespace Global.Singletons
    Public NotInheritable Class InstanceHolder0763
        Public Shared Function Format(value As String) As String
            Return Strings.Trim(value)
        End Function
    End Class
End Namespace
