' Call proxy: the job window's the FTP/SharePoint folder label (JnLabelFTPDirectory).
Namespace Global.Singletons
    Friend NotInheritable Class SelfHolder0742
        Public Shared Function GetControl(form As Global.Report_Runner.frmJob) As Control
            Return form.JnLabelFTPDirectory
        End Function
    End Class
End Namespace
