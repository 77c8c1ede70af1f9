' Call proxy: the enterprise logon window's cancel label.
Namespace Global.Singletons
    Friend NotInheritable Class SelfReferenceHolder123
        Public Shared Function GetControl(form As Global.Report_Runner.frmSplashScreenViewer) As jnWindowsControlsLibrary.jnLabelControl
            Return form.JnLabelCancel
        End Function
    End Class
End Namespace
