' Call proxy: trims a rule value.
Namespace Global.Singletons
    Public NotInheritable Class SharedHolder0532
        Public Shared Function Format(value As String) As String
            Return Strings.Trim(value)
        End Function
    End Class
End Namespace
