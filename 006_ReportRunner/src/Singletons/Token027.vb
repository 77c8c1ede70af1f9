' Call proxy: the job window's the FTP/SharePoint password label (JnLabelFTPPassword).
Namespace Global.Singletons
    Friend NotInheritable Class Token027
        Public Shared Function GetControl(form As Global.Report_Runner.frmJob) As Control
            Return form.JnLabelFTPPassword
        End Function
    End Class
End Namespace
