' Call proxy: appends a line to a StringBuilder.
Namespace Global.Singletons
    Public NotInheritable Class TextBuilderAppender
        Public Shared Function Append(builder As System.Text.StringBuilder, line As String) As System.Text.StringBuilder
            Return builder.AppendLine(line)
        End Function
    End Class
End Namespace
