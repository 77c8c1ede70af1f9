' Call proxy: the text of a task's batch argument, without the quotes around it (the length argument is not used).
Namespace Global.Singletons
    Friend NotInheritable Class QuotedArgumentTrimmer
        Public Shared Function Unquote(value As String, length As Integer) As String
            Return Convert.ToString(value).Trim().Trim(""""c)
        End Function
    End Class
End Namespace
