' Call proxy: the job window's the FTP/SharePoint folder box (TextBoxFTPOrSharepointDirectory).
Namespace Global.Singletons
    Friend NotInheritable Class InstanceHolder00112
        Public Shared Function GetControl(form As Global.Report_Runner.frmJob) As Control
            Return form.TextBoxFTPOrSharepointDirectory
        End Function
    End Class
End Namespace
