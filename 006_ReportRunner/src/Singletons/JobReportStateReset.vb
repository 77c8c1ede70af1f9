' Call proxy: a new report for the job: its analysis and parameter state start again.
Namespace Global.Singletons
    Friend NotInheritable Class JobReportStateReset
        Public Shared Sub Run(form As Global.Report_Runner.frmJob)
            form.bReportAnalyzed = False
            form.bParametersHaveBeenSetForViewing = False
        End Sub
    End Class
End Namespace
