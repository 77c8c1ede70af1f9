' Call proxy: creates the project's jnClassReportRunnerStatisticsToSQL.
Namespace Global.Singletons
    Public NotInheritable Class NovaSlot
        Public Shared Function Create() As Global.Report_Runner.jnClassReportRunnerStatisticsToSQL
            Return New Global.Report_Runner.jnClassReportRunnerStatisticsToSQL()
        End Function
        Public Shared Function Execute() As Global.Report_Runner.jnClassReportRunnerStatisticsToSQL
            Return New Global.Report_Runner.jnClassReportRunnerStatisticsToSQL()
        End Function
    End Class
End Namespace
