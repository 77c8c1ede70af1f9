' Call proxy: the kind of batch the job belongs to (the Batch window's intOption).
Namespace Global.Singletons
    Friend NotInheritable Class ModeProvider
        Public Shared Function Run(form As Global.Report_Runner.frmJob) As Integer
            Return Global.Report_Runner.My.MyProject.Forms.frmMAINBatch.intOption
        End Function
    End Class
End Namespace
