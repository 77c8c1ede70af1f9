' Call proxy: the progress bar of the batch status window.
Namespace Global.Singletons
    Friend NotInheritable Class ControlHost2
        Public Shared Function GetProgressBar(form As Global.Report_Runner.frmSplashScreenBatch) As DevComponents.DotNetBar.Controls.ProgressBarX
            Return form.ProgressBarX1
        End Function
    End Class
End Namespace
