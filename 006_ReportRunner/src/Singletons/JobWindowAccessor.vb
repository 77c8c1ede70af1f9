' Call proxy: forwards to My.Forms.frmJob, the job window.
Namespace Global.Singletons
    Friend NotInheritable Class JobWindowAccessor
        Public Shared Function GetJobWindow(forms As Global.Report_Runner.My.MyProject.MyForms) As Global.Report_Runner.frmJob
            Return forms.frmJob
        End Function
    End Class
End Namespace
