' Call proxy: forwards to Convert.ToString.
Namespace Global.Singletons
    Friend NotInheritable Class ValueToTextConverter
        Public Shared Function ToText(value As Object) As String
            ' Nothing comes back as an empty string, so callers need no null check.
            Return Convert.ToString(value)
        End Function
    End Class
End Namespace
