' Opens a Crystal Reports RPT file, prepares it and exports it to the file and format it is given,
' returning CRYSTAL_RETVAL_ERROR or whatever ExportReport returns. The work reads module-level
' settings (pCrystal* values, global flags) and also writes to the shared strjnLoginMessages,
' which the failure path reads later. The steps run in order: monitoring records are opened, then
' the report is loaded and given its locale, logons, selection formulas and parameters, then its
' records are counted, and only then is it exported. Early exits jump to RunningWithCommandLine,
' which reports the failure, and then fall into ReturnAfterDone. All paths end at ReturnAfterDone,
' which logs memory, closes the monitoring records and disposes the report.
Imports System.IO
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.ReportAppServer.CommonControls
Imports CrystalDecisions.Shared


Partial Module jnCrystal

    Public Function ExportReportOnly(ByVal strExportFileName As String, ByVal strExportFileFormat As String) As Boolean

        ' Starts as an error. Only the ExportReport call can change it, so every early exit, and
        ' the no-data case, returns CRYSTAL_RETVAL_ERROR.
        Dim bRetVal As Boolean = CRYSTAL_RETVAL_ERROR
        ' Cleared at the start because the RunningWithCommandLine block reads it to choose between
        ' the logon message and the general failure handling.
        strjnLoginMessages = ""

        Dim smessage As String = ""
        Dim sMessageStepsTaken As String = ""

        Call Clear_oWhatsRunningMonitor()

        Dim rrMonitor As New jnClassReportRunnerStatisticsToSQL

        ' One GUID per run, used as the monitor session ID at the start and passed again to
        ' LogRunningMonitorKey at ReturnAfterDone, so the two monitoring writes refer to the same
        ' run.
        Dim ReportRunnerGUID As System.Guid = System.Guid.NewGuid
        Dim ReportRunnerGUIDAsText As String = ReportRunnerGUID.ToString

        ' =======================================================

        If gbGlobalMonitorFlag = CRYSTAL_TO_LOCAL_SQL_NORMAL Or gbGlobalMonitorFlag = CRYSTAL_TO_LOCAL_SQL_ADVANCED Then
            ' The start-of-run monitor record is filled only when global monitoring is NORMAL or
            ' ADVANCED. Its rule, batch and mail fields start empty or zero for this run.
            With rrMonitor.oWhatsRunningMonitor
                .wrmSessionID = ReportRunnerGUIDAsText
                .wrmLastSQLRuleNameRun = ""
                .wrmLastSQLCommandRun = ""
                .wrmLastFileRuleNameRun = ""
                .wrmLastFileNameRun = ""
                .wrmLastMailRuleNameRun = ""
                .wrmLastMailSubjectRun = ""
                .wrmBatchFileName = ""
                .wrmBatchProgress = 0
                .wrmBatchProgressText = ""
                .wrmUserID = rrMonitor.jnCurrentUserID
                ' The whole current product log file is read into the monitor record, so a missing
                ' or locked log file throws here, before the report is touched.
                .wrmLogFileData = File.ReadAllText(ReportRunner.strProductLogFileName)
                .wrmDateTimeStart = ReturnDateTimeInRequestedFormat(Now, gGlobalMonitoringDateTimeFormat)
                .wrmReportFileName = pCrystalFileName
                .wrmDateTimeLastUpdated = ReturnDateTimeInRequestedFormat(Now, gGlobalMonitoringDateTimeFormat)
            End With
            ' The connection string and schema must be set before InitializeLocalConnectionPairs.
            ' Its Boolean result is ignored, and success is judged from _IsConnected and
            ' _LastReturnCode instead.
            rrMonitor._ConnectionString = gGlobalMonitoringConnectionString
            rrMonitor._DatabaseOwner = gGlobalMonitoringSchema
            Dim bFixSQLLocal As Boolean = rrMonitor.InitializeLocalConnectionPairs()
            If rrMonitor._IsConnected = True And rrMonitor._LastReturnCode = ENUM_BASE_RETURN_CODES_SUCCESS Then
                ' The outcome of this call is read only from _LastReturnCode. LogRunningMonitorKey
                ' still runs whether it succeeded or not.
                Dim bFixSQL As Boolean = FixSQLServerAndApplyNOLOCK(rrMonitor, "")
                If rrMonitor._LastReturnCode = ENUM_BASE_RETURN_CODES_SUCCESS Then
                    WriteAllLogFiles("RR Global Monitor - SQL Server connection to 'global' SQL table was successful")
                Else
                    WriteAllLogFiles("Monitoring Error - " & rrMonitor._LastErrorMessage)
                End If
                Dim bMyReturnCode As Boolean = rrMonitor.LogRunningMonitorKey()
            Else
                WriteAllLogFiles("Monitoring Error - " & rrMonitor._LastErrorMessage)
            End If
        End If

        ' =======================================================
        Dim dtViewer As New jnClassReportRunnerStatisticsToSQL
        ' This becomes the viewer's end time. It is first set here, and overwritten only after the
        ' record count, so a run that fails earlier records an end time close to its start time.
        Dim strCViewerDateTimeEndFormatted As String = ReturnDateTimeInRequestedFormat(Now, gGlobalMonitoringDateTimeFormat)
        If gbGlobalMonitorFlag = CRYSTAL_TO_LOCAL_SQL_NORMAL Or gbGlobalMonitorFlag = CRYSTAL_TO_LOCAL_SQL_ADVANCED Then
            ' The viewer record is only filled now, and is written to SQL at ReturnAfterDone
            ' together with the end time and the exit code.
            dtViewer.oViewerMaster.vmReportFileName = pCrystalFileName
            dtViewer.oViewerMaster.vmDateTimeStart = ReturnDateTimeInRequestedFormat(Now, gGlobalMonitoringDateTimeFormat)
            dtViewer.oViewerMaster.vmUserID = dtViewer.jnCurrentUserID
            ' The log name is built by plain concatenation: the temp log folder, then "_ALL", then
            ' the product log file name.
            dtViewer.oViewerMaster.vmReportLogFileName = MyCommonFunctions.XDriveLogTempForEndUser() & "_ALL" & ReportRunner.strProductLogFileName

            ' Stored as the text "Yes" or "No", not as a Boolean.
            If gbRunningCommandLine = True Then
                dtViewer.oViewerMaster.vmRunViaCommandLine = "Yes"
            Else
                dtViewer.oViewerMaster.vmRunViaCommandLine = "No"
            End If

            If pCrystalKeepSavedDataBoolean = True Then
                dtViewer.oViewerMaster.vmUsingSavedData = "Yes"
            Else
                dtViewer.oViewerMaster.vmUsingSavedData = "No"
            End If

        End If
        ' =======================================================
        Dim thisReportDocument As ReportDocument = Nothing

        ' When the RPT file is missing, the code goes straight to the Else branch.
        ' thisReportDocument then stays Nothing, so the dispose step at the end is skipped.
        If File.Exists(pCrystalFileName) Then

            Dim subReportNumber As Integer = 0
            WriteAllLogFiles("Report Runner - Crystal Decisions Returned a Success 77. ")
            thisReportDocument = New ReportDocument

            Dim sExportReportOnlyFinalDirectory As String
            Dim lRecordCount As Long

            ' =======================================================
            If IsNumber(pCrystalLanguageID) Then
                ' The language is applied only when pCrystalLanguageID is numeric. Any failure to
                ' set it is logged and the run goes on with the report's own locale.
                Try
                    Dim bLanguageLogged As Boolean = WriteAllLogFiles("Trying to set the Crystal Report Language to Key " & pCrystalLanguageID)
                    Dim cel As Array = System.Enum.GetValues(GetType(CeLocale))
                    ' The language ID is a 1-based position in the CeLocale values as GetValues
                    ' returns them, the numbers of the viewer's language list: ID 1 picks the
                    ' first value, 2 the second. An ID past the last value leaves the locale
                    ' unchanged.
                    Dim ncounter As Integer = 1
                    Dim selectedLocale As CeLocale
                    For Each cl As Object In cel
                        If ncounter = CInt(pCrystalLanguageID) Then
                            selectedLocale = CType(cl, CeLocale)
                            thisReportDocument.ReportClientDocument.LocaleID = selectedLocale
                            Exit For
                        End If
                        ncounter += 1
                    Next
                Catch ex As Exception
                    WriteAllLogFiles("*Note: Unable to set the Crystal Reports language to ID: " & pCrystalLanguageID & ", please check your Crystal Reports RPT files to make sure you have the necessary DLL language support files installed.  Exception is " & ex.Message)
                End Try
            Else
                Dim bDefaultLanguageLogged As Boolean = WriteAllLogFiles("The Crystal Report Language Key is not valid, the default language is used.")
            End If

            Dim bOpenLogged As Boolean = WriteAllLogFiles("Starting to open the report '" & pCrystalFileName)

            Try
                ' OpenReportByTempCopy makes Crystal work on a temporary copy of the RPT rather
                ' than the file itself. A load failure is treated as a corrupt RPT and jumps to
                ' the failure path, with the exception text in both strjnLoginMessages and
                ' smessage.
                thisReportDocument.Load(pCrystalFileName, OpenReportMethod.OpenReportByTempCopy)
            Catch ex As Exception
                bRetVal = CRYSTAL_RETVAL_ERROR
                strjnLoginMessages = "*Terminating Report Runner Report Generation Due to Corrupt *.RPT File - " & ex.Message
                Dim bLoadErrorLogged As Boolean = WriteAllLogFiles(strjnLoginMessages)
                smessage = "Error Message: " & ex.Message
                GoTo RunningWithCommandLine
            End Try
            Dim bOpenedLogged As Boolean = WriteAllLogFiles("Starting to open the report '" & pCrystalFileName & "'")

            ' Diagnostics only: when gDebugRPTsInTEMP is set, temporary .rpt copies of this report
            ' are listed in the log. The report itself is not changed.
            If gDebugRPTsInTEMP Then

                Try
                    Dim bTempCheckLogged As Boolean = WriteAllLogFiles("Starting to determine if this Crystal Decisions DLL is corrupt? ")
                    Dim rptFiles() As String = Directory.GetFiles(Path.GetTempPath())
                    ' Loop through the List
                    For Each rptFileName As String In rptFiles
                        ' Determine if the file ends in .rpt extension
                        If Path.GetExtension(rptFileName).ToLower() = ".rpt" Then
                            ' Matching is by lower-cased substring on the full path. For example,
                            ' for C:\R\Sales.rpt any temp .rpt whose path contains "sales" is
                            ' logged, including copies of other reports with similar names.
                            If rptFileName.ToLower().Contains(Path.GetFileNameWithoutExtension(Trim(pCrystalFileName).ToLower())) Then
                                WriteAllLogFiles("Found a temporary copy of the report in Temp: " & rptFileName & ", last written " & File.GetLastWriteTime(rptFileName).ToString())
                            End If
                        End If
                    Next
                Catch ex As Exception
                    Dim bTempErrorLogged As Boolean = WriteAllLogFiles("Terminating Report Crystal ExportReportOnly(2) - " & ex.Message)
                End Try

                Dim bTempDoneLogged As Boolean = WriteAllLogFiles("Report Runner - Computer is trying to get the text for the return code for GetErrorMessageFromCrystalDecisionsLanguageFiles ")

            End If  ' If gDebugRPTsInTEMP = True Then
            ' =======================================================


            ' ====================================================================
            Dim openReportCodeAsString As String
            Dim openReportCode As Integer
            ' The locale read here is only logged. It does not change the report or the later
            ' steps.
            Try
                openReportCode = thisReportDocument.ReportClientDocument.LocaleID
                openReportCodeAsString = CStr(openReportCode)
                ' LocaleID 1033 and 3084 append the viewing locale to a fixed label. The 1036
                ' branch names only viewing locales 0 to 3, so for example 1036 with viewing
                ' locale 5 logs just "1036". Any other LocaleID logs its number followed by the
                ' viewing locale.
                Select Case openReportCodeAsString
                    Case "1033"
                        openReportCode = thisReportDocument.ReportClientDocument.PreferredViewingLocaleID
                        openReportCodeAsString = "English (US), viewing locale " & CStr(openReportCode)
                    Case "3084"
                        openReportCode = thisReportDocument.ReportClientDocument.PreferredViewingLocaleID
                        openReportCodeAsString = "French (Canada), viewing locale " & CStr(openReportCode)
                    Case "1036"
                        openReportCode = thisReportDocument.ReportClientDocument.PreferredViewingLocaleID
                        Select Case CStr(openReportCode)
                            Case "0"
                                openReportCodeAsString = "French, viewing locale not set"
                            Case "1"
                                openReportCodeAsString = "French, viewing locale 1"
                            Case "2"
                                openReportCodeAsString = "French, viewing locale 2"
                            Case "3"
                                openReportCodeAsString = "French, viewing locale 3"
                        End Select
                    Case Else
                        openReportCode = thisReportDocument.ReportClientDocument.PreferredViewingLocaleID
                        openReportCodeAsString = openReportCodeAsString & ", viewing locale " & CStr(openReportCode)
                End Select
                WriteAllLogFiles("Crystal Report Language: " & openReportCodeAsString)
            Catch ex As Exception
                Dim bLocaleErrorLogged As Boolean = WriteAllLogFiles("Unable to read the Crystal Report Language of the report.")
            End Try

            ' Reading the printer name can throw, for example when no printer is reachable. That
            ' is caught so the export can still go ahead.
            Try
                Dim bPrinterLogged As Boolean = WriteAllLogFiles("Report printer: " & thisReportDocument.PrintOptions.PrinterName)
            Catch ex As Exception
                Dim bPrinterErrorLogged As Boolean = WriteAllLogFiles("Unable to read the printer of the report.")
            End Try

            ' DoEvents lets the Windows Forms message loop run between long Crystal calls, so any
            ' open form keeps repainting.
            System.Windows.Forms.Application.DoEvents()
            WriteAllLogFiles("Checking the saved data of the report.")

            ' Asking for saved data from a report that does not save data is a failure. smessage
            ' is copied into strjnLoginMessages so the failure path also sends it to
            ' FireBugsForScreenShotsAndEmails.
            If pCrystalKeepSavedDataBoolean And thisReportDocument.ReportOptions.EnableSaveDataWithReport = False Then
                smessage = "The report '" & pCrystalFileName & "' is set to use saved data, but the report does not contain any saved data."
                strjnLoginMessages = smessage
                GoTo RunningWithCommandLine
            End If

            Dim bSavedDataLogged As Boolean = WriteAllLogFiles("Finished checking the saved data of the report.")
            sExportReportOnlyFinalDirectory = ""
            ' Logons are set only when saved data is not kept: the report is refreshed, saving
            ' data is switched off, and then logons come from a per-report XML file or from
            ' SetSubReportObjectLogons' own source. With saved data kept, this whole block is
            ' skipped.
            If pCrystalKeepSavedDataBoolean = False Then
                WriteAllLogFiles("Starting to run a Crystal module called 'RemoveSavedDataFromReport(ref thisReportDocument)' to ensure that any reports opened with the UNC (Universal Naming Convention) address of the report doesn't keep any saved data in the report to retrigger Crystal Reports DLL crashes. ")
                thisReportDocument.Refresh()
                Dim bRefreshLogged As Boolean = WriteAllLogFiles("Finished running a Crystal module called 'RemoveSavedDataFromReport(ref thisReportDocument)'. ")
                Try
                    thisReportDocument.ReportOptions.EnableSaveDataWithReport = False
                Catch ex As Exception
                    WriteAllLogFiles("Terminating Report Crystal ExportReportOnly(3) - " & ex.Message)
                End Try
                ' =======================================================
                sExportReportOnlyFinalDirectory = gAppSettingsFolder & "\" & Path.GetFileNameWithoutExtension(pCrystalFileName) & ".xml"

                ' =======================================================
                If gbIsFreeEdition = True Then
                    ' Clearing the path makes File.Exists fail, so free editions always take the
                    ' Else branch and never use a saved-logon XML file.
                    sExportReportOnlyFinalDirectory = ""
                End If
                ' ====================================================================
                If File.Exists(sExportReportOnlyFinalDirectory) Then
                    Dim myOrdersDS As New DataTable
                    myOrdersDS = New DataTable
                    ' Only the first row of the table read from the XML is passed on as the logon
                    ' data.
                    myOrdersDS = ReadDataTableFromXml(sExportReportOnlyFinalDirectory)
                    ' ====================================================================
                    subReportNumber = 0
                    ' ====================================================================
                    If SetSubReportObjectLogons(thisReportDocument, subReportNumber, "ExportReportOnly (saved logons)", smessage, myOrdersDS.Rows(0)) Then

                    Else
                        GoTo RunningWithCommandLine
                    End If
                Else
                    ' ====================================================================
                    If pCrystalSetLogon Then
                        subReportNumber = -99
                    Else
                        subReportNumber = 0
                    End If
                    ' ====================================================================
                    If SetSubReportObjectLogons(thisReportDocument, subReportNumber, "ExportReportOnly", smessage, Nothing) Then

                    Else
                        GoTo RunningWithCommandLine
                    End If
                End If
            End If

            ' ====================================================================
            WriteAllLogFiles("Applying the record selection formula of the report.")
            ' The selection formulas are replaced only when the setting is not blank after
            ' trimming. Otherwise the formulas saved in the report stay in force.
            If Trim(pCrystalRecordSelection) <> "" Then
                thisReportDocument.DataDefinition.RecordSelectionFormula = pCrystalRecordSelection
            End If
            WriteAllLogFiles("Applying the group selection formula of the report.")
            If Trim(pCrystalGroupRecordSelection) <> "" Then
                thisReportDocument.DataDefinition.GroupSelectionFormula = pCrystalGroupRecordSelection
            End If

            ' With pCrystalSetParms, values come from myParameterArrayList, and a failure to apply
            ' them ends the run.
            If pCrystalSetParms Then
                If thisReportDocument.ParameterFields.Count > 0 Then
                    If Not SetReportParameters(thisReportDocument, myParameterArrayList) Then
                        smessage = "Report Runner was unable to set the parameters of the report."
                        GoTo RunningWithCommandLine
                    End If
                End If
            Else
                ' Without pCrystalSetParms, RRParameters.exe is started with /prompt unless the
                ' PromptForParameters setting is exactly "1". The process is not waited on, so the
                ' export continues straight after it starts.
                Try
                    If thisReportDocument.ParameterFields.Count > 0 Then
                        If ReadProgramSetting("Settings", "PromptForParameters") <> "1" Then
                            WriteAllLogFiles("The report has parameters, starting the parameter prompt.")
                            Dim parameterPrompt As Process = Process.Start(AppDomain.CurrentDomain.BaseDirectory & "RRParameters.exe", "/prompt")
                        Else
                            Dim bNoPromptLogged As Boolean = WriteAllLogFiles("The report has parameters, the parameter prompt is turned off.")
                        End If
                    End If
                Catch ex As Exception
                    WriteAllLogFiles("Unable to start the parameter prompt - " & ex.Message)
                End Try
            End If

            System.Windows.Forms.Application.DoEvents()
            System.Windows.Forms.Application.DoEvents()
            ' The please-wait form is shown only for reports with parameters. Authorized
            ' developers can turn it off with Developer/ShowPleaseWait = "no" (any case); everyone
            ' else always gets it.
            If thisReportDocument.ParameterFields.Count > 0 Then
                If gDeveloperAuthorized Then
                    If ReadProgramSetting("Developer", "ShowPleaseWait").ToLower() <> "no" Then
                        frmPleaseWait.Show()
                        frmPleaseWait.TopMost = True
                        System.Windows.Forms.Application.DoEvents()
                    End If
                Else
                    frmPleaseWait.Show()
                    frmPleaseWait.TopMost = True
                    System.Windows.Forms.Application.DoEvents()
                End If
            End If

            ' The result drives the branches below: -1 means failure, 0 means no data, and
            ' anything else goes on to export. smessage is passed in and is then used in the
            ' messages shown to the user.
            lRecordCount = GetReportRecordCount(thisReportDocument, smessage, True)
            strCViewerDateTimeEndFormatted = ReturnDateTimeInRequestedFormat(Now, gGlobalMonitoringDateTimeFormat)
            ' A report whose loaded FileName contains "_ALWAYS_EXPORT" (any case) is always
            ' exported. For example, Daily_ALWAYS_EXPORT.rpt with a count of 0, or even -1, is
            ' forced to 1.
            If thisReportDocument.FileName.ToLower().Contains(LCase("_ALWAYS_EXPORT")) Then
                lRecordCount = 1
            End If

            ' Only logs the current parameter values. Any exception while reading or casting them
            ' is caught here, so it never stops the export.
            Try
                Dim crParameterFieldDefinitions As CrystalDecisions.CrystalReports.Engine.ParameterFieldDefinitions
                Dim crParameterFieldDefinition As CrystalDecisions.CrystalReports.Engine.ParameterFieldDefinition
                Dim crParameterValues As New CrystalDecisions.Shared.ParameterValues
                Dim crParameterDiscreteValue As New CrystalDecisions.Shared.ParameterDiscreteValue
                Dim crParameterRangeValue As New CrystalDecisions.Shared.ParameterRangeValue
                crParameterFieldDefinitions = thisReportDocument.DataDefinition.ParameterFields
                For parameterIndex As Integer = 0 To crParameterFieldDefinitions.Count - 1
                    crParameterFieldDefinition = crParameterFieldDefinitions(parameterIndex)
                    crParameterValues = thisReportDocument.ParameterFields(parameterIndex).CurrentValues
                    Select Case crParameterFieldDefinition.DiscreteOrRangeKind
                        Case DiscreteOrRangeKind.DiscreteValue
                            For valueIndex As Integer = 0 To crParameterValues.Count - 1
                                crParameterDiscreteValue = CType(crParameterValues(valueIndex), CrystalDecisions.Shared.ParameterDiscreteValue)
                                WriteAllLogFiles("Parameter '" & crParameterFieldDefinition.Name & "' value " & CStr(valueIndex) & ": " & crParameterDiscreteValue.Value.ToString())
                            Next
                        Case DiscreteOrRangeKind.RangeValue
                            For valueIndex As Integer = 0 To crParameterValues.Count - 1
                                crParameterRangeValue = CType(crParameterValues(valueIndex), CrystalDecisions.Shared.ParameterRangeValue)
                                Dim bRangeLogged As Boolean = WriteAllLogFiles("Parameter '" & crParameterFieldDefinition.Name & "' value " & CStr(valueIndex) & ": " & crParameterRangeValue.StartValue.ToString() & " to " & crParameterRangeValue.EndValue.ToString())
                            Next
                        ' Values of the discrete-and-range kind are read as discrete values. A
                        ' range value here makes the cast throw, which the Catch below logs.
                        Case DiscreteOrRangeKind.DiscreteAndRangeValue
                            For valueIndex As Integer = 0 To crParameterValues.Count - 1
                                crParameterDiscreteValue = CType(crParameterValues(valueIndex), CrystalDecisions.Shared.ParameterDiscreteValue)
                                WriteAllLogFiles("Parameter '" & crParameterFieldDefinition.Name & "' value " & CStr(valueIndex) & ": " & crParameterDiscreteValue.Value.ToString())
                            Next
                    End Select
                Next
            Catch ex As Exception
                Dim bParameterErrorLogged As Boolean = WriteAllLogFiles("Unable to list the parameter values of the report - " & ex.Message)
            End Try

            ' A count of -1 shows smessage as an error when running interactively, or closes the
            ' wait form from the command line, and then goes through the failure path.
            If lRecordCount = -1 Then
                If gbRunningCommandLine = False Then
                    frmMessageCenter.ShowMessage(True, smessage)
                Else
                    frmPleaseWait.Close()
                    frmPleaseWait.Dispose()
                End If
                GoTo RunningWithCommandLine
            End If

            ' No data is not sent through the failure path: it jumps to ReturnAfterDone, and
            ' bRetVal keeps its starting error value.
            If lRecordCount = 0 Then
                If gbRunningCommandLine = False Then
                    frmMessageCenter.ShowMessage(False, smessage)
                Else
                    frmPleaseWait.Close()
                    frmPleaseWait.Dispose()
                End If
                System.Windows.Forms.Application.DoEvents()
                ' A bug report is sent unless NotifyWhenNoData is "1" after trimming and
                ' lower-casing. With "1", the empty result is only logged.
                If ReadProgramSetting("Settings", "NotifyWhenNoData").Trim().ToLower() <> "1" Then
                    FireBugsForScreenShotsAndEmails("The report returned no data, nothing was exported.")
                Else
                    Dim bNoDataLogged As Boolean = WriteAllLogFiles("The report returned no data, nothing was exported.")
                End If
                GoTo ReturnAfterDone
            End If

            ' ====================================================================
            Try
                ' The return value comes only from ExportReport. If it throws, bRetVal keeps its
                ' error value and the user sees the message only when running interactively.
                bRetVal = ExportReport(thisReportDocument, strExportFileName, strExportFileFormat)
                Dim bExportLogged As Boolean = WriteAllLogFiles("Finished running the Crystal module called 'ExportReport(ref thisReportDocument, strExportFileName, strExportFileFormat)'.  ")
                If gbRunningCommandLine = False Then
                    frmMessageCenter.ShowMessage(False, smessage)
                Else
                    frmPleaseWait.Close()
                    frmPleaseWait.Dispose()
                End If
            Catch ex As Exception
                sMessageStepsTaken = "Report Runner was unable to export the report - " & ex.Message
                Dim bExportErrorLogged As Boolean = WriteAllLogFiles(sMessageStepsTaken)
                If gbRunningCommandLine = False Then
                    ShowErrorMessage(sMessageStepsTaken)
                End If
            End Try
            ' A finished or failed export skips the RunningWithCommandLine block, so export
            ' exceptions are never passed to FireBugsForScreenShotsAndEmails.
            GoTo ReturnAfterDone

        Else
            ' ====================================================================
            If gbRunningCommandLine = False Then
                ' A missing report file is reported here directly, not through
                ' RunningWithCommandLine, and the run then goes to ReturnAfterDone.
                frmMessageCenter.ShowMessage(True, pCrystalFileName & " could not be found.")
            Else
                frmPleaseWait.Close()
                frmPleaseWait.Dispose()
            End If
            FireBugsForScreenShotsAndEmails(pCrystalFileName & " could not be found.")
            GoTo ReturnAfterDone
        End If
        ' ==========================================
        ' THIS CONTROLS WHAT HAPPENS WHEN THE REPORT COULD NOT BE EXPORTED
        ' ==========================================
