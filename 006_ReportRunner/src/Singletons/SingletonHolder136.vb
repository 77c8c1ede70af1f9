' Call proxy: the viewer's main window (My.Forms.frmMAINViewer).
Namespace Global.Singletons
    Friend NotInheritable Class SingletonHolder136
        Public Shared Function GetForm(forms As Global.Report_Runner.My.MyProject.MyForms) As Global.Report_Runner.frmMAINViewer
            Return forms.frmMAINViewer
        End Function
    End Class
End Namespace
