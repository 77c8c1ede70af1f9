' Call proxy: the mail date-time stamp of this batch (jnSet_MailDTStamp).
Namespace Global.Singletons
    Friend NotInheritable Class SingletonHolder0202
        Public Shared Function GetValue() As String
            Return Global.Report_Runner.jnSet_MailDTStamp()
        End Function
    End Class
End Namespace
