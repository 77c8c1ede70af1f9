' Loads the Crystal Reports file named by pCrystalFileName, applies the language, logon, selection
' formulas and parameters held in module-level settings, counts records, and sends the report to a
' printer by one of two print paths. When global monitoring is on, it writes a what's-running row
' at the start and removes it at the end, and it also stores a viewer-master statistics row with
' the outcome. Control moves with GoTo: failures jump to GoHere2, which sets the result to False,
' and every path then ends at GoHere3 for memory logging, monitor writes and disposal. Option
' Compare Text makes = and <> string comparisons in this file case-insensitive, but
' String.Contains is still ordinal, so UCase is used before each Contains.
Option Compare Text

Partial Module jnCrystal
#Region "Load and Print Report"
    ''' <summary>
    ''' Returns False only after a load failure or a jump to GoHere2. A missing report file, zero
    ''' records and print errors caught along the way all return True, because those paths go
    ''' straight to GoHere3.
    ''' </summary>
    Public Function PrintReportOnly() As Boolean
        Dim boolReturnCODE As Boolean = True
        ' Cleared at the start because GoHere2 looks for "LOGON" in this shared module-level
        ' string when it picks the status text.
        strjnLoginMessages = ""
        Dim strPrintMessage As String = ""
        Dim strjnLoginMessages2 As String = ""
        Dim DateTimeStart As DateTime = Now()

        Dim crClass As New jnClassReportRunnerStatisticsToSQL()
        Dim strCrystalSessionID As String
        Dim crClassRRSTS As jnClassReportRunnerStatisticsToSQL
        Dim DateTimeEnd As String
        Dim oCrystalReport As CrystalDecisions.CrystalReports.Engine.ReportDocument

        ' One GUID per run. It keys the what's-running row inserted below, and the same key is
        ' used to delete that row at GoHere3.
        strCrystalSessionID = Guid.NewGuid.ToString

        ' Monitoring runs when the flag equals True or 2. The same test is repeated before every
        ' monitoring step in this function.
        If gbGlobalMonitorFlag = True Or gbGlobalMonitorFlag = 2 Then
            ' The run's fields are set one by one. The SQL, file, mail and batch fields start
            ' blank because nothing has run yet for this session.
            crClass.oWhatsRunningMonitor.wrmSessionID = strCrystalSessionID
            crClass.oWhatsRunningMonitor.wrmLastSQLRuleNameRun = ""
            crClass.oWhatsRunningMonitor.wrmLastSQLCommandRun = ""
            crClass.oWhatsRunningMonitor.wrmLastFileRuleNameRun = ""
            crClass.oWhatsRunningMonitor.wrmLastFileNameRun = ""
            crClass.oWhatsRunningMonitor.wrmLastMailRuleNameRun = ""
            crClass.oWhatsRunningMonitor.wrmLastMailSubjectRun = ""
            crClass.oWhatsRunningMonitor.wrmBatchFileName = ""
            crClass.oWhatsRunningMonitor.wrmBatchProgress = Nothing
            crClass.oWhatsRunningMonitor.wrmBatchProgressText = ""
            crClass.oWhatsRunningMonitor.wrmUserID = crClass.jnCurrentUserID
            ' The current contents of the product log file are copied into the monitor row when
            ' the run starts.
            crClass.oWhatsRunningMonitor.wrmLogFileData = ReadTextFromFile(ReportRunner.strProductLogFileName)
            crClass.oWhatsRunningMonitor.wrmDateTimeStart = Now.ToString(gGlobalMonitoringDateTimeFormat)
            crClass.oWhatsRunningMonitor.wrmReportFileName = pCrystalFileName
            crClass.oWhatsRunningMonitor.wrmDateTimeLastUpdated = Now.ToString(gGlobalMonitoringDateTimeFormat)
            crClass._ConnectionString = gGlobalMonitoringConnectionString
            crClass._DatabaseOwner = gGlobalMonitoringSchema

            ' The insert reports its result through _IsConnected and _LastReturnCode. The
            ' progress-text update and CloseConnection happen only when both show success;
            ' otherwise only _LastErrorMessage is logged.
            crClass.oWhatsRunningMonitorSQLInsert()
            If crClass._IsConnected = True And crClass._LastReturnCode = 0 Then
                crClass.oWhatsRunningMonitorSQLUpdateBatchProgressText(" ")
                If crClass._LastReturnCode = 0 Then
                    LoginSucceeded("Monitor Flag Update SQL Insert")
                Else
                    LoginSucceeded("Monitor Flag Update SQL Insert ERROR: " & crClass._LastErrorMessage)
                End If
                crClass.CloseConnection()
            Else
                LoginSucceeded("Monitor Flag Update SQL Insert ERROR: " & crClass._LastErrorMessage)
            End If
        End If

        ' A separate statistics object is used for the viewer-master row, so its state does not
        ' mix with crClass's what's-running state.
        crClassRRSTS = New jnClassReportRunnerStatisticsToSQL()
        ' DateTimeEnd gets a value here so that it has one even when the record count below is
        ' never reached, for example when the load fails. For live-data runs it is overwritten
        ' right after counting records.
        DateTimeEnd = Now.ToString(gGlobalMonitoringDateTimeFormat)
        If gbGlobalMonitorFlag = True Or gbGlobalMonitorFlag = 2 Then
            crClassRRSTS.oViewerMaster.vmReportFileName = pCrystalFileName
            crClassRRSTS.oViewerMaster.vmDateTimeStart = Now.ToString(gGlobalMonitoringDateTimeFormat)
            crClassRRSTS.oViewerMaster.vmUserID = crClassRRSTS.jnCurrentUserID
            ' The log file name is built by joining the temp name, the temp-files folder part and
            ' the product log file name, with no separator added in between.
            crClassRRSTS.oViewerMaster.vmReportLogFileName = GetTempName() & ReportRunner.strJNTEMPFiles & ReportRunner.strProductLogFileName

            If gbRunningCommandLine = True Then
                crClassRRSTS.oViewerMaster.vmRunViaCommandLine = "Yes"
            Else
                crClassRRSTS.oViewerMaster.vmRunViaCommandLine = "No"
            End If

            If pCrystalKeepSavedDataBoolean = True Then
                crClassRRSTS.oViewerMaster.vmUsingSavedData = "Yes"
            Else
                crClassRRSTS.oViewerMaster.vmUsingSavedData = "No"
            End If
        End If

        ' Left as Nothing when the file does not exist, so the disposal check near the end skips
        ' Close and Dispose.
        oCrystalReport = Nothing

        ' If the report file is missing, the whole block is skipped. The code below then shows the
        ' file name with ".qprint" as the status, writes it to the console and returns True.
        If jnutilDoesFileExist(pCrystalFileName) Then
            ' Passed to jnSetCrystalReportLogon as its mode: 2 when a saved logon XML file is
            ' used, 1 when pCrystalSetLogon is set, and 0 otherwise.
            Dim intloopcount As Integer = 1

            LoginSucceeded("Loading Crystal Report.")
            oCrystalReport = New CrystalDecisions.CrystalReports.Engine.ReportDocument

            Dim strLogonSettingsFile As String
            Dim crReportOptions As CrystalDecisions.ReportAppServer.Controllers.PrintReportOptions
            Dim crPrintReportOptions As CrystalDecisions.ReportAppServer.ReportDefModel.PrintOptions
            Dim crDocumentToPrint As CrystalDecisions.ReportAppServer.ClientDoc.ISCDReportClientDocument

            ' The locale is applied before Load. pCrystalLanguageID is taken as a 1-based position
            ' in the order Enum.GetValues returns CeLocale members, not as the enum's numeric
            ' value. For example, "3" selects the third value in that array.
            If jnHasValue(pCrystalLanguageID) Then
                Try
                    LoginSucceeded("Explicitly Using Crystal Language ID of " & pCrystalLanguageID)
                    Dim objLocaleEnumerator As System.Array = System.Enum.GetValues(GetType(CrystalDecisions.ReportAppServer.CommonControls.CeLocale))
                    Dim loopcounter As Integer = 1
                    For Each CurrentItemInEnum As Object In objLocaleEnumerator
                        ' An ID larger than the enum count matches nothing, so no locale is set
                        ' and nothing is logged. A non-numeric ID makes CInt throw, and the Catch
                        ' logs that error.
                        If loopcounter = CInt(pCrystalLanguageID) Then
                            Dim firstCeLocaleInEnum As CrystalDecisions.ReportAppServer.CommonControls.CeLocale = CType(CurrentItemInEnum, CrystalDecisions.ReportAppServer.CommonControls.CeLocale)
                            oCrystalReport.ReportClientDocument.LocaleID = firstCeLocaleInEnum
                            Exit For
                        End If
                        loopcounter = loopcounter + 1
                    Next
                Catch ex As Exception
                    LoginSucceeded("Trapped Error Trying To Explicitly Use Crystal Language ID of " & pCrystalLanguageID & ": " & GetExceptionInfo(ex))
                End Try
            Else
                LoginSucceeded("No Explicit Crystal Language ID.")
            End If

            LoginSucceeded("Loading Crystal Report: " & pCrystalFileName)
            Try
                ' A load failure is the only failure that sets the result to False before jumping.
                ' Its message goes into strjnLoginMessages, so GoHere2 writes it to the console
                ' unless the text contains "LOGON".
                oCrystalReport.Load(pCrystalFileName, CrystalDecisions.Shared.OpenReportMethod.OpenReportByDefault)
            Catch ex As Exception
                boolReturnCODE = False
                strjnLoginMessages = "ERROR LOADING Crystal Report: " & GetExceptionInfo(ex)
                LoginSucceeded(strjnLoginMessages)
                strPrintMessage = "Error Loading Report: " & GetExceptionInfo(ex)
                GoTo GoHere2
            End Try
            LoginSucceeded("Loading Crystal Report: " & pCrystalFileName & " - Loaded.")

            ' Debug option that only writes log lines. For each .rpt file in the current directory
            ' whose uppercased full path contains the uppercased report file name, it logs the
            ' path and the file's timestamp. Nothing is copied.
            If gDebugRPTsInTEMP = True Then
                Try
                    LoginSucceeded("Saving RPT Into TEMP")
                    Dim listOfRPTs As String()
                    listOfRPTs = System.IO.Directory.GetFiles(System.IO.Directory.GetCurrentDirectory())
                    For Each strRPTFileName As String In listOfRPTs
                        If UCase(System.IO.Path.GetExtension(strRPTFileName)) = ".RPT" Then
                            If UCase(strRPTFileName).Contains(GetFileNameWithoutPath(UCase(Trim(pCrystalFileName)))) Then
                                LoginSucceeded("Saving Crystal Report In The Temp: " & strRPTFileName & " - " & FileDateTime(strRPTFileName).ToString)
                            End If
                        End If
                    Next
                Catch ex As Exception
                    LoginSucceeded("Trapped Error: " & GetExceptionInfo(ex))
                End Try
                LoginSucceeded("Done Sub Saving Report Into TEMP")
            End If

            Dim strCrystalVersion As String
            Dim intCrystalVersion As Integer
            Try
                ' Maps the document version to a label. Major 10 gives "Crystal Reports 10.minor"
                ' and 11 gives "Crystal Reports XI.minor". Major 14 maps minors 0 to 3 to year
                ' names, and any other minor leaves the label as just "14". Other majors become
                ' "major.minor", so 12 with minor 5 gives "12.5".
                intCrystalVersion = oCrystalReport.ReportClientDocument.MajorVersion
                strCrystalVersion = intCrystalVersion.ToString
                Select Case strCrystalVersion
                    Case "10"
                        intCrystalVersion = oCrystalReport.ReportClientDocument.MinorVersion
                        strCrystalVersion = "Crystal Reports 10." & intCrystalVersion.ToString
                    Case "11"
                        intCrystalVersion = oCrystalReport.ReportClientDocument.MinorVersion
                        strCrystalVersion = "Crystal Reports XI." & intCrystalVersion.ToString
                    Case "14"
                        intCrystalVersion = oCrystalReport.ReportClientDocument.MinorVersion
                        Select Case intCrystalVersion.ToString
                            Case "0"
                                strCrystalVersion = "Crystal Reports 2011"
                            Case "1"
                                strCrystalVersion = "Crystal Reports 2013"
                            Case "2"
                                strCrystalVersion = "Crystal Reports 2016"
                            Case "3"
                                strCrystalVersion = "Crystal Reports 2020"
                        End Select
                    Case Else
                        intCrystalVersion = oCrystalReport.ReportClientDocument.MinorVersion
                        strCrystalVersion = strCrystalVersion & "." & intCrystalVersion.ToString
                End Select
                LoginSucceeded("Crystal Report Version: " & strCrystalVersion)
            Catch ex As Exception
                LoginSucceeded("Unable To Determine Crystal Report Version.")
            End Try

            Try
                ' Logs the printer saved in the report before any override, so the log shows the
                ' original target next to the one chosen below.
                LoginSucceeded("Printer Name Prior To Any Changes: " & oCrystalReport.PrintOptions.SavedPrinterName)
            Catch ex As Exception
                LoginSucceeded("Unable To Read Printer Name Prior To Any Changes.")
            End Try

            Application.DoEvents()
            LoginSucceeded("Checking Saved Data Option.")
            ' Asking for saved data from a report that was not saved with data fails through
            ' GoHere2. The message is put in both strings so the console line at GoHere2 shows it.
            If pCrystalKeepSavedDataBoolean And oCrystalReport.ReportOptions.EnableSaveDataWithReport = False Then
                strPrintMessage = "Report " & pCrystalFileName & " Was Not Saved With Data; Saved Data Cannot Be Used."
                strjnLoginMessages = strPrintMessage
                GoTo GoHere2
            End If
            LoginSucceeded("Done Checking Saved Data Option.")

            strLogonSettingsFile = ""
            ' Live-data path: Refresh discards any saved data, and save-data is turned off. A
            ' failure to change that flag is only logged.
            If Not pCrystalKeepSavedDataBoolean Then
                LoginSucceeded("Refreshing Report Data.")
                oCrystalReport.Refresh()
                LoginSucceeded("Report Data Refreshed.")
                Try
                    oCrystalReport.ReportOptions.EnableSaveDataWithReport = False
                Catch ex As Exception
                    LoginSucceeded("Error Turning Off Save Data With Report: " & GetExceptionInfo(ex))
                End Try

                ' The saved logon file path is the app settings folder plus the report's file name
                ' plus ".xml". In the free edition the path is cleared before the existence check.
                strLogonSettingsFile = gAppSettingsFolder & "\" & GetFileNameWithoutPath(pCrystalFileName) & ".xml"
                If gbIsFreeEdition Then
                    strLogonSettingsFile = ""
                End If

                If jnutilDoesFileExist(strLogonSettingsFile) Then
                    Dim dtLogonSettings As System.Data.DataTable = New System.Data.DataTable
                    dtLogonSettings = New System.Data.DataTable
                    ' Only the first row of the XML table is passed on, as the logon values for
                    ' this report.
                    dtLogonSettings = jnReadDataTableFromXMLFile(strLogonSettingsFile)
                    intloopcount = 2
                    ' A logon failure jumps to GoHere2, so the run returns False and no printing
                    ' is tried.
                    If Not jnSetCrystalReportLogon(oCrystalReport, intloopcount, "PrintReportOnly Saved Logon", strPrintMessage, dtLogonSettings.Rows(0)) Then
                        GoTo GoHere2
                    End If
                Else
                    If pCrystalSetLogon Then
                        intloopcount = 1
                    Else
                        intloopcount = 0
                    End If
                    If Not jnSetCrystalReportLogon(oCrystalReport, intloopcount, "PrintReportOnly", strPrintMessage, Nothing) Then
                        GoTo GoHere2
                    End If
                End If
            End If

            LoginSucceeded("Setting Record Selection.")
            ' A selection formula is replaced only when the setting is non-blank after trimming. A
            ' blank setting keeps the formula stored in the report.
            If Trim(pCrystalRecordSelection) <> "" Then
                oCrystalReport.DataDefinition.RecordSelectionFormula = pCrystalRecordSelection
            End If
            LoginSucceeded("Setting Group Record Selection.")
            If Trim(pCrystalGroupRecordSelection) <> "" Then
                oCrystalReport.DataDefinition.GroupSelectionFormula = pCrystalGroupRecordSelection
            End If

            If pCrystalSetParms = True Then
                ' The check passes when the report has no parameters or when
                ' fnmyCrystalParameterFields succeeds. OrElse skips the call entirely for reports
                ' with no parameters. Any other result fails through GoHere2.
                If Not (oCrystalReport.ParameterFields.Count <= 0 OrElse fnmyCrystalParameterFields(oCrystalReport, myParameterArrayList)) Then
                    strPrintMessage = "Error Setting Report Parameters."
                    GoTo GoHere2
                End If
            Else
                Try
                    If oCrystalReport.ParameterFields.Count > 0 Then
                        ' The external prompt program is started with "/prompt" and is not waited
                        ' on, so printing continues right away. A setting of "1" skips it. Start
                        ' errors, such as a missing executable, are logged and ignored.
                        If jnGetAppSetting("Settings", "SkipParameterPrompt") <> "1" Then
                            LoginSucceeded("Starting Parameter Prompt.")
                            Dim procParameterPrompt As Process = Process.Start(AppDomain.CurrentDomain.BaseDirectory & "ReportParameterPrompt.exe", "/prompt")
                        Else
                            LoginSucceeded("Parameter Prompt Skipped.")
                        End If
                    End If
                Catch ex As Exception
                    LoginSucceeded("Error Starting Parameter Prompt: " & GetExceptionInfo(ex))
                End Try
            End If

            Application.DoEvents()
            Application.DoEvents()
            ' Print-option objects are created here so both print paths below (live data and saved
            ' data) can use them.
            crReportOptions = New CrystalDecisions.ReportAppServer.Controllers.PrintReportOptions
            crPrintReportOptions = New CrystalDecisions.ReportAppServer.ReportDefModel.PrintOptions
            Dim crExportOptions As CrystalDecisions.ReportAppServer.ReportDefModel.ExportOptions = New CrystalDecisions.ReportAppServer.ReportDefModel.ExportOptions
            crDocumentToPrint = Nothing

            ' Live-data branch. It always ends with GoTo GoHere3, so the print code after this
            ' block runs only when saved data is kept.
            If Not pCrystalKeepSavedDataBoolean Then
                ' The progress window appears only for reports with parameters.
                ' Developer-authorized users can hide it by setting Developer/ShowPrintProgress to
                ' "NO" in any letter case.
                If oCrystalReport.ParameterFields.Count > 0 Then
                    If gDeveloperAuthorized = True Then
                        If UCase(jnGetAppSetting("Developer", "ShowPrintProgress")) <> "NO" Then
                            frmMain.frmPrintProgress.Show()
                            frmMain.frmPrintProgress.TopMost = True
                            Application.DoEvents()
                        End If
                    Else
                        frmMain.frmPrintProgress.Show()
                        frmMain.frmPrintProgress.TopMost = True
                        Application.DoEvents()
                    End If
                End If

                ' A count of -1 means an error, with the message returned in strPrintMessage, and
                ' 0 means no records. The end time used for statistics is taken right after
                ' counting.
                Dim longRecordCount As Long = jnCrystal_Records_In_Crystal_Report(oCrystalReport, strPrintMessage, False)
                DateTimeEnd = Now.ToString(gGlobalMonitoringDateTimeFormat)
                'allow for Blank Report when the report is marked to print even without records
                If UCase(oCrystalReport.FileName).Contains(UCase("PrintBlank")) Then
                    longRecordCount = 1
                End If

                ' This only logs the current value of each parameter before printing. Item i of
                ' DataDefinition.ParameterFields is paired with ParameterFields(i).
                Try
                    Dim pfdsParmFieldDefs As CrystalDecisions.CrystalReports.Engine.ParameterFieldDefinitions
                    Dim pfdField As CrystalDecisions.CrystalReports.Engine.ParameterFieldDefinition
                    Dim pvcvalParameterValueCollection As CrystalDecisions.Shared.ParameterValues = New CrystalDecisions.Shared.ParameterValues
                    Dim pdvalParameterDiscreteValue As CrystalDecisions.Shared.ParameterDiscreteValue = New CrystalDecisions.Shared.ParameterDiscreteValue
                    Dim prvalParameterRangeValue As CrystalDecisions.Shared.ParameterRangeValue = New CrystalDecisions.Shared.ParameterRangeValue
                    pfdsParmFieldDefs = oCrystalReport.DataDefinition.ParameterFields

                    For i As Integer = 0 To pfdsParmFieldDefs.Count - 1
                        pfdField = pfdsParmFieldDefs.Item(i)
                        pvcvalParameterValueCollection = oCrystalReport.ParameterFields(i).CurrentValues
                        Select Case pfdField.DiscreteOrRangeKind
                            Case CrystalDecisions.Shared.DiscreteOrRangeKind.DiscreteValue
                                For loopcounter As Integer = 0 To pvcvalParameterValueCollection.Count - 1
                                    pdvalParameterDiscreteValue = CType(pvcvalParameterValueCollection(loopcounter), CrystalDecisions.Shared.ParameterDiscreteValue)
                                    LoginSucceeded("BEFORE -- Name/Prompt: " & pfdField.ParameterFieldName & " -- Index: " & loopcounter.ToString & "  --  Value: " & CStr(pdvalParameterDiscreteValue.Value))
                                Next
                            Case CrystalDecisions.Shared.DiscreteOrRangeKind.RangeValue
                                For loopcounter As Integer = 0 To pvcvalParameterValueCollection.Count - 1
                                    prvalParameterRangeValue = CType(pvcvalParameterValueCollection(loopcounter), CrystalDecisions.Shared.ParameterRangeValue)
                                    LoginSucceeded("BEFORE -- Name/Prompt: " & pfdField.ParameterFieldName & " -- Index: " & loopcounter.ToString & "  --  Value: " & CStr(prvalParameterRangeValue.StartValue) & " - " & CStr(prvalParameterRangeValue.EndValue))
                                Next
                            ' Values of mixed-kind parameters are cast as discrete values. If one
                            ' is a range value, the cast throws, the Catch logs it, and the
                            ' remaining parameters are not logged.
                            Case CrystalDecisions.Shared.DiscreteOrRangeKind.DiscreteAndRangeValue
                                For loopcounter As Integer = 0 To pvcvalParameterValueCollection.Count - 1
                                    pdvalParameterDiscreteValue = CType(pvcvalParameterValueCollection(loopcounter), CrystalDecisions.Shared.ParameterDiscreteValue)
                                    LoginSucceeded("BEFORE -- Name/Prompt: " & pfdField.ParameterFieldName & " -- Index: " & loopcounter.ToString & "  --  Value: " & CStr(pdvalParameterDiscreteValue.Value))
                                Next
                        End Select
                    Next
                Catch ex As Exception
                    LoginSucceeded("Error Setting Report Parameter Values: " & GetExceptionInfo(ex))
                End Try

                ' Record-count error: in UI mode the status shows the error and the jump to
                ' GoHere2 leaves the progress window open. In command-line mode the window is
                ' closed first. Either way the run returns False.
                If longRecordCount = -1 Then
                    If gbRunningCommandLine = False Then
                        frmMain.ucPrintStatus.SetPrintStatus(True, strPrintMessage)
                        GoTo GoHere2
                    End If
                    frmMain.frmPrintProgress.Close()
                    frmMain.frmPrintProgress.Dispose()
                    GoTo GoHere2
                End If

                ' Zero records is not a failure and the run returns True. With QuietZeroRecords
                ' set to "1", only a log line is written; otherwise only the console message is
                ' written.
                If longRecordCount = 0 Then
                    If gbRunningCommandLine = False Then
                        frmMain.ucPrintStatus.SetPrintStatus(False, strPrintMessage)
                    Else
                        frmMain.frmPrintProgress.Close()
                        frmMain.frmPrintProgress.Dispose()
                    End If
                    Application.DoEvents()
                    If UCase(LTrim(jnGetAppSetting("Settings", "QuietZeroRecords"))) <> "1" Then
                        Console.WriteLine("There are 0 records; will not create a blank report.")
                        GoTo GoHere3
                    End If
                    LoginSucceeded("There are 0 records; no report was printed.")
                    GoTo GoHere3
                End If

                Try
                    ' Method 2 prints through the report's client document and its
                    ' PrintOutputController. The other method uses the engine's PrintToPrinter.
                    ' The print options are read and written back unchanged before printing.
                    If gUsePrintMethod2 Then
                        LoginSucceeded("Using Print Method 2.")
                        Try
                            crDocumentToPrint = oCrystalReport.ReportClientDocument
                        Catch ex As Exception
                            strjnLoginMessages2 = "Error Printing Report: " & GetExceptionInfo(ex)
                            LoginSucceeded(strjnLoginMessages2)
                            If gbRunningCommandLine = False Then
                                MessageBox.Show(strjnLoginMessages2)
                            End If
                            ' Every error in method 2 is shown in a message box (UI mode only) and
                            ' then jumps to PrintCleanUp. The result stays True.
                            GoTo PrintCleanUp
                        End Try
                        Try
                            LoginSucceeded("Getting Print Options.")
                            crPrintReportOptions = crDocumentToPrint.PrintOutputController.GetPrintOptions()
                            LoginSucceeded("Got Print Options.")
                            LoginSucceeded("Modifying Print Options.")
                            crDocumentToPrint.PrintOutputController.ModifyPrintOptions(crPrintReportOptions)
                            LoginSucceeded("Print Options Modified.")
                        Catch ex As Exception
                            strjnLoginMessages2 = "Error Printing Report: " & GetExceptionInfo(ex)
                            LoginSucceeded(strjnLoginMessages2)
                            If gbRunningCommandLine = False Then
                                MessageBox.Show(strjnLoginMessages2)
                            End If
                            GoTo PrintCleanUp
                        End Try
                        ' "DEFAULT" in any letter case is replaced by the system default printer's
                        ' name. Any other value is used as the printer name as given.
                        If UCase(pCrystalPrinterName) = "DEFAULT" Then
                            crReportOptions.PrinterName = GetDefaultPrinterName()
                        Else
                            crReportOptions.PrinterName = pCrystalPrinterName
                        End If
                        Try
                            LoginSucceeded("Printer Name: " & crReportOptions.PrinterName)
                            LoginSucceeded("Number Of Copies: " & pCrystalPrinterCopies)
                            LoginSucceeded("Sending Report To Printer.")
                            crReportOptions.JobTitle = "Report Runner - " & System.IO.Path.GetFileNameWithoutExtension(System.IO.Path.GetFileName(oCrystalReport.FileName))
                            ' CInt makes a non-numeric copy count throw, and that is reported as a
                            ' print error. For example, "3" sets three copies and turns on
                            ' collation, while "1" leaves collation off.
                            crReportOptions.NumberOfCopies = CInt(pCrystalPrinterCopies)
                            If pCrystalPrinterCopies = "1" Then
                                crDocumentToPrint.PrintOutputController.PrintReport(crReportOptions)
                            Else
                                crReportOptions.Collated = True
                                crDocumentToPrint.PrintOutputController.PrintReport(crReportOptions)
                            End If
                            LoginSucceeded("Report Sent To Printer.")
                        Catch ex As Exception
                            strjnLoginMessages2 = "Error Printing Report: " & GetExceptionInfo(ex)
                            LoginSucceeded(strjnLoginMessages2)
                            If gbRunningCommandLine = False Then
                                MessageBox.Show(strjnLoginMessages2)
                            End If
                            GoTo PrintCleanUp
                        End Try
                        LoginSucceeded("Print Method 2 Done.")
                    Else
                        If UCase(pCrystalPrinterName) = "DEFAULT" Then
                            oCrystalReport.PrintOptions.PrinterName = GetDefaultPrinterName()
                        Else
                            oCrystalReport.PrintOptions.PrinterName = pCrystalPrinterName
                        End If
                        LoginSucceeded("Printer: " & oCrystalReport.PrintOptions.PrinterName)
                        LoginSucceeded("Copies: " & pCrystalPrinterCopies)
                        LoginSucceeded("Printing Report.")
                        If Trim(pCrystalPrinterCopies) = "1" Then
                            ' Page arguments of 0 and 0 print every page. Collation is turned on
                            ' only for more than one copy.
                            oCrystalReport.PrintToPrinter(1, False, 0, 0)
                        Else
                            oCrystalReport.PrintToPrinter(CInt(pCrystalPrinterCopies), True, 0, 0)
                        End If
                    End If
' Reached after a normal method 2 print and from each of its error jumps. If getting the client
' document failed, crDocumentToPrint is still Nothing, Close throws, and the empty Catch absorbs
' it.
PrintCleanUp:
                    Try
                        If gUsePrintMethod2 Then
                            crReportOptions = Nothing
                            crPrintReportOptions = Nothing
                            crDocumentToPrint.Close()
                            crDocumentToPrint = Nothing
                        End If
                    Catch ex As Exception
                    End Try
                    LoginSucceeded("Done Printing Report.")
                    If gbRunningCommandLine = False Then
                        ' In UI mode the status is cleared with the error flag False. In
                        ' command-line mode the progress window is closed and disposed.
                        frmMain.ucPrintStatus.SetPrintStatus(False, strPrintMessage)
                    Else
                        frmMain.frmPrintProgress.Close()
                        frmMain.frmPrintProgress.Dispose()
                    End If
                Catch ex As Exception
                    ' Catches errors from the legacy PrintToPrinter path and cleanup. It shows a
                    ' message in UI mode and leaves the result True.
                    strjnLoginMessages2 = "Error Printing Report: " & GetExceptionInfo(ex)
                    LoginSucceeded(strjnLoginMessages2)
                    If gbRunningCommandLine = False Then
                        MessageBox.Show(strjnLoginMessages2)
                    End If
                End Try
                GoTo GoHere3
            End If

            ' Saved-data path: same printer, copies and collation rules as above, but with no
            ' refresh, logon, selection check, record count or parameter logging.
            If gUsePrintMethod2 Then
                LoginSucceeded("Using Print Method 2.")
                Try
                    crDocumentToPrint = oCrystalReport.ReportClientDocument
                Catch ex As Exception
                    strjnLoginMessages2 = "Error Printing Report: " & GetExceptionInfo(ex)
                    LoginSucceeded(strjnLoginMessages2)
                    If gbRunningCommandLine = False Then
                        MessageBox.Show(strjnLoginMessages2)
                    End If
                    ' Errors jump to PrintCleanUpSavedData, which closes the client document the
                    ' same way as PrintCleanUp.
                    GoTo PrintCleanUpSavedData
                End Try
                Try
                    LoginSucceeded("Getting Print Options.")
                    crPrintReportOptions = crDocumentToPrint.PrintOutputController.GetPrintOptions()
                    LoginSucceeded("Got Print Options.")
                    LoginSucceeded("Modifying Print Options.")
                    crDocumentToPrint.PrintOutputController.ModifyPrintOptions(crPrintReportOptions)
                    LoginSucceeded("Print Options Modified.")
                Catch ex As Exception
                    strjnLoginMessages2 = "Error Printing Report: " & GetExceptionInfo(ex)
                    LoginSucceeded(strjnLoginMessages2)
                    If gbRunningCommandLine = False Then
                        MessageBox.Show(strjnLoginMessages2)
                    End If
                    GoTo PrintCleanUpSavedData
                End Try
                If UCase(pCrystalPrinterName) = "DEFAULT" Then
                    crReportOptions.PrinterName = GetDefaultPrinterName()
                Else
                    crReportOptions.PrinterName = pCrystalPrinterName
                End If
                Try
                    LoginSucceeded("Printer Name: " & crReportOptions.PrinterName)
                    LoginSucceeded("Number Of Copies: " & pCrystalPrinterCopies)
                    LoginSucceeded("Sending Report To Printer.")
                    crReportOptions.JobTitle = "Report Runner - " & System.IO.Path.GetFileNameWithoutExtension(System.IO.Path.GetFileName(oCrystalReport.FileName))
                    crReportOptions.NumberOfCopies = CInt(pCrystalPrinterCopies)
                    If pCrystalPrinterCopies = "1" Then
                        crDocumentToPrint.PrintOutputController.PrintReport(crReportOptions)
                    Else
                        crReportOptions.Collated = True
                        crDocumentToPrint.PrintOutputController.PrintReport(crReportOptions)
                    End If
                    LoginSucceeded("Report Sent To Printer.")
                Catch ex As Exception
                    strjnLoginMessages2 = "Error Printing Report: " & GetExceptionInfo(ex)
                    LoginSucceeded(strjnLoginMessages2)
                    If gbRunningCommandLine = False Then
                        MessageBox.Show(strjnLoginMessages2)
                    End If
                    GoTo PrintCleanUpSavedData
                End Try
                LoginSucceeded("Print Method 2 Done.")
            Else
                ' Unlike the live-data legacy path, printer assignment and printing share one Try,
                ' so an invalid printer name is caught here.
                Try
                    If UCase(pCrystalPrinterName) = "DEFAULT" Then
                        oCrystalReport.PrintOptions.PrinterName = GetDefaultPrinterName()
                    Else
                        oCrystalReport.PrintOptions.PrinterName = pCrystalPrinterName
                    End If
                    LoginSucceeded("Printer: " & oCrystalReport.PrintOptions.PrinterName)
                    LoginSucceeded("Copies: " & pCrystalPrinterCopies)
                    LoginSucceeded("Printing Report.")
                    If Trim(pCrystalPrinterCopies) = "1" Then
                        oCrystalReport.PrintToPrinter(1, False, 0, 0)
                    Else
                        oCrystalReport.PrintToPrinter(CInt(pCrystalPrinterCopies), True, 0, 0)
                    End If
                Catch ex As Exception
                    strjnLoginMessages2 = "Error Printing Report: " & GetExceptionInfo(ex)
                    LoginSucceeded(strjnLoginMessages2)
                    If gbRunningCommandLine = False Then
                        MessageBox.Show(strjnLoginMessages2)
                    End If
                End Try
            End If
' Common end of the saved-data path. UI mode sets the status and exits; command-line mode closes
' the progress window first.
PrintCleanUpSavedData:
            Try
                If gUsePrintMethod2 Then
                    crReportOptions = Nothing
                    crPrintReportOptions = Nothing
                    crDocumentToPrint.Close()
                    crDocumentToPrint = Nothing
                End If
            Catch ex As Exception
            End Try
            LoginSucceeded("Done Printing Report.")
            If gbRunningCommandLine = False Then
                frmMain.ucPrintStatus.SetPrintStatus(False, strPrintMessage)
                GoTo GoHere3
            End If
            frmMain.frmPrintProgress.Close()
            frmMain.frmPrintProgress.Dispose()
            GoTo GoHere3
        End If

        ' Reached only when the report file does not exist. The ".qprint" status and console line
        ' are the only signal, and the result stays True.
        If gbRunningCommandLine = False Then
            frmMain.ucPrintStatus.SetPrintStatus(True, pCrystalFileName & ".qprint")
        Else
            frmMain.frmPrintProgress.Close()
            frmMain.frmPrintProgress.Dispose()
        End If
        Console.WriteLine(pCrystalFileName & ".qprint")
        GoTo GoHere3

' Failure handler for load, saved-data, logon, parameter and record-count errors. It sets the
' result to False before the shared cleanup.
GoHere2:
        boolReturnCODE = False
        Application.DoEvents()
        ' Contains here is case-sensitive despite Option Compare Text. Only an uppercase "LOGON"
        ' picks the fixed logon status, and in that case nothing is written to the console.
        If strjnLoginMessages.Contains("LOGON") Then
            If gbRunningCommandLine = False Then
                frmMain.ucPrintStatus.SetPrintStatus(True, "LOGON ERROR NO PRINT")
            End If
        Else
            If gbRunningCommandLine = False Then
                frmMain.ucPrintStatus.SetPrintStatus(True, strPrintMessage)
            End If
            Console.WriteLine(strjnLoginMessages)
        End If

' Shared exit for every path: memory logging, monitor cleanup, the statistics row and disposal of
' the report.
GoHere3:
        Try
            ' Memory sizes are logged with no decimals and with digit grouping.
            LoginSucceeded("Available Physical Memory: " & LTrim(FormatNumber(My.Computer.Info.AvailablePhysicalMemory, 0, TriState.False, TriState.False, TriState.True)))
            LoginSucceeded("Total Physical Memory: " & LTrim(FormatNumber(My.Computer.Info.TotalPhysicalMemory, 0, TriState.False, TriState.False, TriState.True)))
        Catch ex As Exception
            LoginSucceeded("Error Reading Memory Information: " & GetExceptionInfo(ex))
        End Try

        If gbGlobalMonitorFlag = True Or gbGlobalMonitorFlag = 2 Then
            crClass._ConnectionString = gGlobalMonitoringConnectionString
            crClass._DatabaseOwner = gGlobalMonitoringSchema
            ' The insert call runs again with the monitoring connection settings, and its success
            ' gates the delete of the row keyed by this run's session ID. The log text still says
            ' Insert for both outcomes.
            crClass.oWhatsRunningMonitorSQLInsert()
            If crClass._IsConnected = True And crClass._LastReturnCode = 0 Then
                crClass.oWhatsRunningMonitorSQLDelete(strCrystalSessionID)
                If crClass._LastReturnCode = 0 Then
                    LoginSucceeded("Monitor Flag Update SQL Insert")
                Else
                    LoginSucceeded("Monitor Flag Update SQL Insert ERROR: " & crClass._LastErrorMessage)
                End If
                crClass.CloseConnection()
            Else
                LoginSucceeded("Monitor Flag Update SQL Insert ERROR: " & crClass._LastErrorMessage)
            End If
        End If

        If gbGlobalMonitorFlag = True Or gbGlobalMonitorFlag = 2 Then
            ' For command-line runs the closed time is now. In UI mode it equals DateTimeEnd, the
            ' end time captured earlier.
            crClassRRSTS.oViewerMaster.vmDateTimeEnd = DateTimeEnd
            If gbRunningCommandLine = True Then
                crClassRRSTS.oViewerMaster.vmDateTimeViaCommandLineClosed = Now.ToString(gGlobalMonitoringDateTimeFormat)
            Else
                crClassRRSTS.oViewerMaster.vmDateTimeViaCommandLineClosed = DateTimeEnd
            End If
            ' The return code comes from the function result: 0 for True, 1 for False. The status
            ' message goes with it.
            If boolReturnCODE = True Then
                crClassRRSTS.oViewerMaster.vmReportExitReturnCode = 0
            Else
                crClassRRSTS.oViewerMaster.vmReportExitReturnCode = 1
            End If
            crClassRRSTS.oViewerMaster.vmReportMessage = strPrintMessage
            crClassRRSTS._ConnectionString = gGlobalMonitoringConnectionString
            crClassRRSTS._DatabaseOwner = gGlobalMonitoringSchema
            ' The statistics row is inserted only when ConnectToServer succeeds. The "Done"
            ' progress update and CloseConnection depend on the connected and return-code state
            ' left afterwards.
            If crClassRRSTS.ConnectToServer() Then crClassRRSTS.InsertAReportRunnerStatisticsToSQLRecord("jncclstViewerMaster")
            If crClassRRSTS._IsConnected = True And crClassRRSTS._LastReturnCode = 0 Then
                crClassRRSTS.oWhatsRunningMonitorSQLUpdateBatchProgressText("Done")
                If crClassRRSTS._LastReturnCode = 0 Then
                    LoginSucceeded("Viewer Master SQL Insert")
                Else
                    LoginSucceeded("Viewer Master SQL Insert ERROR: " & crClassRRSTS._LastErrorMessage)
                End If
                crClassRRSTS.CloseConnection()
            Else
                LoginSucceeded("Viewer Master SQL Insert ERROR: " & crClassRRSTS._LastErrorMessage)
            End If
        End If
        crClassRRSTS = Nothing

        ' Nothing when the report file was missing. Close and Dispose errors are ignored so the
        ' function can still return its result.
        If oCrystalReport IsNot Nothing Then
            Try
                oCrystalReport.Close()
                oCrystalReport.Dispose()
            Catch ex As Exception
            End Try
            oCrystalReport = Nothing
        End If

        Return boolReturnCODE
    End Function
#End Region

End Module
