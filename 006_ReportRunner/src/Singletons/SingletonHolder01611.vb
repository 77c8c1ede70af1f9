' Call proxy: the job window's the FTP/SharePoint ID box (TextBoxFTPOrSharepointID).
Namespace Global.Singletons
    Friend NotInheritable Class SingletonHolder01611
        Public Shared Function GetControl(form As Global.Report_Runner.frmJob) As Control
            Return form.TextBoxFTPOrSharepointID
        End Function
    End Class
End Namespace
