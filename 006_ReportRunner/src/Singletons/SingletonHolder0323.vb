' Call proxy: the scheduler window's "Task Scheduler analysis" (the quick report of the scheduled tasks, ReportRunner.jnSchedulerInformationQuickReport).
Namespace Global.Singletons
    Friend NotInheritable Class SingletonHolder0323
        Public Shared Function SchedulerAnalysis() As Boolean
            Return Global.Report_Runner.ReportRunner.jnSchedulerInformationQuickReport()
        End Function
    End Class
End Namespace
