' Call proxy: the password box of the logon prompt.
Namespace Global.Singletons
    Friend NotInheritable Class SecondaryHolder
        Public Shared Function GetValue(form As Global.Report_Runner.frmSplashScreenViewerOptionalLogin) As Control
            Return form.TextBoxOptionalLoginPassword
        End Function
    End Class
End Namespace
