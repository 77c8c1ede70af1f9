' Call proxy: the Documentor's main window (My.Forms.frmMAINDocumentor).
Namespace Global.Singletons
    Friend NotInheritable Class FrostedDynamo
        Public Shared Function GetForm(forms As Global.Report_Runner.My.MyProject.MyForms) As Global.Report_Runner.frmMAINDocumentor
            Return forms.frmMAINDocumentor
        End Function
    End Class
End Namespace
