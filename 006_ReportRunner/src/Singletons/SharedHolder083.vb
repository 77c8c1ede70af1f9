' Call proxy: the batch status window of an unattended run (My.Forms.frmSplashScreenBatch).
Namespace Global.Singletons
    Friend NotInheritable Class SharedHolder083
        Public Shared Function Resolve(forms As Global.Report_Runner.My.MyProject.MyForms) As Global.Report_Runner.frmSplashScreenBatch
            Return forms.frmSplashScreenBatch
        End Function
    End Class
End Namespace
