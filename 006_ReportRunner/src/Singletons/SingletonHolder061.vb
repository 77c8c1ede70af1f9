' Call proxy: the enterprise logon window's lower status label.
Namespace Global.Singletons
    Friend NotInheritable Class SingletonHolder061
        Public Shared Function GetControl(form As Global.Report_Runner.frmSplashScreenViewer) As Label
            Return form.lblBarStatus
        End Function
    End Class
End Namespace
