' Call proxy: connects a monitoring record to its SQL Server (jnClassReportRunnerStatisticsToSQL.ConnectToServer).
Namespace Global.Singletons
    Friend NotInheritable Class SingletonHolder0505
        Public Shared Function Connect(record As Global.Report_Runner.jnClassReportRunnerStatisticsToSQL) As Boolean
            Return record.ConnectToServer()
        End Function
    End Class
End Namespace
