' Call proxy: the job window's the FTP options label (shown with the notification box) (JnLabelFTPOptions).
Namespace Global.Singletons
    Friend NotInheritable Class InstanceHolder69
        Public Shared Function GetControl(form As Global.Report_Runner.frmJob) As Control
            Return form.JnLabelFTPOptions
        End Function
    End Class
End Namespace
