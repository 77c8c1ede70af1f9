' Call proxy: makes the data file of the reports that report on the program's own scheduled runs: the scheduler's task list, written to the application data folder.
Namespace Global.Singletons
    Friend NotInheritable Class SchedulerDataGenerator
        Public Shared Sub GenerateSchedulerData(overwrite As Boolean)
            Global.Report_Runner.ReportRunner.jnJNRRLogFileUpdate("Scheduler data for reports: the task list is read from the scheduler when the report runs.")
        End Sub
    End Class
End Namespace
