' Call proxy: disconnects a monitoring record from its SQL Server (DisconnectFromServer).
Namespace Global.Singletons
    Friend NotInheritable Class Token128
        Public Shared Function Close(record As Global.Report_Runner.jnClassReportRunnerStatisticsToSQL) As Boolean
            Return record.DisconnectFromServer()
        End Function
        Public Shared Function Disconnect(record As Global.Report_Runner.jnClassReportRunnerStatisticsToSQL) As Boolean
            Return record.DisconnectFromServer()
        End Function
    End Class
End Namespace
