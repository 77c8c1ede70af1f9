' Call proxy: sends the queued mail (ReportRunner.jnSendTheMail).
Namespace Global.Singletons
    Friend NotInheritable Class InstanceHolder12318
        Public Shared Function Send(mailType As String, htmlMessage As String) As Boolean
            Return Global.Report_Runner.ReportRunner.jnSendTheMail(mailType, htmlMessage)
        End Function
    End Class
End Namespace
