' Call proxy: updates or removes the what's-running monitor record of a session.
Namespace Global.Singletons
    Friend NotInheritable Class StaticHolder1192
        Public Shared Function Update(record As Global.Report_Runner.jnClassReportRunnerStatisticsToSQL, sessionID As String) As Boolean
            Return record.UpdateAReportRunnerStatisticsToSQLRecord(sessionID)
        End Function
        Public Shared Function Delete(record As Global.Report_Runner.jnClassReportRunnerStatisticsToSQL, sessionID As String) As Boolean
            Return record.RemoveWhatsRunningMonitorRecordBySessionID(sessionID)
        End Function
    End Class
End Namespace
