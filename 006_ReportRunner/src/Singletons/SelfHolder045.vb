' Call proxy: the job window's the more-FTP-settings button (JnButtonMoreFTPSettings).
Namespace Global.Singletons
    Friend NotInheritable Class SelfHolder045
        Public Shared Function GetControl(form As Global.Report_Runner.frmJob) As Control
            Return form.JnButtonMoreFTPSettings
        End Function
    End Class
End Namespace
