' Call proxy: the enterprise logon window of the viewer (My.Forms.frmSplashScreenViewer), shown modally before the viewer opens.
Namespace Global.Singletons
    Friend NotInheritable Class InstanceHolder14017
        Public Shared Function GetForm(forms As Global.Report_Runner.My.MyProject.MyForms) As Global.Report_Runner.frmSplashScreenViewer
            Return forms.frmSplashScreenViewer
        End Function
    End Class
End Namespace
