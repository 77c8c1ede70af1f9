' Call proxy: the status label of the batch status window.
Namespace Global.Singletons
    Friend NotInheritable Class InstanceHolder0087
        Public Shared Function GetLabel(form As Global.Report_Runner.frmSplashScreenBatch) As Label
            Return form.lblStatus
        End Function
    End Class
End Namespace
