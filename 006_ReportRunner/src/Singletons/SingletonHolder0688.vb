' Call proxy: the job window's the FTP/SharePoint address label (JnLabelFTPIPAddress).
Namespace Global.Singletons
    Friend NotInheritable Class SingletonHolder0688
        Public Shared Function GetControl(form As Global.Report_Runner.frmJob) As Control
            Return form.JnLabelFTPIPAddress
        End Function
    End Class
End Namespace
