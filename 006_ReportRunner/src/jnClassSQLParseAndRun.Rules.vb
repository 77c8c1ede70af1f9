Imports System.IO

' The check of the rules the SQL rule list writes (XMLEventsSQLRules.xml: RuleName, TriggerBatchQuery, RunThisBatch,
' PreBatchQuery, AfterBatchQuery, TimeStart, TimeEnd, Status), which CheckEvents (jnClassSQLParseAndRun.vb) does not
' read: an active rule, inside its time window, whose trigger query returns a value, runs its pre-batch query, puts its
' batch into the event server's input queue and runs its after-batch query. A query box holds its connection string
' on the first line and the query after it, as the rule editor tests it (frmEventsEditorSQL.GetSQLQueryResult).
Partial Public Class jnClassSQLParseAndRun

    Friend _EventServerInputQueue As String = My.Application.gEventServerInputQueue

    Friend Sub CheckRules()
        Dim dtRules As New DataSet
        If Not File.Exists(_EventsConfigurationXMLFile) Then Exit Sub
        dtRules.ReadXml(_EventsConfigurationXMLFile)
        If dtRules.Tables.Count = 0 Then Exit Sub
        For Each drowRule As DataRow In dtRules.Tables(0).Rows
            If Not jnRuleField(drowRule, "Status").Equals("Active", StringComparison.OrdinalIgnoreCase) Then Continue For
            If Not jnIsInTimeWindow(jnRuleField(drowRule, "TimeStart"), jnRuleField(drowRule, "TimeEnd"), Now) Then Continue For
            Dim objTrigger As jnClassSQL = jnRunRuleQuery(jnRuleField(drowRule, "TriggerBatchQuery"))
            If objTrigger._LastReturnCode <> 0 OrElse Trim(objTrigger._LastReturnValue) = "" Then
                MessageShowDialog("SQL rule " & jnRuleField(drowRule, "RuleName") & ": no trigger " & objTrigger._LastErrorMessage)
                Continue For
            End If
            MessageShowDialog("SQL rule " & jnRuleField(drowRule, "RuleName") & ": triggered (" & objTrigger._LastReturnValue & ")")
            If jnRuleField(drowRule, "PreBatchQuery") <> "" Then jnRunRuleQuery(jnRuleField(drowRule, "PreBatchQuery"), True)
            Dim objQueue As New jnClassFileParseAndRun With {._EventServerInputQueue = _EventServerInputQueue}
            If objQueue.jnQueueBatch(jnRuleField(drowRule, "RunThisBatch")) Then
                If jnRuleField(drowRule, "AfterBatchQuery") <> "" Then jnRunRuleQuery(jnRuleField(drowRule, "AfterBatchQuery"), True)
            Else
                _LastStatus = False
                _LastMessage = objQueue._LastMessage
            End If
        Next
    End Sub

    Private Function jnRuleField(ByVal drowRule As DataRow, ByVal strColumn As String) As String
        If Not drowRule.Table.Columns.Contains(strColumn) Then Return ""
        Return Trim(NoNull(drowRule(strColumn)))
    End Function

    ''' <summary>True when there is no window (no start or end) or the time of day lies between start and end (a window
    ''' that ends before it starts runs over midnight).</summary>
    Friend Shared Function jnIsInTimeWindow(ByVal strStart As String, ByVal strEnd As String, ByVal dtNow As Date) As Boolean
        Dim dtStart, dtEnd As Date
        If Not Date.TryParse(strStart, dtStart) OrElse Not Date.TryParse(strEnd, dtEnd) Then Return True
        Dim tsNow As TimeSpan = dtNow.TimeOfDay
        If dtStart.TimeOfDay <= dtEnd.TimeOfDay Then
            Return tsNow >= dtStart.TimeOfDay AndAlso tsNow <= dtEnd.TimeOfDay
        End If
        Return tsNow >= dtStart.TimeOfDay OrElse tsNow <= dtEnd.TimeOfDay
    End Function

    ''' <summary>Runs a query box's query on its connection: a value query, or with bCommand a command.</summary>
    Private Function jnRunRuleQuery(ByVal strQueryBox As String, Optional ByVal bCommand As Boolean = False) As jnClassSQL
        Dim astrLines As String() = strQueryBox.Split(New String() {vbCrLf, vbLf}, 2, StringSplitOptions.None)
        Dim objSQL As New jnClassSQL With {._ConnectionString = astrLines(0).Trim(), ._CommandQuery = If(astrLines.Length > 1, astrLines(1), "")}
        If bCommand Then
            objSQL._LastReturnCode = 0
            objSQL.RUNQUERY()
            MessageShowDialog(If(objSQL._LastReturnCode = 0, objSQL._LastReturnValue, objSQL._LastErrorMessage))
        Else
            objSQL.CONNECT_ReturnSingleValue()
        End If
        Return objSQL
    End Function

End Class
