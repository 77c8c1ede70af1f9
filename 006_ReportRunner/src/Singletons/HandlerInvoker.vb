' Call proxy: the job window's handler for a newly chosen report: it reads the report (frmJob.jnAnalyzeJobReport).
Namespace Global.Singletons
    Friend NotInheritable Class HandlerInvoker
        Public Shared Sub Run(form As Global.Report_Runner.frmJob, sender As Object, e As EventArgs)
            form.jnAnalyzeJobReport()
        End Sub
    End Class
End Namespace