RunningWithCommandLine:
        ' Reached only by GoTo from the early exits inside the loaded-report branch. It forces the
        ' error return even if bRetVal had been changed.
        bRetVal = CRYSTAL_RETVAL_ERROR
        System.Windows.Forms.Application.DoEvents()
        ' Text containing "Logon failed" gets a fixed logon message and no bug report. Any other
        ' failure shows smessage and sends strjnLoginMessages, which can be empty when only
        ' smessage was set.
        If strjnLoginMessages.Contains("Logon failed") Then
            If gbRunningCommandLine = False Then
                frmMessageCenter.ShowMessage(True, "The database logon failed. Please check the logon information of the report and try again.")
            End If
        Else
            If gbRunningCommandLine = False Then
                frmMessageCenter.ShowMessage(True, smessage)
            End If
            FireBugsForScreenShotsAndEmails(strjnLoginMessages)
        End If

' Every path runs through here, so memory logging, monitoring updates and disposing happen once
' per call, whatever the outcome.
ReturnAfterDone:
        Try
            ' FormatNumber with no decimals and TriState.True for grouping writes the byte counts
            ' with thousands separators.
            Dim bAvailableMemoryLogged As Boolean = WriteAllLogFiles("Available physical memory (bytes): " & FormatNumber(My.Computer.Info.AvailablePhysicalMemory, 0, TriState.UseDefault, TriState.UseDefault, TriState.True).Trim())
            Dim bTotalMemoryLogged As Boolean = WriteAllLogFiles("Total physical memory (bytes): " & FormatNumber(My.Computer.Info.TotalPhysicalMemory, 0, TriState.UseDefault, TriState.UseDefault, TriState.True).Trim())
        Catch ex As Exception
            WriteAllLogFiles("Unable to read the memory of the computer - " & ex.Message)
        End Try

        ' =======================================================
        If gbGlobalMonitorFlag = CRYSTAL_TO_LOCAL_SQL_NORMAL Or gbGlobalMonitorFlag = CRYSTAL_TO_LOCAL_SQL_ADVANCED Then
            ' The monitor connection is set up again at the end, so the end-of-run writes do not
            ' depend on the first connection having worked.
            rrMonitor._ConnectionString = gGlobalMonitoringConnectionString
            rrMonitor._DatabaseOwner = gGlobalMonitoringSchema
            rrMonitor.InitializeLocalConnectionPairs()

            'has valid connection to database
            If rrMonitor._IsConnected = True And rrMonitor._LastReturnCode = ENUM_BASE_RETURN_CODES_SUCCESS Then
                ' LogRunningMonitorKey is called twice here, first with this run's GUID and then
                ' again with no argument. Both calls use the same rrMonitor state.
                rrMonitor.LogRunningMonitorKey(ReportRunnerGUIDAsText)
                If rrMonitor._LastReturnCode = ENUM_BASE_RETURN_CODES_SUCCESS Then
                    WriteAllLogFiles("RR Global Monitor - SQL Server connection to 'global' SQL table was successful")
                Else
                    Dim bMonitorErrorLogged As Boolean = WriteAllLogFiles("Monitoring Error - " & rrMonitor._LastErrorMessage)
                End If
                Dim bReturnCode As Boolean = rrMonitor.LogRunningMonitorKey()
            Else
                Dim bMonitorConnectLogged As Boolean = WriteAllLogFiles("Monitoring Error - " & rrMonitor._LastErrorMessage)
            End If
        End If

        ' =======================================================
        If gbGlobalMonitorFlag = CRYSTAL_TO_LOCAL_SQL_NORMAL Or gbGlobalMonitorFlag = CRYSTAL_TO_LOCAL_SQL_ADVANCED Then
            ' The viewer end time is the value captured after the record count, or the start-time
            ' value if the run stopped earlier.
            dtViewer.oViewerMaster.vmDateTimeEnd = strCViewerDateTimeEndFormatted
            ' From the command line, the closed time is the current time at this point. In
            ' interactive runs it is the same as the end time.
            If gbRunningCommandLine = True Then
                dtViewer.oViewerMaster.vmDateTimeViaCommandLineClosed = ReturnDateTimeInRequestedFormat(Now, gGlobalMonitoringDateTimeFormat)
            Else
                dtViewer.oViewerMaster.vmDateTimeViaCommandLineClosed = strCViewerDateTimeEndFormatted
            End If
            ' The exit code is stored as text: "0" for CRYSTAL_RETVAL_SUCCESS and "1" for any
            ' other result, including no data.
            If bRetVal = CRYSTAL_RETVAL_SUCCESS Then
                dtViewer.oViewerMaster.vmReportExitReturnCode = "0"
            Else
                dtViewer.oViewerMaster.vmReportExitReturnCode = "1"
            End If
            dtViewer.oViewerMaster.vmReportMessage = smessage
            dtViewer._ConnectionString = gGlobalMonitoringConnectionString
            dtViewer._DatabaseOwner = gGlobalMonitoringSchema
            Dim bViewerConnected As Boolean = dtViewer.InitializeLocalConnectionPairs()
            If dtViewer._IsConnected = True And dtViewer._LastReturnCode = ENUM_BASE_RETURN_CODES_SUCCESS Then
                Dim bFixSQL As Boolean = FixSQLServerAndApplyNOLOCK(dtViewer, ENUM_TABLE_VIEWER_MASTER)
                If dtViewer._LastReturnCode = ENUM_BASE_RETURN_CODES_SUCCESS Then
                    Dim bViewerLogged As Boolean = WriteAllLogFiles("oViewerMaster Monitoring - SQL Server connection to the viewer SQL table was successful")
                Else
                    Dim bViewerErrorLogged As Boolean = WriteAllLogFiles("oViewerMaster Monitoring Error - " & dtViewer._LastErrorMessage)
                End If
                Dim bViewerReturnCode As Boolean = dtViewer.LogRunningMonitorKey()
            Else
                Dim bViewerConnectLogged As Boolean = WriteAllLogFiles("oViewerMaster Monitoring Error - " & dtViewer._LastErrorMessage)
            End If

        End If   ' If gbGlobalMonitorFlag = CRYSTAL_TO_LOCAL_SQL_NORMAL Or gbGlobalMonitorFlag = CRYSTAL_TO_LOCAL_SQL_ADVANCED Then
        ' =======================================================
        dtViewer = Nothing

        ' Close is called before Dispose, and errors from either are ignored, so cleanup can never
        ' stop the return value from reaching the caller.
        If thisReportDocument IsNot Nothing Then
            Try
                thisReportDocument.Close()
                thisReportDocument.Dispose()
            Catch ex As Exception
            End Try
            thisReportDocument = Nothing
        End If

        Return bRetVal

    End Function


End Module
