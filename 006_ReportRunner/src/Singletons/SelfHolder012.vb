' Call proxy: gives the address the event server's notifications go to: the SMTP user of the program's mail settings.
Namespace Global.Singletons
    Public NotInheritable Class SelfHolder012
        Public Shared Function GetValue() As String
            Return Global.Report_Runner.My.MyProject.Application.gSMTPID
        End Function
    End Class
End Namespace
