' Call proxy: gives the text of a StringBuilder.
Namespace Global.Singletons
    Public NotInheritable Class InstanceHolder12011
        Public Shared Function ToText(builder As System.Text.StringBuilder) As String
            Return builder.ToString()
        End Function
    End Class
End Namespace
