' Call proxy: the logon prompt window, the ID and password box (My.Forms.frmSplashScreenViewerOptionalLogin).
Namespace Global.Singletons
    Friend NotInheritable Class Holder143
        Public Shared Function Wrap(forms As Global.Report_Runner.My.MyProject.MyForms) As Global.Report_Runner.frmSplashScreenViewerOptionalLogin
            Return forms.frmSplashScreenViewerOptionalLogin
        End Function
    End Class
End Namespace
