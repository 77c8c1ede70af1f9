' Call proxy: the mailer name put in the test mail's header (frmOptionsAndSettings.gFunc_Get_Mailer_Name).
Namespace Global.Singletons
    Public NotInheritable Class SentinelHolder029
        Public Shared Function Execute() As String
            Return Global.Report_Runner.frmOptionsAndSettings.gFunc_Get_Mailer_Name()
        End Function
    End Class
End Namespace
