' Call proxy: gives the batch status window of My.Forms (frmSplashScreenBatch: status text and progress bar), shown while the folder queue runs.
Namespace Global.Singletons
    Friend NotInheritable Class VortexSlot
        Public Shared Function Apply(forms As Global.Report_Runner.My.MyProject.MyForms) As Form
            Return forms.frmSplashScreenBatch
        End Function
    End Class
End Namespace
