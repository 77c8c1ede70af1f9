' Call proxy: the job window's the FTP/SharePoint ID label (JnLabelFTPID).
Namespace Global.Singletons
    Friend NotInheritable Class SingletonHolder1223
        Public Shared Function GetControl(form As Global.Report_Runner.frmJob) As Control
            Return form.JnLabelFTPID
        End Function
    End Class
End Namespace
