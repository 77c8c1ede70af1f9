' Call proxy: the user name box of the logon prompt.
Namespace Global.Singletons
    Friend NotInheritable Class InstanceHolder0943
        Public Shared Function GetValue(form As Global.Report_Runner.frmSplashScreenViewerOptionalLogin) As Control
            Return form.TextBoxOptionalLoginID
        End Function
    End Class
End Namespace
