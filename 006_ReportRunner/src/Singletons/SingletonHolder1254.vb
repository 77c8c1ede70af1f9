' Call proxy: the enterprise logon window's change-password button.
Namespace Global.Singletons
    Friend NotInheritable Class SingletonHolder1254
        Public Shared Function GetControl(form As Global.Report_Runner.frmSplashScreenViewer) As DevComponents.DotNetBar.ButtonX
            Return form.ButtonChangePassword
        End Function
    End Class
End Namespace
