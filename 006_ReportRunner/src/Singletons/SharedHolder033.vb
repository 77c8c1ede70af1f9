' Call proxy: the job window's the FTP/SharePoint test button (JnButtonFTPOrSharepointOrTwitterTest).
Namespace Global.Singletons
    Friend NotInheritable Class SharedHolder033
        Public Shared Function GetControl(form As Global.Report_Runner.frmJob) As Control
            Return form.JnButtonFTPOrSharepointOrTwitterTest
        End Function
        Public Shared Function GetTarget(form As Global.Report_Runner.frmJob) As Control
            Return form.JnButtonFTPOrSharepointOrTwitterTest
        End Function
    End Class
End Namespace
