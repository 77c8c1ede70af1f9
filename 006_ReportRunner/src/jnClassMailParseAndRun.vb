' Checks every mail-rule event in the events configuration and, for each one whose state tests OK,
' works out its last-run and next-run times, parses its mail and records the result. CheckEvents
' re-reads the configuration XML into a fresh dataset, filters it to mail-rule rows, and sets the
' shared fields _CurrentMailRuleLastRunDateTime and dtSaveLastDateTime before calling jnParseMail.
' jnParseMail chooses between a host/ID/password path and a token path. jnTestPopMailConnection
' offers that same choice for a connection-only test. Option Compare Text makes every string
' comparison here case-insensitive, including the status and default-value checks.
Option Compare Text

Imports System.Data.OleDb
Imports Chilkat
Imports CrystalDecisions.Shared
Imports CrystalDecisions.CrystalReports.Engine


Partial Public Class jnClassMailParseAndRun
    '---------------------------------------------------------
    '---New - Level 1 standard properties
    Friend _LastStatus As Boolean = False
    Friend _LastMessage As String = ""
    Friend _EventsConfigurationXMLFile As String = ""
    Friend _EventServerInputQueue As String = ""
    ''' <summary>
    ''' Set again for each mail-rule row before jnParseMail runs, holding either the stored last-run
    ''' time or the database's current time.
    ''' </summary>
    Friend _CurrentMailRuleLastRunDateTime As Date = Nothing
    Private dsWorkTable As DataSet
    Private dsWorkView As DataView
    Private dtSaveLastDateTime As Date

    Friend Sub CheckEvents()

        ' A new table is built on each call, so edits to the configuration file are picked up on
        ' the next check.
        dsWorkTable = jfClassMain.jnClassEventsD1.DefineTable()
        jClassEventsPublic.ReadEventsConfigurationToDatasets(dsWorkTable, _EventsConfigurationXMLFile, jfClassMain.gXMLReadMode)
        ' Keeps only rows whose event type equals the mail-rule constant.
        dsWorkView = jfClassMain.jnGetFilteredDataView(jfClassMain.jnGetStandardDataView(dsWorkTable), jfClassMain.jnClassEventsD1.strEventType, jfClassMain.gc_strEVENT_TYPE_MAIL_RULE)

        '-----------------------------------------------------------------------------------------
        For Each drowWorkView As DataRow In dsWorkView.ToTable.Rows
            If jnTestEventState(CStr(drowWorkView.Item(cgEVENT_STATE))) = cgTESTEVENTSTATE_OK Then
                Dim bGoodCheckTime As Boolean = jnIsNowTheOKToCheckTime(CStr(drowWorkView.Item(jfClassMain.jnClassEventsD1.jnMailRuleParse.strMAIL_RULE_CHECK_EVERY)))

                Dim bOKToCheck As Boolean = jnIsScheduleOKForCheck(CStr(drowWorkView.Item(cgEVENT_SCHEDULE)))

                With jfClassMain.jnClassEventsD1.jnMailRuleParse
                    ' Derived from the row's schedule and its stored last-run time; both outcomes
                    ' below pass it to jnUpdateEventStatus.
                    Dim dtNextScheduledRun As Date = dtGetNextScheduledRun(CStr(drowWorkView.Item(cgEVENT_SCHEDULE)),
                                                  CDate(drowWorkView.Item(.strMAIL_RULE_LAST_RUN_DATE_TIME)))
                    Dim strWhatToCheck = jfClassMain.jnInsertEventStatus(CStr(drowWorkView.Item(cgEVENT_SCHEDULE)), drowWorkView)
                    Dim strWhatToCheckDate As String = CStr(drowWorkView.Item(.strMAIL_RULE_LAST_RUN_DATE_TIME))
                    ' A last-run value still equal to the default marks a rule that has no
                    ' recorded run, so its status comes from jnInsertEventStatus; any other value
                    ' uses the planned-check constant.
                    If strWhatToCheckDate = cgEVENT_MAIL_LAST_RUN_DEFAULT_VALUE Then
                        strWhatToCheck = jfClassMain.jnInsertEventStatus(CStr(drowWorkView.Item(cgEVENT_SCHEDULE)), drowWorkView)
                    Else
                        strWhatToCheck = cgPLANNED_EMAIL_CHECK_TIME
                    End If
                    '----- This line only for special development object debugging. Normally the right side should be jnGetDBNow
                    If strWhatToCheck = cgPLANNED_EMAIL_CHECK_TIME Then
                        _CurrentMailRuleLastRunDateTime = CDate(strWhatToCheckDate)
                    Else
                        _CurrentMailRuleLastRunDateTime = jfClassMain.jnGetDBNow
                    End If
                    dtSaveLastDateTime = _CurrentMailRuleLastRunDateTime

                    ' On failure the status is still written, but Exit Sub then skips every
                    ' remaining mail-rule row; on success the loop moves on to the next row.
                    If Not jnParseMail(drowWorkView, False) Then
                        jfClassMain.jnUpdateEventStatus(strWhatToCheck,
                                    CStr(drowWorkView.Item(cgEVENT_ID)),
                                    dtNextScheduledRun)
                        Exit Sub
                    End If
                    jfClassMain.jnUpdateEventStatus(strWhatToCheck,
                             CStr(drowWorkView.Item(cgEVENT_ID)),
                             dtNextScheduledRun)
                End With '---------------------------------------  With jfClassMain.jnClassEventsD1.jnMailRuleParse

            End If
        Next drowWorkView
    End Sub 'CheckEvents

    ''' <summary>
    ''' Passes the test flag straight through, so a test follows the same host-or-token choice as a
    ''' real run.
    ''' </summary>
    Public Function jnTestPopMailConnection(drowTestEvent As DataRow, bTestConnectionOnly As Boolean) As Boolean

        Return jnParseMail(drowTestEvent, bTestConnectionOnly)

    End Function 'jnTestPopMailConnection

    Private Function jnParseMail(drowEvent As DataRow, bTestConnectionOnly As Boolean) As Boolean

        jnParseMail = False

        '-----------------------------------------------------
        If IsNothing(drowEvent.Item(jfClassMain.jnClassEventsD1.jnMailRuleParse.strMAIL_RULE_SERVER_HOST)) = False AndAlso Not IsDBNull(drowEvent.Item(jfClassMain.jnClassEventsD1.jnMailRuleParse.strMAIL_RULE_SERVER_HOST)) Then
            jnParseMail = kkParseMailIDPassword(drowEvent, bTestConnectionOnly)
        Else
            ' The token path's result is negated, so a False from kkParseMailTokenGraphWay counts
            ' as success here.
            jnParseMail = Not kkParseMailTokenGraphWay(drowEvent, bTestConnectionOnly)
        End If

    End Function

End Class 'jnClassMailParseAndRun
