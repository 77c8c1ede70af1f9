' Call proxy: the job window's the FTP/SharePoint password box (TextBoxFTPOrSharepointPassword).
Namespace Global.Singletons
    Friend NotInheritable Class InstanceHolder11220
        Public Shared Function GetControl(form As Global.Report_Runner.frmJob) As Control
            Return form.TextBoxFTPOrSharepointPassword
        End Function
    End Class
End Namespace
