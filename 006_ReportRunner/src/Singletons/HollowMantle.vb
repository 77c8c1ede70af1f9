' Call proxy: drops the logon prompt's default instance (My.Forms.frmSplashScreenViewerOptionalLogin = Nothing).
Namespace Global.Singletons
    Friend NotInheritable Class HollowMantle
        Public Shared Sub Attach(forms As Global.Report_Runner.My.MyProject.MyForms, value As Global.Report_Runner.frmSplashScreenViewerOptionalLogin)
            forms.frmSplashScreenViewerOptionalLogin = value
        End Sub
    End Class
End Namespace
