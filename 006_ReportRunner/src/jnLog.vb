' The project's log helpers (in jnFunctions, where callers also reach them as jnFunctions.jnWriteToLog). Every one
' writes its line through the project's log writer, ReportRunner.jnJNRRLogFileUpdate (the product log file of this
' run).
Partial Module jnFunctions

    ''' <summary>Logs the message; the further arguments some callers pass (target, kind, flag) are not used.</summary>
    Friend Function jnLog(message As String, Optional target As Object = Nothing, Optional kind As Object = Nothing, Optional flag As Boolean = False) As Boolean
        Return ReportRunner.jnJNRRLogFileUpdate(message)
    End Function

    ''' <summary>Used as jnLog.Log, jnLog.Add: the same log, as an object.</summary>
    Friend Function jnLog() As jnLogWriter
        Return New jnLogWriter()
    End Function

    Friend Class jnLogWriter
        Public Function Log(message As String) As Boolean
            Return ReportRunner.jnJNRRLogFileUpdate(message)
        End Function
        Public Function Add(message As String) As Boolean
            Return ReportRunner.jnJNRRLogFileUpdate(message)
        End Function
    End Class

    Friend Function LogMessage(message As String, Optional detail As String = "", Optional isError As Boolean = False, Optional level As Integer = 0) As Boolean
        If detail <> "" Then message = message & " " & detail
        Return ReportRunner.jnJNRRLogFileUpdate(message)
    End Function

    Friend Function jnWriteToLog(message As String) As Boolean
        Return ReportRunner.jnJNRRLogFileUpdate(message)
    End Function

    Friend Function LogThis(message As String) As Boolean
        Return ReportRunner.jnJNRRLogFileUpdate(message)
    End Function

    Friend Function jnWriteLog(message As String) As Boolean
        Return ReportRunner.jnJNRRLogFileUpdate(message)
    End Function

    Friend Function WriteLog(message As String) As Boolean
        Return ReportRunner.jnJNRRLogFileUpdate(message)
    End Function

    Friend Function WriteToLog(message As String) As Boolean
        Return ReportRunner.jnJNRRLogFileUpdate(message)
    End Function

    Friend Function jnLogFile(message As String) As Boolean
        Return ReportRunner.jnJNRRLogFileUpdate(message)
    End Function

    Friend Function jnLogEvent(message As String) As Boolean
        Return ReportRunner.jnJNRRLogFileUpdate(message)
    End Function

    Friend Function LogEvent(message As String) As Boolean
        Return ReportRunner.jnJNRRLogFileUpdate(message)
    End Function

    Friend Function LogEvent(level As Object, kind As Object, message As String) As Boolean
        Return ReportRunner.jnJNRRLogFileUpdate(message)
    End Function

    ''' <summary>Logs the given text or exception; with none, the last error (Err).</summary>
    Friend Function jnLogError(Optional errorInfo As Object = Nothing) As Boolean
        If errorInfo Is Nothing Then errorInfo = Err.Description
        If TypeOf errorInfo Is Exception Then errorInfo = CType(errorInfo, Exception).Message
        Return ReportRunner.jnJNRRLogFileUpdate(CStr(errorInfo))
    End Function

    Friend Function LogIt(message As String) As Boolean
        Return ReportRunner.jnJNRRLogFileUpdate(message)
    End Function

End Module
