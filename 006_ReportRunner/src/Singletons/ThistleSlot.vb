' Call proxy: inserts a monitoring record of a type (InsertAReportRunnerStatisticsToSQLRecord).
Namespace Global.Singletons
    Friend NotInheritable Class ThistleSlot
        Public Shared Function Insert(record As Global.Report_Runner.jnClassReportRunnerStatisticsToSQL, recordType As String) As Boolean
            Return record.InsertAReportRunnerStatisticsToSQLRecord(recordType)
        End Function
        Public Shared Function Save(record As Global.Report_Runner.jnClassReportRunnerStatisticsToSQL, recordType As String) As Boolean
            Return record.InsertAReportRunnerStatisticsToSQLRecord(recordType)
        End Function
    End Class
End Namespace
