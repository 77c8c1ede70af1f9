' Call proxy: forwards to Date.ToShortDateString.
Namespace Global.Singletons
    Friend NotInheritable Class SelfHolder1462
        Public Shared Function FormatDate(value As Date) As String
            Return value.ToShortDateString()
        End Function
    End Class
End Namespace
