' The members of the statistics class that the monitoring screens call under other names (frmMireNiaAdminGlobalMonitoring,
' frmMireNiaAdminGMDashboard): each forwards to the class's own connection, table and delete code.
Partial Public Class jnClassReportRunnerStatisticsToSQL

    Private Shared ReadOnly m_oInstance As New jnClassReportRunnerStatisticsToSQL()

    ''' <summary>The statistics writer the screens share.</summary>
    Friend Shared ReadOnly Property Instance As jnClassReportRunnerStatisticsToSQL
        Get
            Return m_oInstance
        End Get
    End Property

    Friend Function Connect() As Boolean
        Return ConnectToServer()
    End Function

    Friend Function Disconnect() As Boolean
        Return DisconnectFromServer()
    End Function

    Friend Function jnDBOpenConnection() As Boolean
        Return ConnectToServer()
    End Function

    Friend Function jnDBCloseConnection() As Boolean
        Return DisconnectFromServer()
    End Function

    ''' <summary>Creates the global monitoring tables (all four, or the running-reports table alone).</summary>
    Friend Function jnAdmin_CREATE_Global_Monitoring_SQL_Tables(ByVal bOnlyWhatsRunningMonitorTable As Boolean) As Boolean
        Return CreateReportRunnerStatisticsToSQLDatabaseAndTables(bOnlyWhatsRunningMonitorTable)
    End Function

    ''' <summary>Creates again the table the dashboard reads the running reports and batches from.</summary>
    Friend Function jnAdmin_CREATE_Global_Monitoring_Dashboard_Table() As Boolean
        Return CreateReportRunnerStatisticsToSQLDatabaseAndTables(True)
    End Function

    ''' <summary>Deletes the statistics of a run session (its rows of the running-reports table).</summary>
    Friend Function DeleteWorkerJobStatistics(ByVal strSessionID As String) As Boolean
        Return RemoveWhatsRunningMonitorRecordBySessionID(strSessionID)
    End Function

    ' The running-report row (oWhatsRunningMonitor) under the names the report runs use (jnCrystal.PrintReport.vb, jnCrystal.ExportReport.vb).

    ''' <summary>Connects (True when connected).</summary>
    Friend Function InitializeLocalConnectionPairs() As Boolean
        Return ConnectToServer()
    End Function

    Friend Function CloseConnection() As Boolean
        Return DisconnectFromServer()
    End Function

    ''' <summary>Connects and writes the running-report row.</summary>
    Friend Function oWhatsRunningMonitorSQLInsert() As Boolean
        If Not ConnectToServer() Then Return False
        Return InsertAReportRunnerStatisticsToSQLRecord("jncclstWhatsRunningMonitor")
    End Function

    Friend Function oWhatsRunningMonitorSQLUpdateBatchProgressText(ByVal strProgressText As String) As Boolean
        oWhatsRunningMonitor.wrmBatchProgressText = strProgressText
        Return UpdateAReportRunnerStatisticsToSQLRecord("jncclstWhatsRunningMonitor")
    End Function

    Friend Function oWhatsRunningMonitorSQLDelete() As Boolean
        Return RemoveWhatsRunningMonitorRecordBySessionID(oWhatsRunningMonitor.wrmSessionID)
    End Function

    ''' <summary>Writes the running-report row of the connected session (under the key given, where one is).</summary>
    Friend Function LogRunningMonitorKey(Optional ByVal strSessionID As String = "") As Boolean
        If strSessionID <> "" Then oWhatsRunningMonitor.wrmSessionID = strSessionID
        Return InsertAReportRunnerStatisticsToSQLRecord("jncclstWhatsRunningMonitor")
    End Function

End Class
