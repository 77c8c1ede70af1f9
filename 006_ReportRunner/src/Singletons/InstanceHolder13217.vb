' Call proxy: the job window's the FTP/SharePoint address box (TextBoxFTPOrSharepointAddress).
Namespace Global.Singletons
    Friend NotInheritable Class InstanceHolder13217
        Public Shared Function GetControl(form As Global.Report_Runner.frmJob) As Control
            Return form.TextBoxFTPOrSharepointAddress
        End Function
    End Class
End Namespace
