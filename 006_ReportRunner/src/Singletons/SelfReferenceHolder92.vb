' Call proxy: the enterprise logon window's status label.
Namespace Global.Singletons
    Friend NotInheritable Class SelfReferenceHolder92
        Public Shared Function GetControl(form As Global.Report_Runner.frmSplashScreenViewer) As Label
            Return form.lblStatus
        End Function
    End Class
End Namespace
