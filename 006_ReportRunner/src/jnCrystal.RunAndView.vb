' Runs one report file through the reporting engine and shows the result in a viewer form, with
' monitoring rows written to a SQL store around the run. Control moves down through fixed stages:
' a running-monitor insert, a single-machine check for remote desktop users, viewer styling,
' report load, language and version logging, refresh and logon, record selection and parameters,
' panel layout, data refresh, and finally showing the window. Any failure jumps to JustClean,
' which forces the failure result and closes the viewer and report; every path ends at AllDone,
' which removes the running row by session ID and inserts the viewer-master row with the exit
' code. The stages read module-level p-prefixed settings and write the shared strjnLoginMessages,
' and Option Compare Text makes every = and Select Case string test here case-insensitive.
Option Compare Text

Imports System.IO
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports Singletons

Partial Module jnCrystal
    ''' <summary>
    ''' Returns the value left in blnReturn when AllDone is reached. The only Return is at the end,
    ''' so every exit, whether success, failure or the missing-file path, passes through the memory
    ''' logging and the SQL statistics block first.
    ''' </summary>
    Public Function RunReportAndOpenViewerWindow() As Boolean
        ' Starts as Nothing because the remote desktop check can jump to JustClean before the form
        ' is created. JustClean's Try then throws on the Nothing reference, and its empty Catch
        ' swallows that.
        Dim frmViewer As frmCrystalViewer = Nothing
        ' This starting value is the result of every run that reaches AllDone without passing
        ' JustClean or the missing-file path, including the success path. Only JustClean and
        ' the missing-file path reassign it.
        Dim blnReturn As Boolean = IntConstants.GetFlag(135356) <> 0
        ' Collects the user-facing text for the run. It is shown by frmReportStatus in JustClean
        ' and stored as vmReportMessage at AllDone, so whichever stage sets it last decides what
        ' both of them show.
        Dim strReportMessage As String = ""
        jnDebugMessageAdd(StringResources.GetString(547587))
        ResetCrystalReportsRuntimeTraceFile()
        ' Created even when monitoring is off, because AllDone uses this same object again to
        ' delete the row inserted below.
        Dim oRunningMonitor As New jnClassReportRunnerStatisticsToSQL()
        Dim strSessionID As String
        Dim oViewerMaster As jnClassReportRunnerStatisticsToSQL
        Dim strDateTimeEnd As String
        Dim CrReportDocument As ReportDocument
        ' One GUID per run keys the running-monitor row, so the removal at AllDone deletes exactly
        ' the row this call inserted and not rows from other runs.
        strSessionID = Guid.NewGuid.ToString

        'Update statistics to SQL table wf_RunningMonitor
        If jnGlobals.gbGlobalMonitorFlag = IntConstants.GetFlag(135360) Or jnGlobals.gbGlobalMonitorFlag = IntConstants.GetFlag(135364) Then
            oRunningMonitor.oWhatsRunningMonitor.wrmSessionID = strSessionID
            oRunningMonitor.oWhatsRunningMonitor.wrmLastSQLRuleNameRun = ""
            oRunningMonitor.oWhatsRunningMonitor.wrmLastSQLCommandRun = ""
            oRunningMonitor.oWhatsRunningMonitor.wrmLastFileRuleNameRun = ""
            oRunningMonitor.oWhatsRunningMonitor.wrmLastFileNameRun = ""
            oRunningMonitor.oWhatsRunningMonitor.wrmLastMailRuleNameRun = ""
            oRunningMonitor.oWhatsRunningMonitor.wrmLastMailSubjectRun = ""
            oRunningMonitor.oWhatsRunningMonitor.wrmBatchFileName = ""
            oRunningMonitor.oWhatsRunningMonitor.wrmBatchProgress = IntConstants.GetFlag(135368)
            oRunningMonitor.oWhatsRunningMonitor.wrmBatchProgressText = ""
            oRunningMonitor.oWhatsRunningMonitor.wrmUserID = oRunningMonitor.jnCurrentUserID
            ' Copies the whole current text of the product log file into the row, read at insert
            ' time.
            oRunningMonitor.oWhatsRunningMonitor.wrmLogFileData = jnFile.TextReadFromFile(ReportRunner.strProductLogFileName)
            oRunningMonitor.oWhatsRunningMonitor.wrmDateTimeStart = Date.Now.ToString(jnGlobals.gGlobalMonitoringDateTimeFormat)
            oRunningMonitor.oWhatsRunningMonitor.wrmReportFileName = pCrystalFileName
            oRunningMonitor.oWhatsRunningMonitor.wrmDateTimeLastUpdated = Date.Now.ToString(jnGlobals.gGlobalMonitoringDateTimeFormat)

            ' Connection string and schema have to be set before ConnectToServer, and they are set
            ' again at AllDone because the connection is closed in between.
            oRunningMonitor._ConnectionString = jnGlobals.gGlobalMonitoringConnectionString
            oRunningMonitor._DatabaseOwner = jnGlobals.gGlobalMonitoringSchema
            oRunningMonitor.ConnectToServer()
            ' The insert runs only when the connection is open and the last return code equals the
            ' expected constant. A failed connect is only logged, and the report still runs.
            If oRunningMonitor._IsConnected And oRunningMonitor._LastReturnCode = IntConstants.GetFlag(135372) Then
                oRunningMonitor.InsertAReportRunnerStatisticsToSQLRecord(StringResources.GetString(276163))
                If oRunningMonitor._LastReturnCode = 0 Then
                    jnDebugMessageAdd(StringResources.GetString(468654))
                Else
                    jnDebugMessageAdd(StringResources.GetString(468784) & oRunningMonitor._LastErrorMessage)
                End If
                ' Disconnects straight after the insert so that no SQL connection stays open while
                ' the report runs, which may be for the whole time a modal viewer is open.
                oRunningMonitor.DisconnectFromServer()
            Else
                jnDebugMessageAdd(StringResources.GetString(468784) & oRunningMonitor._LastErrorMessage)
            End If
        End If

        'Viewer master
        oViewerMaster = New jnClassReportRunnerStatisticsToSQL()
        ' Set here so that paths which never reach the data refresh still have an end time. Only
        ' the assignment after RefreshCrystalReportData replaces it, so for saved-data runs and
        ' early failures it stays close to the start time.
        strDateTimeEnd = Date.Now.ToString(jnGlobals.gGlobalMonitoringDateTimeFormat)
        If jnGlobals.gbGlobalMonitorFlag = IntConstants.GetFlag(135376) Or jnGlobals.gbGlobalMonitorFlag = IntConstants.GetFlag(135380) Then
            oViewerMaster.oViewerMaster.vmReportFileName = pCrystalFileName
            ' Takes a fresh GUID rather than strSessionID, so the viewer-master row and the
            ' running-monitor row of one run carry different session IDs.
            oViewerMaster.oViewerMaster.vmSessionID = Guid.NewGuid.ToString
            oViewerMaster.oViewerMaster.vmDateTimeStart = Date.Now.ToString(jnGlobals.gGlobalMonitoringDateTimeFormat)
            oViewerMaster.oViewerMaster.vmUserID = oViewerMaster.jnCurrentUserID
            ' Builds the log file path from the settings folder, a separator resource and the
            ' product log file name. The file itself is not read here.
            oViewerMaster.oViewerMaster.vmReportLogFileName = mySettingsFolder & StringResources.GetString(11536) & ReportRunner.strProductLogFileName
            If jnGlobals.gbRunningCommandLine Then
                oViewerMaster.oViewerMaster.vmRunViaCommandLine = StringResources.GetString(7472)
            Else
                oViewerMaster.oViewerMaster.vmRunViaCommandLine = StringResources.GetString(258278)
            End If
            If pCrystalKeepSavedDataBoolean Then
                oViewerMaster.oViewerMaster.vmUsingSavedData = StringResources.GetString(7472)
            Else
                oViewerMaster.oViewerMaster.vmUsingSavedData = StringResources.GetString(258278)
            End If
        End If

#Region "Only one computer per remote desktop user"
        ' Keeps a machine name in the registry so that one remote desktop user runs reports from
        ' only one computer. The stored value is lowercased and compared with the current machine
        ' name, also lowercased.
        If jnGlobals.gVerifyOnlyOneRDPUser Then
            jnDebugMessageAdd(StringResources.GetString(547666))
            Dim strResults As String = LCase(jnRegistryGetReg(StringResources.GetString(8552), StringResources.GetString(149371)))
            ' The stored value is lowercased while the resource is uppercased, and the match still
            ' works only because Option Compare Text makes = ignore case. When they match, the
            ' current machine claims the slot at once.
            If strResults = UCase(StringResources.GetString(573)) Then
                strResults = LCase(Environment.MachineName)
                jnRegistrySetReg(StringResources.GetString(8552), StringResources.GetString(149371), strResults)
            End If
            ' A different stored machine name is the only case that needs action. Local runs take
            ' over the slot silently, while other runs hide the main window and ask the user.
            If strResults <> LCase(Environment.MachineName) Then
                If jnGlobals.gIsRunningLocal Then
                    strResults = LCase(Environment.MachineName)
                    jnRegistrySetReg(StringResources.GetString(8552), StringResources.GetString(149371), strResults)
                    jnDebugMessageAdd(StringResources.GetString(547719) & strResults & StringResources.GetString(8708))
                Else
                    Try
                        ' Hiding the main form and saving the global settings are both attempted
                        ' before the prompt. Any exception is ignored so that the prompt still
                        ' appears.
                        frmMain.Visible = IntConstants.GetFlag(135392) <> 0
                        jnGlobals.SaveGlobalSettings()
                    Catch ex As Exception
                    End Try
                    jnDebugMessageAdd(StringResources.GetString(547836) & strResults & StringResources.GetString(548032))
                    ' When the answer equals the expected result constant, status text is shown
                    ' with a pause after each of two updates, and then the registry is overwritten
                    ' so this machine owns the slot. Any other answer ends the run.
                    If jnMsgbox(StringResources.GetString(547836) & strResults & StringResources.GetString(548414)) = IntConstants.GetFlag(135396) Then
                        Try
                            frmMain.Visible = IntConstants.GetFlag(135400) <> 0
                        Catch ex As Exception
                        End Try
                        Try
                            frmMain.lblBarStatus.Text = StringResources.GetString(548802)
                            frmMain.Show()
                        Catch ex As Exception
                        End Try
                        jnPauseForSeconds(IntConstants.GetFloat(135404))
                        Try
                            frmMain.lblStatus.Text = StringResources.GetString(333066)
                            frmMain.Show()
                        Catch ex As Exception
                        End Try
                        jnPauseForSeconds(IntConstants.GetFloat(135408))
                        strResults = LCase(Environment.MachineName)
                        jnRegistrySetReg(StringResources.GetString(8552), StringResources.GetString(149371), strResults)
                        jnDebugMessageAdd(StringResources.GetString(548827) & strResults & StringResources.GetString(8708))
                    Else
                        jnDebugMessageAdd(StringResources.GetString(548916))
                        ' The refusal path sets the return message, both message strings and the
                        ' licence flag, then jumps to JustClean. It skips the clearing of
                        ' strjnLoginMessages below, so JustClean sees this message.
                        WriteReturnMessage(StringResources.GetString(549023) & strResults & StringResources.GetString(8708))
                        strjnLoginMessages = StringResources.GetString(549211)
                        strReportMessage = strjnLoginMessages
                        jnGlobals.gLicenseCanRunBatchesOrViewReports = IntConstants.GetFlag(135412) <> 0
                        GoTo JustClean
                    End If
                End If
            End If
        End If
#End Region

        ' Cleared only after the remote desktop check, so that from here on JustClean compares and
        ' writes only messages set later in this run.
        strjnLoginMessages = ""
        jnDebugMessageAdd(StringResources.GetString(549252))
        ' Kept Nothing until the file is confirmed, so that JustClean's IsNot Nothing test skips
        ' Close and Dispose when no document was ever created.
        CrReportDocument = Nothing
        jnDebugMessageAdd(StringResources.GetString(549313))
        ' From this point JustClean hides, closes and disposes this form. The success paths jump
        ' to AllDone instead, which leaves a non-modal viewer open.
        frmViewer = New frmCrystalViewer

#Region "Custom viewer logo"
        ' Registry overrides for the logo and background are read only when the developer flag is
        ' set and the command-line state equals the constant. Otherwise the module values already
        ' set are used.
        If jnGlobals.gDeveloperAuthorized And jnGlobals.gbRunningCommandLine = (IntConstants.GetFlag(135416) <> 0) Then
            jnDebugMessageAdd(StringResources.GetString(549378))
            pCrystalCustomViewerLogo = jnRegistryGetReg(StringResources.GetString(48858), StringResources.GetString(549475))
            ' A logo path that names no existing file is blanked, so the check below skips it.
            If Not File.Exists(pCrystalCustomViewerLogo) Then
                pCrystalCustomViewerLogo = ""
            End If
            ' The background string is stored unchecked. The Try below parses it and falls back to
            ' a fixed colour on any failure.
            pCrystalCustomViewerBackGround = jnRegistryGetReg(StringResources.GetString(48858), StringResources.GetString(549496))
            jnDebugMessageAdd(StringResources.GetString(549515))
        End If

        jnDebugMessageAdd(StringResources.GetString(549630))
        ' The blank test and File.Exists both apply to values that were preset as well as values
        ' read from the registry. Image.FromFile keeps the file locked while the image is in use.
        If Trim(pCrystalCustomViewerLogo) <> "" AndAlso File.Exists(pCrystalCustomViewerLogo) Then
            jnDebugMessageAdd(StringResources.GetString(549693))
            frmViewer.pictureboxCrystalLogo.Image = Image.FromFile(pCrystalCustomViewerLogo)
        End If
        jnDebugMessageAdd(StringResources.GetString(549746))
#End Region

#Region "Set background color on viewer window"
        jnDebugMessageAdd(StringResources.GetString(549827))
        Try
            ' Red, green and blue are items at three positions of a delimited string. With items
            ' 200, 220 and 240 the panel becomes RGB(200, 220, 240). A non-numeric item makes CInt
            ' throw, and 300 makes Color.FromArgb throw, so either one gives the default colour
            ' and a log entry.
            Dim strRed As String = GetDelimitedItem(pCrystalCustomViewerBackGround, IntConstants.GetFlag(135424), StringResources.GetString(15098))
            Dim strGreen As String = GetDelimitedItem(pCrystalCustomViewerBackGround, IntConstants.GetFlag(135428), StringResources.GetString(15098))
            Dim strBlue As String = GetDelimitedItem(pCrystalCustomViewerBackGround, IntConstants.GetFlag(135432), StringResources.GetString(15098))
            frmViewer.pnlCrystalViewer.BackColor = Color.FromArgb(CInt(strRed), CInt(strGreen), CInt(strBlue))
        Catch ex As Exception
            jnDebugMessageAdd(StringResources.GetString(549902) & pCrystalCustomViewerBackGround)
            frmViewer.pnlCrystalViewer.BackColor = Color.FromArgb(IntConstants.GetFlag(135436), IntConstants.GetFlag(135440), IntConstants.GetFlag(135444))
        End Try
#End Region

        jnDebugMessageAdd(StringResources.GetString(549959))
        jnDebugMessageAdd(StringResources.GetString(550052) & pCrystalFileName)
        ' Everything up to the jumps to AllDone needs the file. A missing file falls through to
        ' the not-found path after this block.
        If File.Exists(pCrystalFileName) Then
            jnDebugMessageAdd(StringResources.GetString(550103))
            ' The default logon type is replaced below by whichever logon route is chosen.
            Dim intLogonType As Integer = IntConstants.GetFlag(135448)
            jnDebugMessageAdd(StringResources.GetString(542633))
            CrReportDocument = New ReportDocument
            Dim strLogonInfoFile As String

#Region "Report language"
            ' The language is applied to the document before Load. A blank ID only logs a message,
            ' and the report keeps its own locale.
            If pCrystalLanguageID <> "" Then
                Try
                    jnDebugMessageAdd(StringResources.GetString(542720) & pCrystalLanguageID)
                    ' The ID is matched against a counter that walks the CeLocale values in the
                    ' order Enum.GetValues returns them, which is ascending value order. It
                    ' therefore selects a position in that list, not an enum value. A non-numeric
                    ' ID makes CInt throw, which is logged, and an ID past the end changes
                    ' nothing.
                    Dim arrLocales As Array = [Enum].GetValues(GetType(CrystalDecisions.ReportAppServer.CommonControls.CeLocale))
                    Dim intLocaleIndex As Integer = IntConstants.GetFlag(135456)
                    For Each objLocale As Object In arrLocales
                        If intLocaleIndex = CInt(pCrystalLanguageID) Then
                            Dim crLocale As CrystalDecisions.ReportAppServer.CommonControls.CeLocale = CType(objLocale, CrystalDecisions.ReportAppServer.CommonControls.CeLocale)
                            CrReportDocument.ReportClientDocument.LocaleID = crLocale
                            Exit For
                        End If
                        intLocaleIndex += IntConstants.GetFlag(135460)
                    Next
                Catch ex As Exception
                    jnDebugMessageAdd(StringResources.GetString(542747) & pCrystalLanguageID & StringResources.GetString(224329) & ex.Message)
                End Try
            Else
                jnDebugMessageAdd(StringResources.GetString(542820))
            End If
#End Region

            jnDebugMessageAdd(StringResources.GetString(542865) & pCrystalFileName)
            Try
                ' Load failure is the first hard stop. The exception text goes into both message
                ' strings, and JustClean disposes the partly built document.
                CrReportDocument.Load(pCrystalFileName, CType(IntConstants.GetFlag(135464), OpenReportMethod))
            Catch ex As Exception
                blnReturn = IntConstants.GetFlag(135468) <> 0
                strjnLoginMessages = StringResources.GetString(530132) & ex.Message
                jnDebugMessageAdd(strjnLoginMessages)
                strReportMessage = StringResources.GetString(6198) & ex.Message
                GoTo JustClean
            End Try
            jnDebugMessageAdd(StringResources.GetString(542865) & pCrystalFileName & StringResources.GetString(10752))

#Region "Debug report files in the temp folder"
            ' Debug aid: lists files in the temp folder whose extension matches the resource and
            ' whose name matches the report's file name, logging when each was last written. Both
            ' names are lowercased before String.Equals, because that call ignores Option Compare
            ' Text.
            If jnGlobals.gDebugRPTsInTEMP Then
                Try
                    jnDebugMessageAdd(StringResources.GetString(542934))
                    Dim strFiles() As String = Directory.GetFiles(Path.GetTempPath())
                    For Each strFileName As String In strFiles
                        If LCase(Path.GetExtension(strFileName)) = StringResources.GetString(9777) Then
                            If String.Equals(LCase(Path.GetFileName(strFileName)), Path.GetFileName(LCase(Trim(pCrystalFileName)))) Then
                                jnDebugMessageAdd(StringResources.GetString(542979) & strFileName & StringResources.GetString(203754) & File.GetLastWriteTime(strFileName).ToString)
                            End If
                        End If
                    Next
                Catch ex As Exception
                    jnDebugMessageAdd(StringResources.GetString(543012) & ex.Message)
                End Try
                jnDebugMessageAdd(StringResources.GetString(543093))
            End If
#End Region

#Region "Crystal version of the report"
            Dim strCrystalVersion As String
            Try
                ' Turns the major and minor version into a label. Three known majors are mapped;
                ' under the third, only the listed minors are relabelled, and any other minor
                ' leaves just the major number. Other majors give major, separator, minor. Any
                ' failure is only logged.
                strCrystalVersion = CrReportDocument.ReportClientDocument.MajorVersion.ToString
                Select Case strCrystalVersion
                    Case StringResources.GetString(141431)
                        strCrystalVersion = StringResources.GetString(530560) & CrReportDocument.ReportClientDocument.MinorVersion.ToString
                    Case StringResources.GetString(141443)
                        strCrystalVersion = StringResources.GetString(530567) & CrReportDocument.ReportClientDocument.MinorVersion.ToString
                    Case StringResources.GetString(141448)
                        Select Case CrReportDocument.ReportClientDocument.MinorVersion.ToString
                            Case StringResources.GetString(5832)
                                strCrystalVersion = StringResources.GetString(18642)
                            Case StringResources.GetString(4016)
                                strCrystalVersion = StringResources.GetString(530578)
                            Case StringResources.GetString(5835)
                                strCrystalVersion = StringResources.GetString(530587)
                            Case StringResources.GetString(5838)
                                strCrystalVersion = StringResources.GetString(530596)
                        End Select
                    Case Else
                        strCrystalVersion = strCrystalVersion & StringResources.GetString(8708) & CrReportDocument.ReportClientDocument.MinorVersion.ToString
                End Select
                jnDebugMessageAdd(StringResources.GetString(543156) & strCrystalVersion)
            Catch ex As Exception
                jnDebugMessageAdd(StringResources.GetString(530643))
            End Try

            Try
                ' Reading the summary title can throw on some documents, so a failure is only
                ' logged and loading continues.
                jnDebugMessageAdd(StringResources.GetString(543231) & CrReportDocument.SummaryInfo.ReportTitle)
            Catch ex As Exception
                jnDebugMessageAdd(StringResources.GetString(543272))
            End Try
#End Region

            Application.DoEvents()
            jnDebugMessageAdd(StringResources.GetString(543367))
            ' A run that asked for saved data stops here when the report's save-data option equals
            ' the flag value. JustClean then reports a message that names the file.
            If pCrystalKeepSavedDataBoolean And CrReportDocument.ReportOptions.EnableSaveDataWithReport = (IntConstants.GetFlag(135512) <> 0) Then
                strReportMessage = StringResources.GetString(543424) & pCrystalFileName & StringResources.GetString(543439)
                strjnLoginMessages = strReportMessage
                GoTo JustClean
            End If

#Region "Refresh and logon"
            jnDebugMessageAdd(StringResources.GetString(543581))
            ' Stays blank in saved-data mode, where the live-data block below is skipped entirely.
            strLogonInfoFile = ""
            If Not pCrystalKeepSavedDataBoolean Then
                jnDebugMessageAdd(StringResources.GetString(543656))
                ' Refresh runs before any logon is applied, and the save-data option is then set
                ' from the constant. A failure to set that option is only logged.
                CrReportDocument.Refresh()
                jnDebugMessageAdd(StringResources.GetString(543689))
                Try
                    CrReportDocument.ReportOptions.EnableSaveDataWithReport = IntConstants.GetFlag(135516) <> 0
                Catch ex As Exception
                    jnDebugMessageAdd(StringResources.GetString(443018) & ex.Message)
                End Try
                ' A per-report logon file is looked for in the app settings folder, named after
                ' the report file between a prefix and a suffix resource. The free edition blanks
                ' the path, and File.Exists then returns false, so saved logons are never used
                ' there.
                strLogonInfoFile = jnGlobals.gAppSettingsFolder & StringResources.GetString(6679) & Path.GetFileName(pCrystalFileName) & StringResources.GetString(4030)
                If jnGlobals.gbIsFreeEdition Then
                    strLogonInfoFile = ""
                End If
                If File.Exists(strLogonInfoFile) Then
                    Dim dtLogonInfo As DataTable = New DataTable
                    dtLogonInfo = New DataTable
                    ' Only the row at the constant index of the XML table is passed on. If the
                    ' file holds no such row, the indexer throws, and nothing in this method
                    ' catches that.
                    dtLogonInfo = ReadDataTableFromXml(strLogonInfoFile)
                    intLogonType = IntConstants.GetFlag(135520)
                    jnDebugMessageAdd(StringResources.GetString(550130))
                    ' A successful saved logon jumps past the default logon to SkipLogon. A failed
                    ' one goes straight to JustClean, with no fallback to the default logon.
                    If SetCrystalLogonForReport(CrReportDocument, intLogonType, StringResources.GetString(543718), strReportMessage, dtLogonInfo.Rows(IntConstants.GetFlag(135524))) Then
                        GoTo SkipLogon
                    End If
                    GoTo JustClean
                End If
                ' Without a logon file, pCrystalSetLogon picks the logon type. No row is passed,
                ' so the callee relies on its own settings.
                If pCrystalSetLogon Then
                    intLogonType = IntConstants.GetFlag(135528)
                Else
                    intLogonType = IntConstants.GetFlag(135532)
                End If
                jnDebugMessageAdd(StringResources.GetString(550167))
                If Not SetCrystalLogonForReport(CrReportDocument, intLogonType, StringResources.GetString(543769), strReportMessage, Nothing) Then
                    GoTo JustClean
                End If
            End If
' Reached after a saved logon, after a successful default logon, or directly in saved-data mode.
' The stages below therefore run with or without a refresh.
SkipLogon:
#End Region

#Region "Record selection and parameters"
            jnDebugMessageAdd(StringResources.GetString(543788))
            ' Each formula is set only when non-blank. Otherwise the selection stored in the
            ' report stays in force.
            If Trim(pCrystalRecordSelection) <> "" Then
                CrReportDocument.DataDefinition.RecordSelectionFormula = pCrystalRecordSelection
            End If
            jnDebugMessageAdd(StringResources.GetString(543837))
            If Trim(pCrystalGroupRecordSelection) <> "" Then
                CrReportDocument.DataDefinition.GroupSelectionFormula = pCrystalGroupRecordSelection
            End If
            jnDebugMessageAdd(StringResources.GetString(550206))
            ' With pCrystalSetParms, a report whose parameter count is at or below the constant
            ' needs nothing. Otherwise myParameterArrayList is applied, and a false result ends
            ' the run with a message.
            If pCrystalSetParms Then
                If CrReportDocument.ParameterFields.Count <= IntConstants.GetFlag(135544) Then
                ElseIf SetAllReportParentersForCrystalReportUsingSQLstored(CrReportDocument, myParameterArrayList) Then
                Else
                    strReportMessage = StringResources.GetString(543898)
                    GoTo JustClean
                End If
            Else
                Try
                    ' Without preset parameters, a report that has parameters can start a helper
                    ' program from the startup folder unless a registry value turns it off. The
                    ' process is not waited on, and any start failure is only logged.
                    If CrReportDocument.ParameterFields.Count > IntConstants.GetFlag(135548) Then
                        If jnRegistryGetReg(StringResources.GetString(6725), StringResources.GetString(543947)) <> StringResources.GetString(4016) Then
                            jnDebugMessageAdd(StringResources.GetString(544000))
                            Dim procParameters As Process = Process.Start(AddSlash(Application.StartupPath) & StringResources.GetString(544125), StringResources.GetString(544158))
                        Else
                            jnDebugMessageAdd(StringResources.GetString(544217))
                        End If
                    End If
                Catch ex As Exception
                    jnDebugMessageAdd(StringResources.GetString(544355) & ex.Message)
                End Try
            End If
#End Region

            Application.DoEvents()

#Region "Set up the viewer window"
            jnDebugMessageAdd(StringResources.GetString(550243))
            ' A blank title falls back to the file path. Hiding the title clears the text and sets
            ' ControlBox from the constant instead.
            If Trim(pCrystalWindowTitle) = "" Then
                pCrystalWindowTitle = pCrystalFileName
            End If
            If pCrystalHideWindowTitle Then
                frmViewer.Text = ""
                frmViewer.ControlBox = IntConstants.GetFlag(135560) <> 0
            Else
                frmViewer.Text = pCrystalWindowTitle
            End If
            frmViewer.theCrViewer.ShowCloseButton = IntConstants.GetFlag(135564) <> 0
            ' The icon marks whether the window shows saved data or live data.
            If pCrystalKeepSavedDataBoolean Then
                frmViewer.Icon = My.Resources.iconSavedData
            Else
                frmViewer.Icon = My.Resources.iconLiveData
            End If

            ' The panel layout has four cases: both panels hidden, only groups hidden, only
            ' parameters hidden, or neither. In each case the toolbar, group tree button and tool
            ' panel view are set from constants, chosen further by the parameter count and
            ' IsNewCrystalEditor.
            If pCrystalHideGroupsPanel And pCrystalHideParametersPanel Then
                frmViewer.theCrViewer.ShowGroupTreeButton = IntConstants.GetFlag(135568) <> 0
                frmViewer.theCrViewer.ShowParameterPanelButton = IntConstants.GetFlag(135572) <> 0
                frmViewer.theCrViewer.DisplayToolbar = IntConstants.GetFlag(135576) <> 0
                frmViewer.theCrViewer.ToolPanelView = CType(IntConstants.GetFlag(135580), CrystalDecisions.Windows.Forms.ToolPanelViewType)
                If CrReportDocument.DataDefinition.ParameterFields.Count > IntConstants.GetFlag(135584) Then
                End If
            ElseIf pCrystalHideGroupsPanel Then
                frmViewer.theCrViewer.ShowGroupTreeButton = IntConstants.GetFlag(135588) <> 0
                If CrReportDocument.ParameterFields.Count > IntConstants.GetFlag(135592) Then
                    If IsNewCrystalEditor() Then
                        frmViewer.theCrViewer.DisplayToolbar = IntConstants.GetFlag(135596) <> 0
                        frmViewer.theCrViewer.ToolPanelView = CType(IntConstants.GetFlag(135600), CrystalDecisions.Windows.Forms.ToolPanelViewType)
                    Else
                        frmViewer.theCrViewer.DisplayToolbar = IntConstants.GetFlag(135604) <> 0
                        frmViewer.theCrViewer.ToolPanelView = CType(IntConstants.GetFlag(135608), CrystalDecisions.Windows.Forms.ToolPanelViewType)
                    End If
                Else
                    frmViewer.theCrViewer.DisplayToolbar = IntConstants.GetFlag(135612) <> 0
                    frmViewer.theCrViewer.ToolPanelView = CType(IntConstants.GetFlag(135616), CrystalDecisions.Windows.Forms.ToolPanelViewType)
                End If
                If CrReportDocument.DataDefinition.ParameterFields.Count > IntConstants.GetFlag(135620) Then
                End If
            ElseIf pCrystalHideParametersPanel Then
                frmViewer.theCrViewer.ShowParameterPanelButton = IntConstants.GetFlag(135624) <> 0
                If CrReportDocument.DataDefinition.ParameterFields.Count = 0 Then
                    frmViewer.theCrViewer.DisplayToolbar = IntConstants.GetFlag(135628) <> 0
                    frmViewer.theCrViewer.ToolPanelView = CType(IntConstants.GetFlag(135632), CrystalDecisions.Windows.Forms.ToolPanelViewType)
                Else
                    frmViewer.theCrViewer.ShowGroupTreeButton = IntConstants.GetFlag(135636) <> 0
                    frmViewer.theCrViewer.ToolPanelView = CType(IntConstants.GetFlag(135640), CrystalDecisions.Windows.Forms.ToolPanelViewType)
                    frmViewer.theCrViewer.DisplayToolbar = IntConstants.GetFlag(135644) <> 0
                End If
                If CrReportDocument.DataDefinition.ParameterFields.Count > IntConstants.GetFlag(135648) Then
                End If
            Else
                ' With neither panel hidden, the choice depends on whether the report defines
                ' parameters, then on IsGroupTreeNeeded. The two timestamps show in the debug log
                ' how long the check takes.
                jnDebugMessageAdd(StringResources.GetString(442521) & Now.ToString)
                jnDebugMessageAdd(StringResources.GetString(442568) & Now.ToString)
                If CrReportDocument.DataDefinition.ParameterFields.Count = 0 Then
                    frmViewer.theCrViewer.ShowGroupTreeButton = IntConstants.GetFlag(135652) <> 0
                    frmViewer.theCrViewer.ToolPanelView = CType(IntConstants.GetFlag(135656), CrystalDecisions.Windows.Forms.ToolPanelViewType)
                    If CrReportDocument.ParameterFields.Count > IntConstants.GetFlag(135660) Then
                        If IsNewCrystalEditor() Then
                            frmViewer.theCrViewer.DisplayToolbar = IntConstants.GetFlag(135664) <> 0
                            frmViewer.theCrViewer.ToolPanelView = CType(IntConstants.GetFlag(135668), CrystalDecisions.Windows.Forms.ToolPanelViewType)
                        Else
                            frmViewer.theCrViewer.DisplayToolbar = IntConstants.GetFlag(135672) <> 0
                            frmViewer.theCrViewer.ToolPanelView = CType(IntConstants.GetFlag(135676), CrystalDecisions.Windows.Forms.ToolPanelViewType)
                        End If
                    Else
                        frmViewer.theCrViewer.DisplayToolbar = IntConstants.GetFlag(135680) <> 0
                        frmViewer.theCrViewer.ToolPanelView = CType(IntConstants.GetFlag(135684), CrystalDecisions.Windows.Forms.ToolPanelViewType)
                    End If
                ElseIf IsGroupTreeNeeded() Then
                    frmViewer.theCrViewer.ShowGroupTreeButton = IntConstants.GetFlag(135688) <> 0
                    frmViewer.theCrViewer.ToolPanelView = CType(IntConstants.GetFlag(135692), CrystalDecisions.Windows.Forms.ToolPanelViewType)
                    If CrReportDocument.ParameterFields.Count > IntConstants.GetFlag(135696) Then
                        If IsNewCrystalEditor() Then
                            frmViewer.theCrViewer.DisplayToolbar = IntConstants.GetFlag(135700) <> 0
                            frmViewer.theCrViewer.ToolPanelView = CType(IntConstants.GetFlag(135704), CrystalDecisions.Windows.Forms.ToolPanelViewType)
                        Else
                            frmViewer.theCrViewer.DisplayToolbar = IntConstants.GetFlag(135708) <> 0
                            frmViewer.theCrViewer.ToolPanelView = CType(IntConstants.GetFlag(135712), CrystalDecisions.Windows.Forms.ToolPanelViewType)
                        End If
                    Else
                        frmViewer.theCrViewer.DisplayToolbar = IntConstants.GetFlag(135716) <> 0
                        frmViewer.theCrViewer.ToolPanelView = CType(IntConstants.GetFlag(135720), CrystalDecisions.Windows.Forms.ToolPanelViewType)
                    End If
                Else
                    frmViewer.theCrViewer.ShowGroupTreeButton = IntConstants.GetFlag(135724) <> 0
                    frmViewer.theCrViewer.ToolPanelView = CType(IntConstants.GetFlag(135728), CrystalDecisions.Windows.Forms.ToolPanelViewType)
                    If CrReportDocument.ParameterFields.Count > IntConstants.GetFlag(135732) Then
                        If IsNewCrystalEditor() Then
                            frmViewer.theCrViewer.DisplayToolbar = IntConstants.GetFlag(135736) <> 0
                        End If
                    Else
                        frmViewer.theCrViewer.DisplayToolbar = IntConstants.GetFlag(135740) <> 0
                    End If
                End If
            End If

            Application.DoEvents()
            ' ReportSource is assigned only after all viewer flags are set. The DoEvents calls on
            ' both sides let the form handle pending messages before and after the binding.
            frmViewer.theCrViewer.ReportSource = CrReportDocument
            Application.DoEvents()
#End Region

            ' Live-data path: the data refresh, the result checks and the showing of the window
            ' all happen inside this block, which then jumps to AllDone.
            If Not pCrystalKeepSavedDataBoolean Then
                ' For reports with parameters, the viewer is shown before the data refresh below.
                ' For developers a registry value can leave the main form as it is, and two
                ' product names skip re-showing the main form.
                If CrReportDocument.ParameterFields.Count > IntConstants.GetFlag(135744) Then
                    If jnGlobals.gDeveloperAuthorized Then
                        If LCase(jnRegistryGetReg(StringResources.GetString(48858), StringResources.GetString(544462))) <> StringResources.GetString(205504) Then
                            frmMain.Visible = IntConstants.GetFlag(135752) <> 0
                            frmViewer.Show()
                            If Not (LCase(jnGlobals.gProductShortName) = StringResources.GetString(4261) Or LCase(jnGlobals.gProductShortName) = StringResources.GetString(428)) Then
                                frmMain.Show()
                                frmMain.Visible = IntConstants.GetFlag(135772) <> 0
                            End If
                            Application.DoEvents()
                        Else
                            jnDebugMessageAdd(StringResources.GetString(550294))
                            frmViewer.Show()
                        End If
                    Else
                        frmMain.Visible = IntConstants.GetFlag(135776) <> 0
                        frmViewer.Show()
                        frmMain.Show()
                        frmMain.Visible = IntConstants.GetFlag(135780) <> 0
                        Application.DoEvents()
                    End If
                End If

                ' The refresh result decides the two early exits below. The end time is taken
                ' right after it, so vmDateTimeEnd marks the end of the refresh, not the moment
                ' the window closes.
                Dim lngRefreshResult As Long = RefreshCrystalReportData(CrReportDocument, strReportMessage, IntConstants.GetFlag(135784) <> 0)
                strDateTimeEnd = Date.Now.ToString(jnGlobals.gGlobalMonitoringDateTimeFormat)
                Try
                    jnDebugMessageAdd(StringResources.GetString(550375))
                    ' A document whose name matches the resource gets its refresh result replaced
                    ' by a fixed constant. A failure here is only logged.
                    If String.Equals(LCase(CrReportDocument.Name), LCase(StringResources.GetString(544483))) Then
                        lngRefreshResult = IntConstants.GetFlag(135788)
                    End If
                    jnDebugMessageAdd(StringResources.GetString(550410))
                Catch ex As Exception
                    jnDebugMessageAdd(StringResources.GetString(550463) & ex.Message)
                End Try

#Region "Log the parameter values"
                ' Logs every current parameter value. Definitions and values are read by the same
                ' index from two collections, so the collections are taken to share one order. A
                ' range value inside a discrete-and-range parameter, or a null value, throws, and
                ' the catch then stops logging all remaining parameters.
                Try
                    jnDebugMessageAdd(StringResources.GetString(550576))
                    Dim crParameterFieldDefinitions As ParameterFieldDefinitions
                    Dim crParameterFieldDefinition As ParameterFieldDefinition
                    Dim crParameterValues As New ParameterValues
                    Dim crParameterDiscreteValue As New ParameterDiscreteValue
                    Dim crParameterRangeValue As New ParameterRangeValue
                    crParameterFieldDefinitions = CrReportDocument.DataDefinition.ParameterFields
                    For intParameter As Integer = 0 To crParameterFieldDefinitions.Count - 1
                        crParameterFieldDefinition = crParameterFieldDefinitions(intParameter)
                        crParameterValues = CrReportDocument.ParameterFields(intParameter).CurrentValues
                        Select Case crParameterFieldDefinition.DiscreteOrRangeKind
                            Case DiscreteOrRangeKind.DiscreteValue
                                For intValue As Integer = 0 To crParameterValues.Count - 1
                                    crParameterDiscreteValue = CType(crParameterValues(intValue), ParameterDiscreteValue)
                                    jnDebugMessageAdd(StringResources.GetString(544494) & crParameterFieldDefinition.Name & StringResources.GetString(544519) & intValue.ToString & StringResources.GetString(544526) & crParameterDiscreteValue.Value.ToString)
                                Next
                            Case DiscreteOrRangeKind.RangeValue
                                For intValue As Integer = 0 To crParameterValues.Count - 1
                                    crParameterRangeValue = CType(crParameterValues(intValue), ParameterRangeValue)
                                    jnDebugMessageAdd(StringResources.GetString(544494) & crParameterFieldDefinition.Name & StringResources.GetString(544519) & intValue.ToString & StringResources.GetString(544526) & crParameterRangeValue.StartValue.ToString & StringResources.GetString(10743) & crParameterRangeValue.EndValue.ToString)
                                Next
                            Case DiscreteOrRangeKind.DiscreteAndRangeValue
                                For intValue As Integer = 0 To crParameterValues.Count - 1
                                    crParameterDiscreteValue = CType(crParameterValues(intValue), ParameterDiscreteValue)
                                    jnDebugMessageAdd(StringResources.GetString(544494) & crParameterFieldDefinition.Name & StringResources.GetString(544519) & intValue.ToString & StringResources.GetString(544526) & crParameterDiscreteValue.Value.ToString)
                                Next
                        End Select
                    Next
                Catch ex As Exception
                    jnDebugMessageAdd(StringResources.GetString(544535) & ex.Message)
                End Try
#End Region

                jnDebugMessageAdd(StringResources.GetString(550617))
                ' This refresh result ends the run as a failure. Interactive runs show the status
                ' first, while command-line runs close and dispose the main form. Both then go to
                ' JustClean.
                If lngRefreshResult = IntConstants.GetFlag(135932) Then
                    If Not jnGlobals.gbRunningCommandLine Then
                        My.Forms.frmReportStatus.ShowReportStatus(IntConstants.GetFlag(135936) <> 0, strReportMessage)
                        GoTo JustClean
                    End If
                    frmMain.Close()
                    frmMain.Dispose()
                    GoTo JustClean
                End If
                jnDebugMessageAdd(StringResources.GetString(550676))
                ' The second failing result applies only when the service test equals the
                ' constant. It sets a fixed message in both message strings before JustClean.
                If lngRefreshResult = IntConstants.GetFlag(135940) And IsRunningAsService() = (IntConstants.GetFlag(135944) <> 0) Then
                    If Not jnGlobals.gbRunningCommandLine Then
                        My.Forms.frmReportStatus.ShowReportStatus(IntConstants.GetFlag(135948) <> 0, strReportMessage)
                    ElseIf LCase(jnGlobals.gProductShortName) <> StringResources.GetString(4261) And LCase(jnGlobals.gProductShortName) <> StringResources.GetString(428) Then
                        frmMain.Close()
                        frmMain.Dispose()
                    End If
                    Application.DoEvents()
                    strjnLoginMessages = StringResources.GetString(550739)
                    strReportMessage = strjnLoginMessages
                    GoTo JustClean
                End If

                ApplyReportViewerSettings(CrReportDocument)
                ' The save-alerts button appears only when alert text is waiting. The same text is
                ' written to file below.
                If Trim(strAlertsSave) <> "" Then
                    frmViewer.btnSaveAlerts.Visible = IntConstants.GetFlag(135972) <> 0
                End If

#Region "Show the viewer window"
                Try
                    ' Window settings are stored per report under the file name without
                    ' extension. The value is either the maximised keyword or a delimited list
                    ' of left, top, width, height and zoom. A malformed entry is logged and the
                    ' Show calls after it still run.
                    Dim strWindowSettings As String = jnRegistryGetRegDefault(Path.GetFileNameWithoutExtension(pCrystalFileName), StringResources.GetString(550856), "")
                    Try
                        If strWindowSettings <> "" Then
                            ' Because of Option Compare Text, the maximised keyword matches in any
                            ' letter case. If CInt throws part way through the list, the values
                            ' already applied stay, and the form is still shown.
                            If strWindowSettings = StringResources.GetString(525236) Then
                                frmViewer.WindowState = CType(IntConstants.GetFlag(135984), FormWindowState)
                            Else
                                frmViewer.Left = CInt(GetDelimitedItem(strWindowSettings, IntConstants.GetFlag(135988), StringResources.GetString(15098)))
                                frmViewer.Top = CInt(GetDelimitedItem(strWindowSettings, IntConstants.GetFlag(135992), StringResources.GetString(15098)))
                                frmViewer.Width = CInt(GetDelimitedItem(strWindowSettings, IntConstants.GetFlag(135996), StringResources.GetString(15098)))
                                frmViewer.Height = CInt(GetDelimitedItem(strWindowSettings, IntConstants.GetFlag(136000), StringResources.GetString(15098)))
                                frmViewer.intZoomValueSaved = CInt(GetDelimitedItem(strWindowSettings, IntConstants.GetFlag(136004), StringResources.GetString(15098)))
                                frmViewer.StartPosition = CType(IntConstants.GetFlag(136008), FormStartPosition)
                                frmViewer.WindowState = CType(IntConstants.GetFlag(136012), FormWindowState)
                            End If
                        End If
                    Catch ex As Exception
                        jnDebugMessageAdd(StringResources.GetString(551076) & ex.Message)
                    End Try
                    ' Interactive runs show the viewer non-modally and return at once, leaving the
                    ' form open. The auto-close timer starts only when its minute count is
                    ' non-zero.
                    If Not jnGlobals.gbRunningCommandLine Then
                        jnDebugMessageAdd(StringResources.GetString(550863))
                        frmViewer.Show()
                        jnDebugMessageAdd(StringResources.GetString(550878))
                        frmViewer.SetViewerZoom(IntConstants.GetIntFactor(136016))
                        jnDebugMessageAdd(StringResources.GetString(550909))
                        My.Forms.frmReportStatus.ShowReportStatus(IntConstants.GetFlag(136024) <> 0, strReportMessage)
                        If frmViewer.intEnableAutoCloseViewerWindowsAtHowManyMinutes <> 0 Then
                            jnDebugMessageAdd(StringResources.GetString(550946))
                            frmViewer.tmrAutoClose.Start()
                        End If
                    Else
                        ' On the command line most products close the main form and block in
                        ' ShowDialog until the viewer closes. The two named products only call
                        ' Show. Alerts are written before the modal wait, and then cleared so that
                        ' the write after this block is not repeated.
                        frmViewer.Visible = IntConstants.GetFlag(136028) <> 0
                        frmViewer.SetViewerZoom(IntConstants.GetIntFactor(136032))
                        If Not (LCase(jnGlobals.gProductShortName) = StringResources.GetString(4261) Or LCase(jnGlobals.gProductShortName) = StringResources.GetString(428)) Then
                            frmMain.Close()
                            frmMain.Dispose()
                        End If
                        If frmViewer.intEnableAutoCloseViewerWindowsAtHowManyMinutes <> 0 Then
                            jnDebugMessageAdd(StringResources.GetString(550946))
                            frmViewer.tmrAutoClose.Start()
                        End If
                        If LCase(jnGlobals.gProductShortName) = StringResources.GetString(4261) Or LCase(jnGlobals.gProductShortName) = StringResources.GetString(428) Then
                            frmViewer.Show()
                        Else
                            If Trim(strAlertsSave) <> "" Then
                                WriteAlertsFile(strAlertsSave, StringResources.GetString(529215))
                            End If
                            frmViewer.ShowDialog()
                            strAlertsSave = ""
                        End If
                    End If
                    ' Writes pending alerts for interactive runs and for the two named products.
                    ' Both of those paths leave strAlertsSave set.
                    If Trim(strAlertsSave) <> "" Then
                        WriteAlertsFile(strAlertsSave, StringResources.GetString(529215))
                    End If
                Catch ex As Exception
                    ' A failure while showing the window is logged but does not change blnReturn,
                    ' so the run still counts as successful.
                    LogFileAddErrorMessage(StringResources.GetString(550975) & ex.Message)
                    jnDebugMessageAdd(StringResources.GetString(551076) & ex.Message)
                End Try
#End Region

                jnDebugMessageAdd(StringResources.GetString(551163))
                ' The jump skips JustClean, which keeps the shown viewer and its document alive
                ' after this function returns.
                GoTo AllDone
            End If

            'Report uses its saved data
            Try
                ' Saved-data path: no refresh or logon runs. Interactive runs show the viewer
                ' non-modally. Command-line runs always close the main form and always block in
                ' ShowDialog, and any error is swallowed.
                If Not jnGlobals.gbRunningCommandLine Then
                    frmViewer.Show()
                    frmViewer.SetViewerZoom(IntConstants.GetIntFactor(136080))
                    My.Forms.frmReportStatus.ShowReportStatus(IntConstants.GetFlag(136088) <> 0, strReportMessage)
                    If frmViewer.intEnableAutoCloseViewerWindowsAtHowManyMinutes <> 0 Then
                        jnDebugMessageAdd(StringResources.GetString(550946))
                        frmViewer.tmrAutoClose.Start()
                    End If
                Else
                    frmViewer.Visible = IntConstants.GetFlag(136092) <> 0
                    frmViewer.SetViewerZoom(IntConstants.GetIntFactor(136096))
                    frmMain.Close()
                    frmMain.Dispose()
                    If frmViewer.intEnableAutoCloseViewerWindowsAtHowManyMinutes <> 0 Then
                        jnDebugMessageAdd(StringResources.GetString(550946))
                        frmViewer.tmrAutoClose.Start()
                    End If
                    frmViewer.ShowDialog()
                End If
            Catch ex As Exception
            End Try
            GoTo AllDone
        End If

        'Report file not found
        If Not jnGlobals.gbRunningCommandLine Then
            ' This path goes straight to AllDone with the failure return value. The missing
            ' file is still reported through WriteReturnMessage.
            My.Forms.frmReportStatus.ShowReportStatus(IntConstants.GetFlag(136104) <> 0, pCrystalFileName & StringResources.GetString(3880))
        Else
            ' Without an interactive status form, the command-line run closes and disposes the
            ' main form before writing the return message.
            frmMain.Close()
            frmMain.Dispose()
        End If
        WriteReturnMessage(pCrystalFileName & StringResources.GetString(3880))
        ' Uses the same constant as JustClean, so a missing file and a stage failure record the
        ' same exit code at AllDone.
        blnReturn = IntConstants.GetFlag(136108) <> 0
        GoTo AllDone

JustClean:
        ' Every jump here becomes a failure, including the saved-data refusal, whatever blnReturn
        ' held before.
        blnReturn = IntConstants.GetFlag(136108) <> 0
        Try
            ' Hides, closes and disposes the viewer. Any exception, including the one raised when
            ' the form was never created, is ignored.
            frmViewer.Visible = IntConstants.GetFlag(136112) <> 0
            frmViewer.Close()
            frmViewer.Dispose()
        Catch ex As Exception
        End Try
        Try
            If CrReportDocument IsNot Nothing Then
                CrReportDocument.Close()
                CrReportDocument.Dispose()
            End If
        Catch ex As Exception
        End Try
        Application.DoEvents()
        ' String.Equals compares ordinally and case-sensitively, regardless of Option Compare
        ' Text. On a match, interactive runs see a fixed status text and no return message is
        ' written. Otherwise strReportMessage is shown and strjnLoginMessages becomes the return
        ' message.
        If String.Equals(strjnLoginMessages, StringResources.GetString(546134)) Then
            If Not jnGlobals.gbRunningCommandLine Then
                My.Forms.frmReportStatus.ShowReportStatus(IntConstants.GetFlag(136116) <> 0, StringResources.GetString(551244))
            End If
        Else
            If Not jnGlobals.gbRunningCommandLine Then
                My.Forms.frmReportStatus.ShowReportStatus(IntConstants.GetFlag(136120) <> 0, strReportMessage)
            End If
            WriteReturnMessage(strjnLoginMessages)
        End If

AllDone:
        ' Every exit passes through here. Available and total physical memory are logged, and a
        ' formatting failure is only logged.
        jnDebugMessageAdd(StringResources.GetString(551341))
        Try
            jnDebugMessageAdd(StringResources.GetString(546208) & Trim(FormatNumber(My.Computer.Info.AvailablePhysicalMemory, IntConstants.GetFlag(136124), CType(IntConstants.GetFlag(136128), TriState), CType(IntConstants.GetFlag(136132), TriState), CType(IntConstants.GetFlag(136136), TriState))))
            jnDebugMessageAdd(StringResources.GetString(546263) & Trim(FormatNumber(My.Computer.Info.TotalPhysicalMemory, IntConstants.GetFlag(136140), CType(IntConstants.GetFlag(136144), TriState), CType(IntConstants.GetFlag(136148), TriState), CType(IntConstants.GetFlag(136152), TriState))))
        Catch ex As Exception
            jnDebugMessageAdd(StringResources.GetString(546318) & ex.Message)
        End Try

#Region "Write statistics to SQL"
        If jnGlobals.gbGlobalMonitorFlag = IntConstants.GetFlag(136156) Or jnGlobals.gbGlobalMonitorFlag = IntConstants.GetFlag(136160) Then
            oRunningMonitor._ConnectionString = jnGlobals.gGlobalMonitoringConnectionString
            oRunningMonitor._DatabaseOwner = jnGlobals.gGlobalMonitoringSchema
            ' Reconnects because the insert above disconnected. Removal by strSessionID is
            ' attempted even if that insert failed, and the outcome is only logged.
            oRunningMonitor.ConnectToServer()
            If oRunningMonitor._IsConnected And oRunningMonitor._LastReturnCode = IntConstants.GetFlag(136164) Then
                oRunningMonitor.RemoveWhatsRunningMonitorRecordBySessionID(strSessionID)
                If oRunningMonitor._LastReturnCode = 0 Then
                    jnDebugMessageAdd(StringResources.GetString(468654))
                Else
                    jnDebugMessageAdd(StringResources.GetString(468784) & oRunningMonitor._LastErrorMessage)
                End If
                oRunningMonitor.DisconnectFromServer()
            Else
                jnDebugMessageAdd(StringResources.GetString(468784) & oRunningMonitor._LastErrorMessage)
            End If
        End If

        ' The exit code is derived from blnReturn alone. On the command line the closing time is
        ' taken now, which comes after a modal ShowDialog has returned. Interactive runs reuse
        ' strDateTimeEnd.
        If jnGlobals.gbGlobalMonitorFlag = IntConstants.GetFlag(136168) Or jnGlobals.gbGlobalMonitorFlag = IntConstants.GetFlag(136172) Then
            oViewerMaster.oViewerMaster.vmDateTimeEnd = strDateTimeEnd
            If jnGlobals.gbRunningCommandLine Then
                oViewerMaster.oViewerMaster.vmDateTimeViaCommandLineClosed = Date.Now.ToString(jnGlobals.gGlobalMonitoringDateTimeFormat)
            Else
                oViewerMaster.oViewerMaster.vmDateTimeViaCommandLineClosed = strDateTimeEnd
            End If
            ' The exit code comes only from blnReturn. Any path that should record failure has
            ' to go through JustClean or the missing-file path.
            If blnReturn Then
                oViewerMaster.oViewerMaster.vmReportExitReturnCode = IntConstants.GetFlag(136176)
            Else
                oViewerMaster.oViewerMaster.vmReportExitReturnCode = IntConstants.GetFlag(136180)
            End If
            oViewerMaster.oViewerMaster.vmReportMessage = strReportMessage
            oViewerMaster._ConnectionString = jnGlobals.gGlobalMonitoringConnectionString
            oViewerMaster._DatabaseOwner = jnGlobals.gGlobalMonitoringSchema
            oViewerMaster.ConnectToServer()
            If oViewerMaster._IsConnected And oViewerMaster._LastReturnCode = IntConstants.GetFlag(136184) Then
                ' The viewer-master row is inserted once, at the end, with the final message. A
                ' failed connect or insert is only logged and does not change the return value.
                oViewerMaster.InsertAReportRunnerStatisticsToSQLRecord(StringResources.GetString(275576))
                If oViewerMaster._LastReturnCode = 0 Then
                    jnDebugMessageAdd(StringResources.GetString(546776))
                Else
                    jnDebugMessageAdd(StringResources.GetString(546889) & oViewerMaster._LastErrorMessage)
                End If
                oViewerMaster.DisconnectFromServer()
            Else
                jnDebugMessageAdd(StringResources.GetString(546889) & oViewerMaster._LastErrorMessage)
            End If
        End If
#End Region

        oViewerMaster = Nothing
        ' This is the only exit, so the SQL statistics above are written on every path, and the
        ' result is the blnReturn value left by the path taken.
        Return blnReturn
    End Function

End Module
