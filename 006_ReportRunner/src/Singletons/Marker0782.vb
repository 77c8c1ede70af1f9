' Call proxy: the enterprise logon window's progress bar.
Namespace Global.Singletons
    Friend NotInheritable Class Marker0782
        Public Shared Function GetControl(form As Global.Report_Runner.frmSplashScreenViewer) As DevComponents.DotNetBar.Controls.ProgressBarX
            Return form.ProgressBarX1
        End Function
    End Class
End Namespace
