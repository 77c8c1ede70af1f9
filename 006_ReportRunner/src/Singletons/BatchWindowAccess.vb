' Call proxy: forwards to My.Forms.frmMAINBatch, the batch main window.
Namespace Global.Singletons
    Friend NotInheritable Class BatchWindowAccess
        Public Shared Function GetForm(forms As Global.Report_Runner.My.MyProject.MyForms) As Global.Report_Runner.frmMAINBatch
            Return forms.frmMAINBatch
        End Function
    End Class
End Namespace
