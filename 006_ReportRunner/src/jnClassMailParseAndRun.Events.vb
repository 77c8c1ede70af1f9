Imports Singletons

' The event model the mail check (jnClassMailParseAndRun.vb CheckEvents) reads: the rules table (the mail rule
' list's file, ReportRunner_MailRulesList.xml, read into the table with the rule columns the check needs), the
' rule's state, schedule and last run, and the status written back after each check. The rule columns are the mail
' rule list's (frmEventsListMail.InitializeComponent.vb); a column the file doesn't hold takes its default: every
' rule a mail rule, checked on each pass, never run before.
Partial Public Class jnClassMailParseAndRun

    ''' <summary>A rule's state when it is to be checked (the list's "Enabled").</summary>
    Private Const cgTESTEVENTSTATE_OK As String = "Enabled"
    Private Const cgPLANNED_EMAIL_CHECK_TIME As String = "Planned"
    Private Const cgEVENT_MAIL_LAST_RUN_DEFAULT_VALUE As String = "1900-01-01 00:00:00"
    Private Const cgEVENT_STATE As String = "Status"
    Private Const cgEVENT_SCHEDULE As String = "Schedule"
    Private ReadOnly cgEVENT_ID As String = StringResources.GetString(111163)

    ''' <summary>Where the check finds the rules and puts the batches of the mails that match: the mail rule
    ''' list's file and the event server's input queue (My.Application).</summary>
    Public Sub New()
        _EventsConfigurationXMLFile = IO.Path.Combine(My.Application.gAppSettingsFolder, "ReportRunner_MailRulesList.xml")
        _EventServerInputQueue = My.Application.gEventServerInputQueue
    End Sub

    Private Function jnTestEventState(ByVal strState As String) As String
        Return If(Trim(strState) = cgTESTEVENTSTATE_OK, cgTESTEVENTSTATE_OK, Trim(strState))
    End Function

    ''' <summary>True when the rule's check interval (minutes) has passed since its last run; a rule without an
    ''' interval is checked on each pass.</summary>
    Private Function jnIsNowTheOKToCheckTime(ByVal strCheckEveryMinutes As String) As Boolean
        Return Val(strCheckEveryMinutes) <= 0 OrElse DateAdd(DateInterval.Minute, Val(strCheckEveryMinutes), _CurrentMailRuleLastRunDateTime) <= Now
    End Function

    ''' <summary>A rule without a schedule may be checked at any time.</summary>
    Private Function jnIsScheduleOKForCheck(ByVal strSchedule As String) As Boolean
        Return Trim(strSchedule) = "" OrElse jnIsNowTheOKToCheckTime(strSchedule)
    End Function

    ''' <summary>The next run: the last run plus the schedule's minutes; without a schedule, now.</summary>
    Private Function dtGetNextScheduledRun(ByVal strSchedule As String, ByVal dtLastRun As Date) As Date
        If Val(strSchedule) <= 0 Then Return Now
        Return DateAdd(DateInterval.Minute, Val(strSchedule), dtLastRun)
    End Function

    Private Sub DebugLogging(ByVal strMessage As String)
        jnLog(strMessage)
    End Sub

    Private NotInheritable Class jnHelperMailParse
        Friend Shared Sub mDebug(ByVal strMessage As String, Optional ByVal bDo As Boolean = True)
            If bDo Then jnLog(strMessage)
        End Sub
    End Class

    ''' <summary>Reads the rules file into the defined rules table (the file's own rows, the table's defaults for the
    ''' columns it doesn't hold).</summary>
    Private NotInheritable Class jClassEventsPublic
        Friend Shared Sub ReadEventsConfigurationToDatasets(ByVal dsEvents As DataSet, ByVal strFileName As String, ByVal xmlReadMode As XmlReadMode)
            If IO.File.Exists(strFileName) Then
                dsEvents.ReadXml(strFileName, xmlReadMode)
            End If
            For Each dtRules As DataTable In dsEvents.Tables
                For Each drowRule As DataRow In dtRules.Rows
                    For Each dcRule As DataColumn In dtRules.Columns
                        If IsDBNull(drowRule(dcRule)) AndAlso Not IsDBNull(dcRule.DefaultValue) Then drowRule(dcRule) = dcRule.DefaultValue
                    Next
                Next
            Next
        End Sub
    End Class

    ''' <summary>The event server's view of the rules: the rules table, its views, and the status of a check.</summary>
    Private ReadOnly Property jfClassMain As jfClassMainView
        Get
            Return New jfClassMainView(Me)
        End Get
    End Property

    Private NotInheritable Class jfClassMainView

        Private ReadOnly owner As jnClassMailParseAndRun

        Friend Sub New(ByVal objOwner As jnClassMailParseAndRun)
            owner = objOwner
        End Sub

        Friend ReadOnly gc_strEVENT_TYPE_MAIL_RULE As String = "Mail"
        Friend ReadOnly gXMLReadMode As XmlReadMode = XmlReadMode.InferSchema
        Friend ReadOnly jnClassEventsD1 As New EventsTable

        Friend ReadOnly Property jnGetDBNow As Date
            Get
                Return Now
            End Get
        End Property

        Friend Function jnGetStandardDataView(ByVal dsEvents As DataSet) As DataView
            Return New DataView(dsEvents.Tables(0))
        End Function

        Friend Function jnGetFilteredDataView(ByVal dvEvents As DataView, ByVal strColumn As String, ByVal strValue As String) As DataView
            Return New DataView(dvEvents.Table, "[" & strColumn & "] = '" & strValue.Replace("'", "''") & "'", "", DataViewRowState.CurrentRows)
        End Function

        ''' <summary>The status a check writes: checked on each pass, or at its schedule's times.</summary>
        Friend Function jnInsertEventStatus(ByVal strSchedule As String, ByVal drowEvent As DataRow) As String
            Return If(Trim(strSchedule) = "", "Checked", "Scheduled")
        End Function

        ''' <summary>Writes the check's status and the time of the newest mail it handled into the rule's row of the
        ''' rules file.</summary>
        Friend Sub jnUpdateEventStatus(ByVal strStatus As String, ByVal strEventId As String, ByVal dtNextRun As Date)
            If Not IO.File.Exists(owner._EventsConfigurationXMLFile) Then Exit Sub
            Dim dsRules As New DataSet
            dsRules.ReadXml(owner._EventsConfigurationXMLFile)
            If dsRules.Tables.Count = 0 OrElse Not dsRules.Tables(0).Columns.Contains(owner.cgEVENT_ID) Then Exit Sub
            Dim dtRules As DataTable = dsRules.Tables(0)
            For Each strColumn As String In {jnClassEventsD1.jnMailRuleParse.strMAIL_RULE_LAST_RUN_DATE_TIME, "LastCheckStatus", "NextCheck"}
                If Not dtRules.Columns.Contains(strColumn) Then dtRules.Columns.Add(strColumn, GetType(String))
            Next
            For Each drowRule As DataRow In dtRules.Rows
                If Convert.ToString(drowRule(owner.cgEVENT_ID)) = strEventId Then
                    drowRule(jnClassEventsD1.jnMailRuleParse.strMAIL_RULE_LAST_RUN_DATE_TIME) = owner.dtSaveLastDateTime.ToString("yyyy-MM-dd HH:mm:ss")
                    drowRule("LastCheckStatus") = strStatus
                    drowRule("NextCheck") = dtNextRun.ToString("yyyy-MM-dd HH:mm:ss")
                End If
            Next
            Using objWriter As New Xml.XmlTextWriter(owner._EventsConfigurationXMLFile, System.Text.Encoding.UTF8)
                objWriter.Formatting = Xml.Formatting.Indented
                objWriter.WriteStartDocument(True)
                dtRules.WriteXml(objWriter)
            End Using
        End Sub

    End Class

    Private NotInheritable Class EventsTable

        Friend ReadOnly strEventType As String = "EventType"
        Friend ReadOnly jnMailRuleParse As New MailRuleColumns

        ''' <summary>The rules table, named as the mail rule list writes it (DataTable.WriteXml's root and table), with the
        ''' columns the check reads.</summary>
        Friend Function DefineTable() As DataSet
            Dim dsEvents As New DataSet("DocumentElement")
            Dim dtRules As DataTable = dsEvents.Tables.Add(StringResources.GetString(234641))
            For Each strColumn As String In {StringResources.GetString(111163), strEventType, cgEVENT_STATE, cgEVENT_SCHEDULE, jnMailRuleParse.strMAIL_RULE_CHECK_EVERY, jnMailRuleParse.strMAIL_RULE_LAST_RUN_DATE_TIME, jnMailRuleParse.strMAIL_RULE_SERVER_HOST}
                dtRules.Columns.Add(strColumn, GetType(String)).DefaultValue = ""
            Next
            dtRules.Columns(strEventType).DefaultValue = "Mail"
            dtRules.Columns(jnMailRuleParse.strMAIL_RULE_SERVER_HOST).DefaultValue = DBNull.Value
            dtRules.Columns(jnMailRuleParse.strMAIL_RULE_LAST_RUN_DATE_TIME).DefaultValue = cgEVENT_MAIL_LAST_RUN_DEFAULT_VALUE
            Return dsEvents
        End Function

    End Class

    Private NotInheritable Class MailRuleColumns
        Friend ReadOnly strMAIL_RULE_SERVER_HOST As String = StringResources.GetString(217497)
        Friend ReadOnly strMAIL_RULE_CHECK_EVERY As String = "CheckEvery"
        Friend ReadOnly strMAIL_RULE_LAST_RUN_DATE_TIME As String = "DateLastRun"
    End Class

End Class
