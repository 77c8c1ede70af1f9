' Sets database login information on a Crystal report and on every subreport embedded in its
' sections, and checks the report's table names against a fixed three-letter prefix.
' jnLoopReportAndSubReportsAndSetLoginInfo first applies jnSetLoginInfoToReport to the main
' report, then opens each subreport object and applies the same call to it, closing each subreport
' once it is done. The message string, the table-link counter and the batch row are passed
' unchanged to every one of these calls. jnShowDatabaseTableOwner works through the
' ReportAppServer database controller instead of the engine object model.
Partial Module jnCrystal

    Public Function jnLoopReportAndSubReportsAndSetLoginInfo(ByRef cryRpt As CrystalDecisions.CrystalReports.Engine.ReportDocument,
                                                             ByVal intLoginType As Integer,
                                                             ByVal strFromWhat As String,
                                                             ByRef strRunCrystalReportMessage As String,
                                                             ByVal drBatchRecord As DataRow) As Boolean
        ' Clears the module-level login message text so only messages from this run remain.
        strjnLoginMessages = ""

        ' The result starts as gb0 and stays so if the main report and every subreport succeed;
        ' each failure path sets gb1 instead.
        jnLoopReportAndSubReportsAndSetLoginInfo = gb0

        strRunCrystalReportMessage = ""

        Dim intTotalTableLinksCount As Integer = 0

        Dim bolDebug As Boolean = DebugOutput.bolPrintjnLoopReportAndSubReportsAndSetLoginInfo

        ' The main report is handled before any subreport; if it fails, no subreport is opened.
        If Not jnSetLoginInfoToReport(cryRpt,
                                      intLoginType,
                                      strFromWhat,
                                      strRunCrystalReportMessage,
                                      intTotalTableLinksCount,
                                      drBatchRecord) Then

            Return gb1

        End If
        'if main report ok now do subreports

        Dim bolDebug_jnLoopReportAndSubReportsAndSetLoginInfo As Boolean = DebugOutput.bolPrintjnLoopReportAndSubReportsAndSetLoginInfo

        'OK, now loop through the report sections

        Dim subReportDocument As CrystalDecisions.CrystalReports.Engine.ReportDocument
        subReportDocument = Nothing

        Dim subReportObject As CrystalDecisions.CrystalReports.Engine.SubreportObject
        subReportObject = Nothing

        ' Walks every object of every section and acts only on those whose Kind is
        ' SubreportObject. A report with two sections and one subreport in each therefore gets
        ' three jnSetLoginInfoToReport calls.
        For intSectionIndex As Integer = 0 To cryRpt.ReportDefinition.Sections.Count - 1

            For intReportObjectIndex As Integer = 0 To cryRpt.ReportDefinition.Sections(intSectionIndex).ReportObjects.Count - 1

                If cryRpt.ReportDefinition.Sections(intSectionIndex).ReportObjects(intReportObjectIndex).Kind = CrystalDecisions.Shared.ReportObjectKind.SubreportObject Then

                    'this is subreport
                    subReportObject = Nothing
                    subReportObject = cryRpt.ReportDefinition.Sections(intSectionIndex).ReportObjects(intReportObjectIndex)

                    Dim bolDebug_jnLoopReportAndSubReportsAndSetLoginInfo_inner As Boolean = DebugOutput.bolPrintjnLoopReportAndSubReportsAndSetLoginInfo

                    'load subreport
                    Try
                        ' The subreport is opened by its own SubreportName. Any exception ends the
                        ' whole function with gb1, the exception is discarded, and later
                        ' subreports are left untouched.
                        subReportDocument =
                            subReportObject.OpenSubreport(subReportObject.SubreportName)
                    Catch ex As Exception
                        Dim bolDebug_inner As Boolean = DebugOutput.bolPrint
                        jnLoopReportAndSubReportsAndSetLoginInfo = gb1
                        Exit Function
                    End Try

                    ' Login info is set only on the opened subreport document, after OpenSubreport
                    ' has succeeded.
                    Dim bolDebug_inner9 As Boolean = DebugOutput.bolPrint
                    Dim bolDebug_inner8 As Boolean = DebugOutput.bolPrint

                    'on subreports also the crParameters have to be reset. Use jnSetLoginInfoToReport AFTER subrep loaded, otherwise error
                    If Not jnSetLoginInfoToReport(subReportDocument,
                                                  intLoginType,
                                                  strFromWhat,
                                                  strRunCrystalReportMessage,
                                                  intTotalTableLinksCount,
                                                  drBatchRecord) Then
                        ' The first failing subreport stops the loop; subreports handled earlier
                        ' keep the login info already set on them.
                        Return gb1
                    Else

                        ' On success the subreport document is closed before the loop moves on, so
                        ' only one is held open at a time.
                        Dim bolDebug_inner As Boolean = DebugOutput.bolPrint
                        'OK, SR login info reset successfully

                        subReportDocument.Close()

                        Dim bolDebug_inner_after_After As Boolean = DebugOutput.bolPrint

                    End If

                End If

            Next

        Next

        Dim bolDebug_inner_Final As Boolean = DebugOutput.bolPrint

    End Function

    ''' <summary>
    ''' Does nothing when the global switch disables showing qualified table names, or when
    ''' jnIsNothingEmptyOrFalse rejects the report.
    ''' </summary>
    Private Sub jnShowDatabaseTableOwner(ByRef cryRPT_ByRef As CrystalDecisions.CrystalReports.Engine.ReportDocument)

        'try to show a table name/owner eg(use in append)

        If gGlobal.gDisableDisplayingQualifiedTableNames Then Exit Sub

        Try

            If jnIsNothingEmptyOrFalse(cryRPT_ByRef, gb1) Then Exit Sub

            Dim bolShowWarning As Boolean = No

            Dim rptDoc As CrystalDecisions.ReportAppServer.ClientDoc.ISCDReportClientDocument = Nothing
            ' Reads the tables through the report client document's DatabaseController rather than
            ' the engine's Database object.
            rptDoc = cryRPT_ByRef.ReportClientDocument

            Dim dbController As CrystalDecisions.ReportAppServer.Controllers.DatabaseController
            dbController = Nothing
            dbController = rptDoc.DatabaseController

            Dim bolDebugLocal As Boolean = DebugOutput.bolPrintjnSetTableLocationAndLogOnInfoTablesOwners

            ' Sets the warning flag if any table name, uppercased, does not begin with the literal
            ' from jnGetLiteralString(7891). For a table named orders, "ORD" is compared.
            For Each currTable As CrystalDecisions.ReportAppServer.DataDefModel.Table In rptDoc.DatabaseController.Database.Tables

                If Not Left(StrConv(currTable.Name, VbStrConv.Uppercase), 3) = jnGetLiteralString(7891) Then

                    bolShowWarning = YES

                End If

            Next

            If bolShowWarning Then

                Dim bolDebug_warning1 As Boolean = DebugOutput.bolPrintjnSetTableLocationAndLogOnInfoTablesOwners
                Dim bolDebug_warning2 As Boolean = DebugOutput.bolPrintjnSetTableLocationAndLogOnInfoTablesOwners
                Dim bolDebug_warning3 As Boolean = DebugOutput.bolPrintjnSetTableLocationAndLogOnInfoTablesOwners

            End If

        Catch ex As Exception

            ' Exceptions whose message matches "Invalid SubScripts." are dropped silently; every
            ' other exception message is logged, and none is rethrown.
            If Not ModuleConstants.StrIn(ex.Message, "Invalid SubScripts.") Then

                LogHandler.LogError(ex.Message)

            End If

        End Try

    End Sub


End Module
