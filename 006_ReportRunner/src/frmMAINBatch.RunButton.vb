#Region "Imports"

Imports System.IO
Imports System.Data.SqlClient
Imports System.Text
Imports System.Xml
Imports System.Xml.XPath
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports Report_Runner.ComponentRegistry
Imports Singletons

#End Region

Partial Public Class frmMAINBatch
    Inherits DevComponents.DotNetBar.Office2007RibbonForm

#Region "Run_Button"

#Region "Run_Button_Batch_Command_Other_Modules"

    ''' <summary>
    ''' strAllOrOne defaults to "ALL" for the button click. It is lowercased and compared with
    ''' resource strings to choose the status text and to skip rows, and it is handed to
    ''' AttendedRunSetup.Prepare. Every early Exit Sub happens before the progress form is shown and
    ''' before the system state is written, so a rejected click leaves the form and the stored state
    ''' as they were.
    ''' </summary>
    Private Sub ButtonItemRun_Click(ByVal sender As System.Object, ByVal e As System.EventArgs, Optional ByVal strAllOrOne As String = "ALL") Handles ButtonItemRun.Click

        ReportRunner.jnJNRRLogFileUpdate(ResourceStrings.GetString(465935))
        ' strMarker holds a time stamp taken now. Inside the burst loop it is compared with a
        ' fresh stamp after each group and then replaced, so two groups finishing within the same
        ' stamp trigger the extra AudioContext.Increment call.
        Dim strMarker As String = jnFunctions.jnGetDTStamp("")
        Dim strPendingFile As String
        Dim strTempFileName As String
        Dim intPause As Integer
        Dim strStatus As String
        Dim intRow As Integer
        Dim strAfterRunFile As String
        Dim strFinalMessage As String
        Dim bSkipToNextReport As Boolean
        Dim bCancelBatch As Boolean = False

        ' The stored system state is checked only when the product short name matches resource
        ' 2829. The third argument of CompareString chooses text (case-insensitive) comparison
        ' when True and binary comparison when False; here and throughout, that choice comes from
        ' a SettingsReader flag rather than being fixed. The state string is read through
        ' RunnerSettingReader, mapped by DriftwoodSlot.GetLocation and lowercased before the two
        ' comparisons below.
        If CompilerServices.Operators.CompareString(LCase(My.Application.gProductShortName), LCase(ResourceStrings.GetString(2829)), CBool(SettingsReader.GetFlag(113132))) = 0 Then
            Dim strSystemState As String = LCase(DriftwoodSlot.GetLocation(RunnerSettingReader.Read(ResourceStrings.GetString(47460), ResourceStrings.GetString(47473))))
            ' A state equal to resource 47448 shows the system-down message and stops. This is the
            ' same string the handler itself writes through SystemStateWriter once a run starts.
            If CompilerServices.Operators.CompareString(strSystemState, ResourceStrings.GetString(47448), CBool(SettingsReader.GetFlag(113136))) = 0 Then
                jnFunctions.jnMsgBoxOKInformation(My.Application.gSystemDownMessage)
                ReportRunner.jnJNRRLogFileUpdate(My.Application.gSystemDownMessage)
                ReportRunner.jnJNRRLogFileUpdate(My.Application.gSystemDownMessage)
                ReportRunner.jnJNRRLogFileUpdate(My.Application.gSystemDownMessage)
                Exit Sub
            End If
            ' A second state value (47508) shows its own message and stops. Any other state is
            ' logged and the run continues.
            If CompilerServices.Operators.CompareString(strSystemState, ResourceStrings.GetString(47508), CBool(SettingsReader.GetFlag(113140))) = 0 Then
                jnFunctions.jnMsgBoxOKInformation(ResourceStrings.GetString(465972))
                ReportRunner.jnJNRRLogFileUpdate(ResourceStrings.GetString(465972))
                Exit Sub
            End If
            ReportRunner.jnJNRRLogFileUpdate(ResourceStrings.GetString(466180))
        End If

        ' The license gate is read from SessionState.Current(). When runs are not allowed, the
        ' license error message is shown and nothing else happens.
        If Not SessionState.Current().gLicenseCanRunBatchesOrViewReports Then
            SingletonHolder10611.ShowMessage(InstanceHolder06410.Build(SessionState.Current().gLicenseErrorMessage, ResourceStrings.GetString(456816)))
            Exit Sub
        End If

        ' When strBatchFileName matches TempBatchFileCheck, the user is asked a Yes/No question.
        ' An answer equal to the flag value ends the handler; any other answer is logged and the
        ' run proceeds.
        If TempBatchFileCheck.IsMatch(strBatchFileName) Then
            If CInt(jnFunctions.jnMsgBoxYesorNoQuestion(ResourceStrings.GetString(466267))) = SettingsReader.GetFlag(113144) Then
                Exit Sub
            End If
            ReportRunner.jnJNRRLogFileUpdate(ResourceStrings.GetString(466507))
        End If

        Dim strEdition As String = SessionState.Current().gBatchLicenseEdition
        ' Three editions may only run a batch whose lowercased file name equals resource 457853,
        ' while the fourth edition checked below may run any of five listed names. Editions
        ' matching none of these four strings pass without a file-name check. The name comes from
        ' Path.GetFileName of gCurrentXMLFileName, so the folder part never affects the match.
        If CompilerServices.Operators.CompareString(strEdition, ResourceStrings.GetString(2253), CBool(SettingsReader.GetFlag(113148))) = 0 OrElse (CompilerServices.Operators.CompareString(strEdition, ResourceStrings.GetString(253282), CBool(SettingsReader.GetFlag(113152))) = 0 OrElse CompilerServices.Operators.CompareString(strEdition, ResourceStrings.GetString(50072), CBool(SettingsReader.GetFlag(113156))) = 0) Then
            If CompilerServices.Operators.CompareString(LCase(IO.Path.GetFileName(My.Application.gCurrentXMLFileName)), ResourceStrings.GetString(457853), CBool(SettingsReader.GetFlag(113160))) <> 0 Then
                jnFunctions.jnMsgBoxOKInformation(ResourceStrings.GetString(466697))
                Exit Sub
            End If
        ElseIf CompilerServices.Operators.CompareString(strEdition, ResourceStrings.GetString(253287), CBool(SettingsReader.GetFlag(113164))) = 0 Then
            ' Each of the five name comparisons is tested against its own flag value and joined
            ' with non-short-circuit Or, so all five are evaluated. The message and exit happen
            ' only when none of them holds.
            If Not (CompilerServices.Operators.CompareString(LCase(IO.Path.GetFileName(My.Application.gCurrentXMLFileName)), ResourceStrings.GetString(457853), CBool(SettingsReader.GetFlag(113168))) = SettingsReader.GetFlag(113172) Or CompilerServices.Operators.CompareString(LCase(IO.Path.GetFileName(My.Application.gCurrentXMLFileName)), ResourceStrings.GetString(459350), CBool(SettingsReader.GetFlag(113176))) = SettingsReader.GetFlag(113180) Or CompilerServices.Operators.CompareString(LCase(IO.Path.GetFileName(My.Application.gCurrentXMLFileName)), ResourceStrings.GetString(459371), CBool(SettingsReader.GetFlag(113184))) = SettingsReader.GetFlag(113188) Or CompilerServices.Operators.CompareString(LCase(IO.Path.GetFileName(My.Application.gCurrentXMLFileName)), ResourceStrings.GetString(459392), CBool(SettingsReader.GetFlag(113192))) = SettingsReader.GetFlag(113196) Or CompilerServices.Operators.CompareString(LCase(IO.Path.GetFileName(My.Application.gCurrentXMLFileName)), ResourceStrings.GetString(459413), CBool(SettingsReader.GetFlag(113200))) = SettingsReader.GetFlag(113204)) Then
                jnFunctions.jnMsgBoxOKInformation(ResourceStrings.GetString(466943))
                Exit Sub
            End If
        End If

        ' Because of OrElse, the confirmation question is asked only when bConfirmRunButton is
        ' True; when it is False the run body executes without prompting. With confirmation on,
        ' the run proceeds only for an answer other than the flag value; otherwise the handler
        ' drops to its end and does nothing.
        If Not bConfirmRunButton OrElse CInt(jnFunctions.jnMsgBoxYesorNoQuestion(ResourceStrings.GetString(467323))) <> SettingsReader.GetFlag(113208) Then

            strPendingFile = PendingBatchFile.GetPending()
            Dim intAnswer As Integer
            ' A non-empty pending batch file path triggers a Yes/No/Cancel prompt built around the
            ' path. The answer is matched against three flag values. The first answer, and any
            ' unlisted one, shows message 468208 and stops. The second continues only if the file
            ' still exists on disk. The third continues without checking.
            If CompilerServices.Operators.CompareString(strPendingFile, "", CBool(SettingsReader.GetFlag(113212))) <> 0 Then
                intAnswer = CInt(jnFunctions.jnMsgBoxYesOrNoOrCancelWarningExclamation(ResourceStrings.GetString(467404) & strPendingFile & ResourceStrings.GetString(467538)))
                Select Case intAnswer
                    Case SettingsReader.GetFlag(113216)
                        jnFunctions.jnMsgBoxOKInformation(ResourceStrings.GetString(468208))
                        Exit Sub
                    Case SettingsReader.GetFlag(113220)
                        If Not IO.File.Exists(strPendingFile) Then
                            jnFunctions.jnMsgBoxOKWarningExclamation(ResourceStrings.GetString(467936))
                            Exit Sub
                        End If
                    Case SettingsReader.GetFlag(113224)
                    Case Else
                        jnFunctions.jnMsgBoxOKInformation(ResourceStrings.GetString(468208))
                        Exit Sub
                End Select
            End If

            ' The progress form is configured, shown and given a DoEvents pass so it paints before
            ' the long synchronous run starts on the UI thread. The instance is closed and
            ' disposed at the end. Because My.Forms creates a new default instance once the old
            ' one is disposed, the next run gets a fresh form.
            My.Forms.frmProgress.bShowCancelButton = CBool(SettingsReader.GetFlag(113228))
            My.Forms.frmProgress.LabelXProgress.Text = ResourceStrings.GetString(468237)
            My.Forms.frmProgress.Show()
            My.Forms.frmProgress.Enabled = CBool(SettingsReader.GetFlag(113232))
            My.Application.DoEvents()
            ReportRunner.jnJNRRLogFileUpdate(ResourceStrings.GetString(468300))
            ' Writes the same resource string that the opening system-state check treats as the
            ' down state. At the end of the run a different string (47455) is written back.
            SystemStateWriter.Write(ResourceStrings.GetString(47448))
            ReportRunner.jnJNRRLogFileUpdate(ResourceStrings.GetString(468319))
            ' The ribbon and grid Enabled properties are set from flags here and set again from
            ' other flags after the run, so both settings bracket the loop.
            Me.RibbonControl1.Enabled = CBool(SettingsReader.GetFlag(113236))
            Me.jnDataGridViewXBatchJobList.Enabled = CBool(SettingsReader.GetFlag(113240))
            ReportRunner.jnJNRRLogFileUpdate(ResourceStrings.GetString(468354))
            ' Whether the run is a parameter burst is decided once, from a single flag-selected
            ' row, and stored in ReportRunner.bIsAParameterBurst. Every later branch on parameter
            ' bursting reads this field rather than checking each row again.
            ReportRunner.bIsAParameterBurst = ParameterBurstCheck.Check(XMLCurrentDataTable, DataRowLookup.GetRow(XMLCurrentDataTable.Rows, SettingsReader.GetFlag(113244)))
            ReportRunner.jnJNRRLogFileUpdate(ResourceStrings.GetString(468407))
            ' One temp file name serves the whole run: the unique temp folder, a resource prefix,
            ' a time stamp and a resource suffix. The same name is passed to every jnRunJobReport
            ' call in this run, whether grouped or not.
            strTempFileName = My.Application.gTempFolderUnique & ResourceStrings.GetString(468478) & jnFunctions.jnGetDTStamp("") & ResourceStrings.GetString(9777)
            ReportRunner.jnJNRRLogFileUpdate(ResourceStrings.GetString(468519))
            ' The order here matters. AttendedRunSetup.Prepare gets the run mode, bBatchEditActive
            ' is set from a flag, and ReportRunner is initialised for a new batch before any of
            ' its fields are read for monitoring or report runs.
            AttendedRunSetup.Prepare(Me, strAllOrOne)
            ReportRunner.jnJNRRLogFileUpdate(ResourceStrings.GetString(468560))
            bBatchEditActive = CBool(SettingsReader.GetFlag(113248))
            ReportRunner.jn_Do_New_Batch_RUN__Initialize()
            ' Convert.ToString turns a DBNull cell into an empty string. A missing portal user
            ' name therefore ends up as "", and the monitor record falls back to the current user
            ' ID.
            ReportRunner.strWebPortalUserName = Convert.ToString(DataRowLookup.GetRow(XMLCurrentDataTable.Rows, SettingsReader.GetFlag(113252))(ResourceStrings.GetString(468619)))

            ' Start-of-run monitoring happens only when gbGlobalMonitorFlag equals one of two flag
            ' values. Similar pairs of tests guard the end-of-run removal and the batch-master
            ' insert.
            If My.Application.gbGlobalMonitorFlag = SettingsReader.GetFlag(113256) Or My.Application.gbGlobalMonitorFlag = SettingsReader.GetFlag(113260) Then
                ReportRunner.jnRRWhatRunningMonitorS.oWhatsRunningMonitor.wrmSessionID = ReportRunner.strWRMSessionID
                ' The Last* fields are cleared so the record inserted for this session carries no
                ' rule, command, file or mail names left in the shared monitor object.
                ReportRunner.jnRRWhatRunningMonitorS.oWhatsRunningMonitor.wrmLastSQLRuleNameRun = ""
                ReportRunner.jnRRWhatRunningMonitorS.oWhatsRunningMonitor.wrmLastSQLCommandRun = ""
                ReportRunner.jnRRWhatRunningMonitorS.oWhatsRunningMonitor.wrmLastFileRuleNameRun = ""
                ReportRunner.jnRRWhatRunningMonitorS.oWhatsRunningMonitor.wrmLastFileNameRun = ""
                ReportRunner.jnRRWhatRunningMonitorS.oWhatsRunningMonitor.wrmLastMailRuleNameRun = ""
                ReportRunner.jnRRWhatRunningMonitorS.oWhatsRunningMonitor.wrmLastMailSubjectRun = ""
                ReportRunner.jnRRWhatRunningMonitorS.oWhatsRunningMonitor.wrmBatchFileName = My.Application.gCurrentXMLFileName
                ' The portal user name is used only when, after trimming, it is neither resource
                ' 573 nor empty. Both comparisons use the same flag for text versus binary
                ' comparison.
                If CompilerServices.Operators.CompareString(Trim(ReportRunner.strWebPortalUserName), ResourceStrings.GetString(573), CBool(SettingsReader.GetFlag(113264))) <> 0 AndAlso CompilerServices.Operators.CompareString(Trim(ReportRunner.strWebPortalUserName), "", CBool(SettingsReader.GetFlag(113264))) <> 0 Then
                    ReportRunner.jnRRWhatRunningMonitorS.oWhatsRunningMonitor.wrmUserID = ReportRunner.strWebPortalUserName
                Else
                    ReportRunner.jnRRWhatRunningMonitorS.oWhatsRunningMonitor.wrmUserID = ReportRunner.jnRRWhatRunningMonitorS.jnCurrentUserID
                End If
                ' The whole product log file is read into the monitor record at start, so the file
                ' named by strProductLogFileName must exist and be readable at this point.
                ReportRunner.jnRRWhatRunningMonitorS.oWhatsRunningMonitor.wrmLogFileData = IO.File.ReadAllText(ReportRunner.strProductLogFileName)
                ReportRunner.jnRRWhatRunningMonitorS.oWhatsRunningMonitor.wrmDateTimeStart = DateTime.Now.ToString(My.Application.gGlobalMonitoringDateTimeFormat)
                ReportRunner.jnRRWhatRunningMonitorS.oWhatsRunningMonitor.wrmReportFileName = ""
                ReportRunner.jnRRWhatRunningMonitorS.oWhatsRunningMonitor.wrmDateTimeLastUpdated = DateTime.Now.ToString(My.Application.gGlobalMonitoringDateTimeFormat)
                ReportRunner.jnRRWhatRunningMonitorS._ConnectionString = My.Application.gGlobalMonitoringConnectionString
                ReportRunner.jnRRWhatRunningMonitorS._DatabaseOwner = My.Application.gGlobalMonitoringSchema
                ' The handler connects, then inserts only when _IsConnected is True and
                ' _LastReturnCode equals the flag value; And evaluates both sides. After the
                ' insert, _LastReturnCode is checked again with 0 meaning success. Disconnect is
                ' called only on the path where the connect check passed; a failed connect logs
                ' _LastErrorMessage instead.
                ReportRunner.jnRRWhatRunningMonitorS.ConnectToServer()
                If ReportRunner.jnRRWhatRunningMonitorS._IsConnected And ReportRunner.jnRRWhatRunningMonitorS._LastReturnCode = SettingsReader.GetFlag(113268) Then
                    ReportRunner.jnRRWhatRunningMonitorS.InsertAReportRunnerStatisticsToSQLRecord(ResourceStrings.GetString(276163))
                    If ReportRunner.jnRRWhatRunningMonitorS._LastReturnCode = 0 Then
                        ReportRunner.jnJNRRLogFileUpdate(ResourceStrings.GetString(468654))
                    Else
                        ReportRunner.jnJNRRLogFileUpdate(ResourceStrings.GetString(468784) & ReportRunner.jnRRWhatRunningMonitorS._LastErrorMessage)
                    End If
                    ReportRunner.jnRRWhatRunningMonitorS.DisconnectFromServer()
                Else
                    ReportRunner.jnJNRRLogFileUpdate(ResourceStrings.GetString(468784) & ReportRunner.jnRRWhatRunningMonitorS._LastErrorMessage)
                End If
            End If

            ' intPause is the throttle read from the INI helper. It is applied between rows and
            ' between burst groups, but only once the loop index exceeds a flag value, so the
            ' lowest indexes run without the pause.
            intPause = jnINICheckForThrottleBatchJobsSeconds()
            strStatus = ""
            intRow = SettingsReader.GetFlag(113272)
            ' The For bound is evaluated once. Rows added to or removed from the table during the
            ' loop do not change how many iterations run.
            Dim intLastRow As Integer = XMLCurrentDataTable.Rows.Count - SettingsReader.GetFlag(113276)

            Dim bUseBurstFile As Boolean
            Dim strBurstFile As String
            Dim intLast As Integer
            Dim dtBurst As System.Data.DataTable
            Dim dvBurst As System.Data.DataView
            Dim strBurstMode As String
            Dim strFilter As String
            Dim dtStart As DateTime
            Dim dtEnd As DateTime
            Dim tsElapsed As TimeSpan
            Dim intIndex As Integer
            Dim strGroupValue As String
            Dim intLastGroup As Integer
            Dim intGroup As Integer
            Dim strBurstValue As String
            Dim strSelection As String
            Dim strValueType As String
            Dim strSecondPart As String

            ' In the row loop, start, bound and step are fixed when the loop begins. When the loop
            ' ends normally, VB leaves intRow one Step past intLastRow, and the post-loop mail,
            ' PDF and XLS steps subtract a flag value from intRow to reach a row. A cancellation
            ' leaves through Exit For, and those steps are then skipped.
            For intRow = SettingsReader.GetFlag(113280) To intLastRow Step SettingsReader.GetFlag(113724)
                If intPause > SettingsReader.GetFlag(113284) AndAlso intRow > SettingsReader.GetFlag(113288) Then
                    ReportRunner.jnJNRRLogFileUpdate(ResourceStrings.GetString(468942) & CStr(intPause) & ResourceStrings.GetString(468995))
                    BatchStatusBar.SetStatus(Me, ResourceStrings.GetString(468942) & CStr(intPause) & ResourceStrings.GetString(468995))
                    AudioContext.Increment(intPause)
                End If
                ' The bar advances once per row here. A burst run, however, resets Maximum and
                ' Value for its own groups, and a successful burst pre-run sets Value to Maximum,
                ' so after bursting starts the bar reflects the current report rather than the
                ' whole batch.
                Me.jnProgressBarX1.Value = Me.jnProgressBarX1.Value + SettingsReader.GetFlag(113292)
                ' In the mode selected by comparing strAllOrOne with resource 226583, the status
                ' label shows the row position out of the row count, and the monitoring progress
                ' is a scaled ratio. The / operator is floating division and CInt rounds half to
                ' even, so the stored value is a whole number. In the other mode the label gets
                ' fixed text and the progress value is a flag value.
                If CompilerServices.Operators.CompareString(LCase(strAllOrOne), ResourceStrings.GetString(226583), CBool(SettingsReader.GetFlag(113296))) = 0 Then
                    Dim lblStatus As DevComponents.DotNetBar.LabelItem = Me.lblBarStatus
                    Dim strParts As String() = New String(SettingsReader.GetFlag(113300) - 1) {}
                    strParts(SettingsReader.GetFlag(113304)) = ResourceStrings.GetString(469048)
                    strParts(SettingsReader.GetFlag(113308)) = CStr((intRow + SettingsReader.GetFlag(113312)))
                    strParts(SettingsReader.GetFlag(113316)) = ResourceStrings.GetString(112649)
                    strParts(SettingsReader.GetFlag(113320)) = CStr(XMLCurrentDataTable.Rows.Count)
                    strParts(SettingsReader.GetFlag(113324)) = ResourceStrings.GetString(141204)
                    lblStatus.Text = PartsJoiner.Join(strParts)
                    ReportRunner.intGMProgressValue = CInt(((intRow + SettingsReader.GetFlag(113328)) / XMLCurrentDataTable.Rows.Count * SettingsReader.GetIntFactor(113332)))
                    ReportRunner.strGMProgressText = ""
                Else
                    Me.lblBarStatus.Text = ResourceStrings.GetString(469079)
                    ReportRunner.intGMProgressValue = SettingsReader.GetFlag(113340)
                    ReportRunner.strGMProgressText = ""
                End If
                ' Each row is logged between two separator lines together with the status text
                ' just built, followed by the lowercased field at key 247565. The notification
                ' check and the filter lookup also use that field.
                ReportRunner.jnJNRRLogFileUpdate(ResourceStrings.GetString(149114))
                ReportRunner.jnJNRRLogFileUpdate(ResourceStrings.GetString(469190))
                ReportRunner.jnJNRRLogFileUpdate(Me.lblBarStatus.Text)
                ReportRunner.jnJNRRLogFileUpdate(ResourceStrings.GetString(469190))
                ReportRunner.jnJNRRLogFileUpdate(ResourceStrings.GetString(469245) & LCase(Convert.ToString(DataRowLookup.GetRow(XMLCurrentDataTable.Rows, intRow)(ResourceStrings.GetString(247565)))))
                Me.lblBarStatus.Image = RunningStatusImage.GetImage()

                ' There are three skip rules. First, a row whose lowercased status field (key
                ' 455967) equals the down-state string is logged and not run. Second, the status
                ' is compared with 229677 and the run mode with 465882, each against a flag,
                ' combined with non-short-circuit And. Third, in a parameter burst, a row whose
                ' field 456467 matches 296225 gets a fixed status. Only rows passing all three
                ' reach the run branch.
                If CompilerServices.Operators.CompareString(LCase(Convert.ToString(DataRowLookup.GetRow(XMLCurrentDataTable.Rows, intRow)(ResourceStrings.GetString(455967)))), ResourceStrings.GetString(47448), CBool(SettingsReader.GetFlag(113344))) = 0 Then
                    ReportRunner.jnJNRRLogFileUpdate(ResourceStrings.GetString(469260))
                ElseIf CompilerServices.Operators.CompareString(LCase(Convert.ToString(DataRowLookup.GetRow(XMLCurrentDataTable.Rows, intRow)(ResourceStrings.GetString(455967)))), ResourceStrings.GetString(229677), CBool(SettingsReader.GetFlag(113348))) <> SettingsReader.GetFlag(113352) And CompilerServices.Operators.CompareString(LCase(strAllOrOne), ResourceStrings.GetString(465882), CBool(SettingsReader.GetFlag(113356))) = SettingsReader.GetFlag(113360) Then
                    ReportRunner.jnJNRRLogFileUpdate(ResourceStrings.GetString(469341))
                ElseIf CompilerServices.Operators.CompareString(Convert.ToString(DataRowLookup.GetRow(XMLCurrentDataTable.Rows, intRow)(ResourceStrings.GetString(456467))), ResourceStrings.GetString(296225), CBool(SettingsReader.GetFlag(113364))) = SettingsReader.GetFlag(113368) And ReportRunner.bIsAParameterBurst Then
                    RowFieldSetter.SetValue(DataRowLookup.GetRow(XMLCurrentDataTable.Rows, intRow), ResourceStrings.GetString(455967), ResourceStrings.GetString(469444))
                    ReportRunner.jnJNRRLogFileUpdate(ResourceStrings.GetString(469497))
                Else
                    ' bSkipToNextReport is reset for each row. A missing burst file, the skip
                    ' mode, a failed pre-run, an empty group list or a failed group run sets it,
                    ' so the rest of this row's run work is bypassed without leaving the row loop.
                    bSkipToNextReport = False

                    ' For a notification report, the whole current table is saved as XML to a
                    ' time-stamped temp file, and the loaded batch file name is kept for display.
                    ' A write failure is only logged, and the run continues.
                    If ReportRunner.jnCheckForNotificationReportInBatch(Convert.ToString(DataRowLookup.GetRow(XMLCurrentDataTable.Rows, intRow)(ResourceStrings.GetString(247565)))) Then
                        ReportRunner.bIsANotificationReport = CBool(SettingsReader.GetFlag(113372))
                        ReportRunner.bIsANotificationReport = CBool(SettingsReader.GetFlag(113376))
                        ReportRunner.strNotificationReportXMLFileSaveAs = My.Application.gTempFolderUnique & ResourceStrings.GetString(469773) & jnFunctions.jnGetDTStamp("") & ResourceStrings.GetString(110892)
                        ReportRunner.strNotificationReportXMLFileDisplayAs = My.Application.gCurrentXMLFileName
                        Try
                            ' The Using block closes the XmlTextWriter even when WriteXml throws,
                            ' so the file handle is released before the Catch logs the error.
                            Using xmlWriter As System.Xml.XmlTextWriter = New System.Xml.XmlTextWriter(ReportRunner.strNotificationReportXMLFileSaveAs, System.Text.Encoding.Default)
                                xmlWriter.Formatting = CType(SettingsReader.GetFlag(113380), System.Xml.Formatting)
                                xmlWriter.Namespaces = CBool(SettingsReader.GetFlag(113384))
                                XMLCurrentDataTable.WriteXml(xmlWriter)
                            End Using
                        Catch ex As Exception
                            ReportRunner.jnJNRRLogFileUpdate(ResourceStrings.GetString(469802) & ReportRunner.strNotificationReportXMLFileSaveAs & ResourceStrings.GetString(9867) & ex.Message)
                        End Try
                        ' bIsABurstNotificationReport is set here and never cleared in this
                        ' handler. It is set when the run is a parameter burst or when a
                        ' flag-selected row names a bursting file, and it later decides how the
                        ' grid is trimmed after a parameter burst.
                        If ReportRunner.bIsAParameterBurst Or Len(Trim(Convert.ToString(DataRowLookup.GetRow(XMLCurrentDataTable.Rows, SettingsReader.GetFlag(113388))(ResourceStrings.GetString(456209))))) > SettingsReader.GetFlag(113392) Then
                            ReportRunner.bIsABurstNotificationReport = CBool(SettingsReader.GetFlag(113396))
                        End If
                    Else
                        ' For a non-notification row, bIsANotificationReport is set from a flag,
                        ' so the value left by a previous row is replaced before jnRunJobReport
                        ' reads it.
                        ReportRunner.bIsANotificationReport = CBool(SettingsReader.GetFlag(113400))
                    End If

                    ' For a parameter-burst row past a flag index that is not a notification
                    ' report, the status shows the burst value and ReportRunner.vBurstValue is
                    ' set. The value is the field of strParameterBurstValues at index intRow,
                    ' split on resource 15098, trimmed of spaces and then of single and double
                    ' quotes, so 'X' or "X" becomes X. All other rows get the running text 333131.
                    If ReportRunner.bIsAParameterBurst And intRow > SettingsReader.GetFlag(113404) Then
                        If Not ReportRunner.bIsANotificationReport Then
                            RowFieldSetter.SetValue(DataRowLookup.GetRow(XMLCurrentDataTable.Rows, intRow), ResourceStrings.GetString(455967), ResourceStrings.GetString(469859) & System.Convert.ToString(jnFunctions.jnParseField(ReportRunner.strParameterBurstValues, intRow, ResourceStrings.GetString(15098))).Trim().Trim("'"c, """"c) & ResourceStrings.GetString(26850))
                            ReportRunner.vBurstValue = System.Convert.ToString(jnFunctions.jnParseField(ReportRunner.strParameterBurstValues, intRow, ResourceStrings.GetString(15098))).Trim().Trim("'"c, """"c)
                        Else
                            RowFieldSetter.SetValue(DataRowLookup.GetRow(XMLCurrentDataTable.Rows, intRow), ResourceStrings.GetString(455967), ResourceStrings.GetString(333131))
                        End If
                    Else
                        RowFieldSetter.SetValue(DataRowLookup.GetRow(XMLCurrentDataTable.Rows, intRow), ResourceStrings.GetString(455967), ResourceStrings.GetString(333131))
                    End If

                    ' The row's start time goes into key 469884 as the short date, a resource
                    ' separator and the short time, each in the current culture's format.
                    RowFieldSetter.SetValue(DataRowLookup.GetRow(XMLCurrentDataTable.Rows, intRow), ResourceStrings.GetString(469884), DateTime.Now.ToShortDateString() & ResourceStrings.GetString(8566) & DateTime.Now.ToShortTimeString())
                    ' The record GUID is read from the row at the grid's current index, not from
                    ' intRow, and that record is selected with jnSelectJobRecord. Grid row intRow
                    ' is then marked selected and the form repainted. These steps depend on the
                    ' MoveNext call at the end of each iteration advancing the grid in step with
                    ' intRow.
                    strCurrentRecordGUID = Convert.ToString(DataRowLookup.GetRow(XMLCurrentDataTable.Rows, GridRowAndFilterReader.GetIndex(Me.jnDataGridViewXBatchJobList))(ResourceStrings.GetString(111163)))
                    Me.jnSelectJobRecord(strCurrentRecordGUID, False)
                    GridRowsReader.GetItems(BatchJobGridAccess.GetControl(Me))(intRow).Selected = CBool(SettingsReader.GetFlag(113408))
                    Me.Refresh()
                    bUseBurstFile = CBool(SettingsReader.GetFlag(113412))
                    strBurstFile = ""

                    ' A non-blank bursting-file name in column 456209 of the grid's current row
                    ' resolves to a file under gAppDataBurstingFolder. If the file exists, the row
                    ' runs in burst mode. If it does not, the status names the missing path, the
                    ' timestamp column 461392 is cleared, a beep sounds and the row is skipped.
                    If Len(Trim(Convert.ToString(DataRowLookup.GetRow(XMLCurrentDataTable.Rows, GridRowAndFilterReader.GetIndex(Me.jnDataGridViewXBatchJobList))(ResourceStrings.GetString(456209))))) > SettingsReader.GetFlag(113416) Then
                        strBurstFile = My.Application.gAppDataBurstingFolder & ResourceStrings.GetString(6679) & Trim(Convert.ToString(DataRowLookup.GetRow(XMLCurrentDataTable.Rows, GridRowAndFilterReader.GetIndex(Me.jnDataGridViewXBatchJobList))(ResourceStrings.GetString(456209))))
                        If IO.File.Exists(strBurstFile) Then
                            ReportRunner.jnJNRRLogFileUpdate(ResourceStrings.GetString(469917) & strBurstFile)
                            bUseBurstFile = CBool(SettingsReader.GetFlag(113420))
                            ReportRunner.jnJNRRLogFileUpdate(ResourceStrings.GetString(469970))
                            ReportRunner.jnJNRRLogFileUpdate(ResourceStrings.GetString(470162))
                            BatchStatusBar.SetStatus(Me, ResourceStrings.GetString(470193))
                        Else
                            RowFieldSetter.SetValue(DataRowLookup.GetRow(XMLCurrentDataTable.Rows, intRow), ResourceStrings.GetString(455967), ResourceStrings.GetString(470226) & strBurstFile & ResourceStrings.GetString(470283))
                            RowFieldSetter.SetValue(DataRowLookup.GetRow(XMLCurrentDataTable.Rows, GridRowAndFilterReader.GetIndex(Me.jnDataGridViewXBatchJobList)), ResourceStrings.GetString(461392), "")
                            Beep()
                            bSkipToNextReport = True
                        End If
                    End If

                    ' The empty first branch means a skipped row does no run work. It drops
                    ' through to the cancel, progress and mail steps below.
                    If bSkipToNextReport Then
                    ElseIf bUseBurstFile Then
                        ReportRunner.bNumberMailFiles = CBool(SettingsReader.GetFlag(113424))
                        ' The bursting file is loaded through XmlTableFileReader and wrapped in a
                        ' DataView. The burst mode comes from column 406117 of the view row at a
                        ' flag index, trimmed and lowercased.
                        dtBurst = New DataTable()
                        dtBurst = XmlTableFileReader.Load(strBurstFile)
                        dvBurst = New DataView(dtBurst)
                        strBurstMode = LCase(Trim(Convert.ToString(dvBurst(SettingsReader.GetFlag(113428))(ResourceStrings.GetString(406117)))))
                        ' A burst mode equal to resource 215028 skips the row with a warning:
                        ' status 470415, the timestamp set, and BatchWarningMarker.MarkSkipWarning
                        ' called.
                        If CompilerServices.Operators.CompareString(strBurstMode, ResourceStrings.GetString(215028), CBool(SettingsReader.GetFlag(113432))) = 0 Then
                            ReportRunner.jnJNRRLogFileUpdate(ResourceStrings.GetString(470386))
                            RowFieldSetter.SetValue(DataRowLookup.GetRow(XMLCurrentDataTable.Rows, intRow), ResourceStrings.GetString(455967), ResourceStrings.GetString(470415))
                            RowFieldSetter.SetValue(DataRowLookup.GetRow(XMLCurrentDataTable.Rows, GridRowAndFilterReader.GetIndex(Me.jnDataGridViewXBatchJobList)), ResourceStrings.GetString(461392), DateTime.Now.ToShortDateString() & ResourceStrings.GetString(8566) & DateTime.Now.ToShortTimeString())
                            BatchWarningMarker.MarkSkipWarning()
                            bSkipToNextReport = True
                        Else
                            ReportRunner.jnJNRRLogFileUpdate(ResourceStrings.GetString(470547))
                            BatchStatusBar.SetStatus(Me, ResourceStrings.GetString(470608))
                            ' Any other mode first runs the report once with an empty selection
                            ' string. jnRRBatchBurstingGroupValuesArrayList, read right after this
                            ' call, is ReportRunner state that this handler never fills. A failed
                            ' run writes strStatus into the row, clears the timestamp, beeps and
                            ' skips the groups.
                            If ReportRunner.jnRunJobReport(strBatchFileName, DataRowLookup.GetRow(XMLCurrentDataTable.Rows, intRow), strStatus, ResourceStrings.GetString(470689), CBool(SettingsReader.GetFlag(113436)), "", ReportRunner.bIsANotificationReport, strTempFileName, ReportRunner.bReadLastRecordForVariables) Then
                                ReportRunner.jnJNRRLogFileUpdate(ResourceStrings.GetString(470714))
                                Me.jnProgressBarX1.Value = Me.jnProgressBarX1.Maximum
                                Me.jnProgressBarX1.Refresh()
                            Else
                                RowFieldSetter.SetValue(DataRowLookup.GetRow(XMLCurrentDataTable.Rows, intRow), ResourceStrings.GetString(455967), strStatus)
                                RowFieldSetter.SetValue(DataRowLookup.GetRow(XMLCurrentDataTable.Rows, GridRowAndFilterReader.GetIndex(Me.jnDataGridViewXBatchJobList)), ResourceStrings.GetString(461392), "")
                                Beep()
                                bSkipToNextReport = True
                            End If
                        End If

                        If Not bSkipToNextReport Then
                            ' In mode 226583, the same string the run mode is compared with, every
                            ' group value is kept. In any other mode, group values missing from
                            ' the bursting file are removed.
                            If CompilerServices.Operators.CompareString(strBurstMode, ResourceStrings.GetString(226583), CBool(SettingsReader.GetFlag(113440))) = 0 Then
                                ReportRunner.jnJNRRLogFileUpdate(ResourceStrings.GetString(470793))
                            Else
                                ReportRunner.jnJNRRLogFileUpdate(ResourceStrings.GetString(470820))
                                Dim bRemoved As Boolean
                                ' Entries are removed when their field (index from a flag, split
                                ' on 292861) is not found in column 425420 of the bursting file.
                                ' After each RemoveAt the For exits and the Do starts over,
                                ' because removal shifts later indexes down and the For bound was
                                ' fixed before it. Example: with list A, B, C and only A and C in
                                ' the file, pass one removes B and restarts; pass two removes
                                ' nothing, and the list ends as A, C.
                                Do
                                    bRemoved = False
                                    intLast = ReportRunner.jnRRBatchBurstingGroupValuesArrayList.Count - SettingsReader.GetFlag(113444)
                                    For intIndex = SettingsReader.GetFlag(113448) To intLast Step SettingsReader.GetFlag(113456)
                                        strGroupValue = Trim(jnFunctions.jnParseField(Convert.ToString(ReportRunner.jnRRBatchBurstingGroupValuesArrayList(intIndex)), SettingsReader.GetFlag(113452), ResourceStrings.GetString(292861)))
                                        If Not DataViewColumnSearch.Contains(dvBurst, ResourceStrings.GetString(425420), strGroupValue) Then
                                            ReportRunner.jnRRBatchBurstingGroupValuesArrayList.RemoveAt(intIndex)
                                            bRemoved = True
                                            Exit For
                                        End If
                                    Next
                                Loop While bRemoved
                            End If

                            ' If no group values remain there is nothing to burst. The row gets
                            ' warning status 470857 with a timestamp and the skip warning marker,
                            ' as in the skip mode above.
                            If ReportRunner.jnRRBatchBurstingGroupValuesArrayList.Count = 0 Then
                                RowFieldSetter.SetValue(DataRowLookup.GetRow(XMLCurrentDataTable.Rows, intRow), ResourceStrings.GetString(455967), ResourceStrings.GetString(470857))
                                RowFieldSetter.SetValue(DataRowLookup.GetRow(XMLCurrentDataTable.Rows, GridRowAndFilterReader.GetIndex(Me.jnDataGridViewXBatchJobList)), ResourceStrings.GetString(461392), DateTime.Now.ToShortDateString() & ResourceStrings.GetString(8566) & DateTime.Now.ToShortTimeString())
                                BatchWarningMarker.MarkSkipWarning()
                                bSkipToNextReport = True
                            Else
                                ' intLastGroup first holds the count for the log line and is then
                                ' reused as the loop's last index.
                                intLastGroup = ReportRunner.jnRRBatchBurstingGroupValuesArrayList.Count
                                ReportRunner.jnJNRRLogFileUpdate(ResourceStrings.GetString(471039) & CStr(intLastGroup))
                                strFilter = ""
                                ' When the row has no selection text in column 456249,
                                ' SelectionFormulaReader reads a filter for the report named in
                                ' column 247565. Otherwise strFilter stays empty and the row's
                                ' selection is used for every group.
                                If CompilerServices.Operators.CompareString(Trim(Convert.ToString(DataRowLookup.GetRow(XMLCurrentDataTable.Rows, intRow)(ResourceStrings.GetString(456249)))), "", CBool(SettingsReader.GetFlag(113460))) = 0 Then
                                    ReportRunner.jnJNRRLogFileUpdate(ResourceStrings.GetString(471096))
                                    strFilter = SelectionFormulaReader.ReadFilter(Trim(Convert.ToString(DataRowLookup.GetRow(XMLCurrentDataTable.Rows, intRow)(ResourceStrings.GetString(247565)))))
                                    ReportRunner.jnJNRRLogFileUpdate(ResourceStrings.GetString(471179))
                                Else
                                    ReportRunner.jnJNRRLogFileUpdate(ResourceStrings.GetString(471280))
                                End If
                                ' The progress bar is resized to this report's group count plus a
                                ' flag value and reset. dtStart marks the start for the
                                ' average-time log after the loop.
                                Me.jnProgressBarX1.Maximum = ReportRunner.jnRRBatchBurstingGroupValuesArrayList.Count + SettingsReader.GetFlag(113464)
                                Me.jnProgressBarX1.Value = SettingsReader.GetFlag(113468)
                                dtStart = DateTime.Now
                                intLastGroup = ReportRunner.jnRRBatchBurstingGroupValuesArrayList.Count - SettingsReader.GetFlag(113472)

                                ' The group loop is throttled like the row loop. For each group it
                                ' builds strBurstValue from the entry, combines it with the row
                                ' selection or filter into strSelection, runs the report and
                                ' checks for cancellation.
                                For intGroup = SettingsReader.GetFlag(113476) To intLastGroup Step SettingsReader.GetFlag(113668)
                                    If intPause > SettingsReader.GetFlag(113480) AndAlso intGroup > SettingsReader.GetFlag(113484) Then
                                        ReportRunner.jnJNRRLogFileUpdate(ResourceStrings.GetString(468942) & CStr(intPause) & ResourceStrings.GetString(468995))
                                        BatchStatusBar.SetStatus(Me, ResourceStrings.GetString(468942) & CStr(intPause) & ResourceStrings.GetString(468995))
                                        AudioContext.Increment(intPause)
                                    End If
                                    Me.jnProgressBarX1.Value = Me.jnProgressBarX1.Value + SettingsReader.GetFlag(113488)
                                    ' strBurstValue starts from the whole trimmed group entry,
                                    ' with resource 471452 removed and 15095 replaced by 471475.
                                    ' The value type, taken from vBurstValueType lowercased and
                                    ' cut to a prefix whose length comes from a flag, picks one of
                                    ' four rewrites. The Replace calls run in sequence, so each
                                    ' one sees the output of the previous one.
                                    strBurstValue = Replace(Trim(Convert.ToString(ReportRunner.jnRRBatchBurstingGroupValuesArrayList(intGroup))), ResourceStrings.GetString(471452), "")
                                    strBurstValue = Replace(strBurstValue, ResourceStrings.GetString(15095), ResourceStrings.GetString(471475))
                                    strValueType = Strings.Left(LCase(ReportRunner.vBurstValueType), SettingsReader.GetFlag(113492))
                                    If CompilerServices.Operators.CompareString(strValueType, ResourceStrings.GetString(471480), CBool(SettingsReader.GetFlag(113496))) = 0 Then
                                        strBurstValue = Replace(strBurstValue, ResourceStrings.GetString(471487), ResourceStrings.GetString(471494))
                                        strBurstValue = Replace(strBurstValue, ResourceStrings.GetString(471499), ResourceStrings.GetString(471510))
                                        strBurstValue = Replace(strBurstValue, ResourceStrings.GetString(471499), ResourceStrings.GetString(471510))
                                        strBurstValue = strBurstValue & ResourceStrings.GetString(15095)
                                    ElseIf CompilerServices.Operators.CompareString(strValueType, ResourceStrings.GetString(471521), CBool(SettingsReader.GetFlag(113500))) = 0 OrElse CompilerServices.Operators.CompareString(strValueType, ResourceStrings.GetString(471528), CBool(SettingsReader.GetFlag(113504))) = 0 OrElse CompilerServices.Operators.CompareString(strValueType, ResourceStrings.GetString(471535), CBool(SettingsReader.GetFlag(113508))) = 0 Then
                                        strBurstValue = Replace(strBurstValue, ResourceStrings.GetString(471487), ResourceStrings.GetString(471494))
                                        strBurstValue = Replace(strBurstValue, ResourceStrings.GetString(471499), ResourceStrings.GetString(471542))
                                        strBurstValue = Replace(strBurstValue, ResourceStrings.GetString(471499), ResourceStrings.GetString(471542))
                                        ReportRunner.jnJNRRLogFileUpdate(ResourceStrings.GetString(471551))
                                        strBurstValue = Replace(strBurstValue, ResourceStrings.GetString(15098), "")
                                        strBurstValue = strBurstValue & ""
                                    ElseIf CompilerServices.Operators.CompareString(strValueType, ResourceStrings.GetString(471632), CBool(SettingsReader.GetFlag(113512))) = 0 Then
                                        Dim strFirstPart As String = jnFunctions.jnParseField(strBurstValue, SettingsReader.GetFlag(113516), ResourceStrings.GetString(242549))
                                        strSecondPart = jnFunctions.jnParseField(strBurstValue, SettingsReader.GetFlag(113520), ResourceStrings.GetString(292861))
                                        strBurstValue = strFirstPart & ResourceStrings.GetString(471639) & strSecondPart & ResourceStrings.GetString(471662)
                                    Else
                                        strBurstValue = Replace(strBurstValue, ResourceStrings.GetString(471487), ResourceStrings.GetString(471494))
                                        strBurstValue = Replace(strBurstValue, ResourceStrings.GetString(471499), ResourceStrings.GetString(471542))
                                        strBurstValue = Replace(strBurstValue, ResourceStrings.GetString(471499), ResourceStrings.GetString(471542))
                                        strBurstValue = strBurstValue & ""
                                    End If
                                    ' vBurstValue is taken from the original group entry (field
                                    ' index from a flag, separator 292861), not from the rewritten
                                    ' strBurstValue. It holds the plain group value used in the
                                    ' status line and in strGMProgressText.
                                    ReportRunner.vBurstValue = Trim(jnFunctions.jnParseField(Convert.ToString(ReportRunner.jnRRBatchBurstingGroupValuesArrayList(intGroup)), SettingsReader.GetFlag(113524), ResourceStrings.GetString(292861)))
                                    ReportRunner.jnJNRRLogFileUpdate(ResourceStrings.GetString(471667) & strBurstValue)

                                    ' The status bar text is joined from parts placed at
                                    ' flag-given indexes: the group number, the total number of
                                    ' groups, and the burst value after DriftwoodSlot.GetLocation.
                                    Dim strStatusParts As String() = New String(SettingsReader.GetFlag(113528) - 1) {}
                                    strStatusParts(SettingsReader.GetFlag(113532)) = ResourceStrings.GetString(471700)
                                    strStatusParts(SettingsReader.GetFlag(113536)) = CStr((intGroup + SettingsReader.GetFlag(113540)))
                                    strStatusParts(SettingsReader.GetFlag(113544)) = ResourceStrings.GetString(112649)
                                    strStatusParts(SettingsReader.GetFlag(113548)) = CStr(ReportRunner.jnRRBatchBurstingGroupValuesArrayList.Count)
                                    strStatusParts(SettingsReader.GetFlag(113552)) = ResourceStrings.GetString(471757)
                                    strStatusParts(SettingsReader.GetFlag(113556)) = DriftwoodSlot.GetLocation(ReportRunner.vBurstValue)
                                    strStatusParts(SettingsReader.GetFlag(113560)) = ResourceStrings.GetString(471772)
                                    BatchStatusBar.SetStatus(Me, PartsJoiner.Join(strStatusParts))

                                    ' strSelection is reloaded from the row for every group, so
                                    ' each group's selection is composed from the row's original
                                    ' text and not from the previous group's result.
                                    strSelection = ""
                                    strSelection = Trim(Convert.ToString(DataRowLookup.GetRow(XMLCurrentDataTable.Rows, intRow)(ResourceStrings.GetString(456249))))
                                    ' The engine setting picks which token replacements are
                                    ' applied to both the selection and the filter. The first
                                    ' engine maps three tokens to 173213 and three to 26850, the
                                    ' same two strings later used to wrap the combined selection.
                                    ' An unrecognised engine leaves both strings unchanged and
                                    ' only logs.
                                    Dim strEngine As String = ReportRunner.jnGetJNRRSetting(ResourceStrings.GetString(6725), ResourceStrings.GetString(471777))
                                    If CompilerServices.Operators.CompareString(strEngine, ResourceStrings.GetString(4016), CBool(SettingsReader.GetFlag(113564))) = 0 Then
                                        ReportRunner.jnJNRRLogFileUpdate(ResourceStrings.GetString(471840))
                                        strSelection = Replace(strSelection, ResourceStrings.GetString(471943), ResourceStrings.GetString(173213))
                                        strSelection = Replace(strSelection, ResourceStrings.GetString(471952), ResourceStrings.GetString(173213))
                                        strSelection = Replace(strSelection, ResourceStrings.GetString(454836), ResourceStrings.GetString(173213))
                                        strSelection = Replace(strSelection, ResourceStrings.GetString(471959), ResourceStrings.GetString(26850))
                                        strSelection = Replace(strSelection, ResourceStrings.GetString(471968), ResourceStrings.GetString(26850))
                                        strSelection = Replace(strSelection, ResourceStrings.GetString(454841), ResourceStrings.GetString(26850))
                                        strFilter = Replace(strFilter, ResourceStrings.GetString(471943), ResourceStrings.GetString(173213))
                                        strFilter = Replace(strFilter, ResourceStrings.GetString(471952), ResourceStrings.GetString(173213))
                                        strFilter = Replace(strFilter, ResourceStrings.GetString(454836), ResourceStrings.GetString(173213))
                                        strFilter = Replace(strFilter, ResourceStrings.GetString(471959), ResourceStrings.GetString(26850))
                                        strFilter = Replace(strFilter, ResourceStrings.GetString(471968), ResourceStrings.GetString(26850))
                                        strFilter = Replace(strFilter, ResourceStrings.GetString(454841), ResourceStrings.GetString(26850))
                                    ElseIf CompilerServices.Operators.CompareString(strEngine, ResourceStrings.GetString(5835), CBool(SettingsReader.GetFlag(113568))) = 0 Then
                                        ReportRunner.jnJNRRLogFileUpdate(ResourceStrings.GetString(471975))
                                        strSelection = Replace(strSelection, ResourceStrings.GetString(375004), ResourceStrings.GetString(8566))
                                        strFilter = Replace(strFilter, ResourceStrings.GetString(375004), ResourceStrings.GetString(8566))
                                        strSelection = Replace(strSelection, ResourceStrings.GetString(375004), ResourceStrings.GetString(8566))
                                        strFilter = Replace(strFilter, ResourceStrings.GetString(375004), ResourceStrings.GetString(8566))
                                        strSelection = Replace(strSelection, ResourceStrings.GetString(375004), ResourceStrings.GetString(8566))
                                        strFilter = Replace(strFilter, ResourceStrings.GetString(375004), ResourceStrings.GetString(8566))
                                    ElseIf CompilerServices.Operators.CompareString(strEngine, ResourceStrings.GetString(5838), CBool(SettingsReader.GetFlag(113572))) = 0 Then
                                        ReportRunner.jnJNRRLogFileUpdate(ResourceStrings.GetString(472096))
                                        strSelection = Replace(strSelection, ResourceStrings.GetString(375004), ResourceStrings.GetString(8566))
                                        strFilter = Replace(strFilter, ResourceStrings.GetString(375004), ResourceStrings.GetString(8566))
                                        strSelection = Replace(strSelection, ResourceStrings.GetString(375004), ResourceStrings.GetString(8566))
                                        strFilter = Replace(strFilter, ResourceStrings.GetString(375004), ResourceStrings.GetString(8566))
                                        strSelection = Replace(strSelection, ResourceStrings.GetString(375004), ResourceStrings.GetString(8566))
                                        strFilter = Replace(strFilter, ResourceStrings.GetString(375004), ResourceStrings.GetString(8566))
                                    Else
                                        ReportRunner.jnJNRRLogFileUpdate(ResourceStrings.GetString(472332))
                                    End If

                                    ' When the mail format setting equals 472403, the burst value
                                    ' is combined with the existing criteria. The row selection
                                    ' takes priority, then the filter; with neither, the burst
                                    ' value alone is wrapped in 173213 and 26850. The parts arrays
                                    ' are filled at flag-given indexes and joined by PartsJoiner.
                                    ' In any other format, the selection is just strBurstValue.
                                    If CompilerServices.Operators.CompareString(jnINICheckForMailFormat(), ResourceStrings.GetString(472403), CBool(SettingsReader.GetFlag(113576))) = 0 Then
                                        If Len(strSelection) > SettingsReader.GetFlag(113580) Then
                                            Dim strSelectionParts As String() = New String(SettingsReader.GetFlag(113584) - 1) {}
                                            strSelectionParts(SettingsReader.GetFlag(113588)) = ResourceStrings.GetString(173213)
                                            strSelectionParts(SettingsReader.GetFlag(113592)) = strSelection
                                            strSelectionParts(SettingsReader.GetFlag(113596)) = ResourceStrings.GetString(472410)
                                            strSelectionParts(SettingsReader.GetFlag(113600)) = strBurstValue
                                            strSelectionParts(SettingsReader.GetFlag(113604)) = ResourceStrings.GetString(26850)
                                            strSelection = PartsJoiner.Join(strSelectionParts)
                                        ElseIf Len(Trim(strFilter)) > SettingsReader.GetFlag(113608) Then
                                            Dim strFilterParts As String() = New String(SettingsReader.GetFlag(113612) - 1) {}
                                            strFilterParts(SettingsReader.GetFlag(113616)) = ResourceStrings.GetString(173213)
                                            strFilterParts(SettingsReader.GetFlag(113620)) = strFilter
                                            strFilterParts(SettingsReader.GetFlag(113624)) = ResourceStrings.GetString(472410)
                                            strFilterParts(SettingsReader.GetFlag(113628)) = strBurstValue
                                            strFilterParts(SettingsReader.GetFlag(113632)) = ResourceStrings.GetString(26850)
                                            strSelection = PartsJoiner.Join(strFilterParts)
                                        Else
                                            strSelection = ResourceStrings.GetString(173213) & strBurstValue & ResourceStrings.GetString(26850)
                                        End If
                                    Else
                                        strSelection = strBurstValue
                                    End If

                                    ' The monitoring progress for a group is its scaled position
                                    ' in the list, using floating division before CInt. The
                                    ' progress text is the plain burst value.
                                    ReportRunner.intGMProgressValue = CInt(((intGroup + SettingsReader.GetFlag(113636)) / ReportRunner.jnRRBatchBurstingGroupValuesArrayList.Count * SettingsReader.GetIntFactor(113640)))
                                    ReportRunner.strGMProgressText = ReportRunner.vBurstValue
                                    ReportRunner.jnJNRRLogFileUpdate(ResourceStrings.GetString(472425) & strSelection)
                                    ' Each group runs the report with its own strSelection. Only
                                    ' the last group, whose index equals the count minus a flag
                                    ' value, writes the final status and timestamp; earlier
                                    ' successes leave the running status in place. A failure
                                    ' writes strStatus, clears the timestamp, beeps, marks the row
                                    ' skipped and leaves the group loop, so later groups are not
                                    ' run.
                                    If ReportRunner.jnRunJobReport(strBatchFileName, DataRowLookup.GetRow(XMLCurrentDataTable.Rows, intRow), strStatus, ResourceStrings.GetString(470689), CBool(SettingsReader.GetFlag(113648)), strSelection, ReportRunner.bIsANotificationReport, strTempFileName, ReportRunner.bReadLastRecordForVariables) Then
                                        ReportRunner.jnJNRRLogFileUpdate(ResourceStrings.GetString(469970))
                                        If intGroup = ReportRunner.jnRRBatchBurstingGroupValuesArrayList.Count - SettingsReader.GetFlag(113652) Then
                                            RowFieldSetter.SetValue(DataRowLookup.GetRow(XMLCurrentDataTable.Rows, intRow), ResourceStrings.GetString(455967), strStatus)
                                            RowFieldSetter.SetValue(DataRowLookup.GetRow(XMLCurrentDataTable.Rows, GridRowAndFilterReader.GetIndex(Me.jnDataGridViewXBatchJobList)), ResourceStrings.GetString(461392), DateTime.Now.ToShortDateString() & ResourceStrings.GetString(8566) & DateTime.Now.ToShortTimeString())
                                        End If
                                    Else
                                        RowFieldSetter.SetValue(DataRowLookup.GetRow(XMLCurrentDataTable.Rows, intRow), ResourceStrings.GetString(455967), strStatus)
                                        RowFieldSetter.SetValue(DataRowLookup.GetRow(XMLCurrentDataTable.Rows, GridRowAndFilterReader.GetIndex(Me.jnDataGridViewXBatchJobList)), ResourceStrings.GetString(461392), "")
                                        Beep()
                                        bSkipToNextReport = True
                                        Exit For
                                    End If
                                    ' DoEvents lets the progress form process clicks, which is how
                                    ' bCancelButtonPressed can become True while this loop runs on
                                    ' the UI thread. If the time stamp has not changed since the
                                    ' previous group, AudioContext.Increment is called with a
                                    ' configured float before the marker is refreshed.
                                    My.Application.DoEvents()
                                    My.Application.DoEvents()
                                    If CompilerServices.Operators.CompareString(strMarker, jnFunctions.jnGetDTStamp(""), CBool(SettingsReader.GetFlag(113656))) = 0 Then
                                        AudioContext.Increment(SettingsReader.GetFloat(113660))
                                    End If
                                    strMarker = jnFunctions.jnGetDTStamp("")
                                    ' When cancelled mid-burst, a pending mail flag is reset and
                                    ' the row gets status 472486; otherwise it gets 472646. The
                                    ' status is logged, the timestamp cleared, and bCancelBatch
                                    ' stops the group loop here and the row loop further down.
                                    If ReportRunner.bCancelButtonPressed Then
                                        If ReportRunner.bThereIsMailToSend Then
                                            ReportRunner.bThereIsMailToSend = CBool(SettingsReader.GetFlag(113664))
                                            RowFieldSetter.SetValue(DataRowLookup.GetRow(XMLCurrentDataTable.Rows, intRow), ResourceStrings.GetString(455967), ResourceStrings.GetString(472486))
                                        Else
                                            RowFieldSetter.SetValue(DataRowLookup.GetRow(XMLCurrentDataTable.Rows, intRow), ResourceStrings.GetString(455967), ResourceStrings.GetString(472646))
                                        End If
                                        ReportRunner.jnJNRRLogFileUpdate(ResourceStrings.GetString(472677))
                                        ReportRunner.jnJNRRLogFileUpdate(Convert.ToString(DataRowLookup.GetRow(XMLCurrentDataTable.Rows, intRow)(ResourceStrings.GetString(455967))))
                                        RowFieldSetter.SetValue(DataRowLookup.GetRow(XMLCurrentDataTable.Rows, GridRowAndFilterReader.GetIndex(Me.jnDataGridViewXBatchJobList)), ResourceStrings.GetString(461392), "")
                                        Beep()
                                        bCancelBatch = True
                                        Exit For
                                    End If
                                Next

                                ' Timing is logged only after every group ran. Example: 120
                                ' seconds over 4 groups gives intAverage 30. The TimeSpan
                                ' constructor carries seconds above 59 into Minutes, so an average
                                ' of 150 adds 2 minutes and leaves 30 in Seconds. Any exception in
                                ' this arithmetic or formatting is caught and logged, and the
                                ' batch goes on.
                                If Not bSkipToNextReport AndAlso Not bCancelBatch Then
                                    dtEnd = DateTime.Now
                                    tsElapsed = dtEnd.TimeOfDay.Subtract(dtStart.TimeOfDay)
                                    Try
                                        Dim intAverage As Integer
                                        Dim tsAverage As TimeSpan
                                        ReportRunner.jnJNRRLogFileUpdate(ResourceStrings.GetString(472744) & CStr(dtEnd.Subtract(dtStart).TotalSeconds))
                                        ReportRunner.jnJNRRLogFileUpdate(ResourceStrings.GetString(472793) & CStr(ReportRunner.jnRRBatchBurstingGroupValuesArrayList.Count))
                                        intAverage = CInt((tsElapsed.TotalSeconds / ReportRunner.jnRRBatchBurstingGroupValuesArrayList.Count))
                                        tsAverage = New TimeSpan(SettingsReader.GetFlag(113672), SettingsReader.GetFlag(113676), intAverage)
                                        Dim strTimeParts As String() = New String(SettingsReader.GetFlag(113680) - 1) {}
                                        strTimeParts(SettingsReader.GetFlag(113684)) = ResourceStrings.GetString(472836)
                                        strTimeParts(SettingsReader.GetFlag(113688)) = CStr(tsAverage.Minutes)
                                        strTimeParts(SettingsReader.GetFlag(113692)) = ResourceStrings.GetString(472901)
                                        strTimeParts(SettingsReader.GetFlag(113696)) = CStr(tsAverage.Seconds)
                                        strTimeParts(SettingsReader.GetFlag(113700)) = ResourceStrings.GetString(156166)
                                        ReportRunner.jnJNRRLogFileUpdate(PartsJoiner.Join(strTimeParts))
                                    Catch ex As Exception
                                        ReportRunner.jnJNRRLogFileUpdate(ResourceStrings.GetString(472928) & ex.Message)
                                    End Try
                                End If
                            End If
                        End If
                    ElseIf ReportRunner.jnRunJobReport(strBatchFileName, DataRowLookup.GetRow(XMLCurrentDataTable.Rows, intRow), strStatus, ResourceStrings.GetString(470689), CBool(SettingsReader.GetFlag(113704)), "", ReportRunner.bIsANotificationReport, strTempFileName, ReportRunner.bReadLastRecordForVariables) Then
                        ' Non-burst rows run once, with an empty selection, in the ElseIf above.
                        ' On success the status is strStatus. For a non-notification parameter
                        ' burst the status is followed by resource 26845, the row's parameter
                        ' value (trimmed of spaces and quotes as above) and 26850. The timestamp
                        ' is then set.
                        ReportRunner.jnJNRRLogFileUpdate(ResourceStrings.GetString(473041))
                        If ReportRunner.bIsAParameterBurst Then
                            If Not ReportRunner.bIsANotificationReport Then
                                RowFieldSetter.SetValue(DataRowLookup.GetRow(XMLCurrentDataTable.Rows, intRow), ResourceStrings.GetString(455967), strStatus & ResourceStrings.GetString(26845) & System.Convert.ToString(jnFunctions.jnParseField(ReportRunner.strParameterBurstValues, intRow, ResourceStrings.GetString(15098))).Trim().Trim("'"c, """"c) & ResourceStrings.GetString(26850))
                            Else
                                RowFieldSetter.SetValue(DataRowLookup.GetRow(XMLCurrentDataTable.Rows, intRow), ResourceStrings.GetString(455967), strStatus)
                            End If
                        Else
                            RowFieldSetter.SetValue(DataRowLookup.GetRow(XMLCurrentDataTable.Rows, intRow), ResourceStrings.GetString(455967), strStatus)
                        End If
                        RowFieldSetter.SetValue(DataRowLookup.GetRow(XMLCurrentDataTable.Rows, GridRowAndFilterReader.GetIndex(Me.jnDataGridViewXBatchJobList)), ResourceStrings.GetString(461392), DateTime.Now.ToShortDateString() & ResourceStrings.GetString(8566) & DateTime.Now.ToShortTimeString())
                    Else
                        ' A failed single run writes strStatus, clears the timestamp and beeps,
                        ' but does not set bSkipToNextReport, so the cancel check below still runs
                        ' for this row.
                        RowFieldSetter.SetValue(DataRowLookup.GetRow(XMLCurrentDataTable.Rows, intRow), ResourceStrings.GetString(455967), strStatus)
                        RowFieldSetter.SetValue(DataRowLookup.GetRow(XMLCurrentDataTable.Rows, GridRowAndFilterReader.GetIndex(Me.jnDataGridViewXBatchJobList)), ResourceStrings.GetString(461392), "")
                        Beep()
                    End If

                    ' The cancel check after a row mirrors the one inside the group loop. It runs
                    ' only when the row was neither skipped nor cancelled, after one DoEvents pass
                    ' and an AudioContext.Increment call with a configured float.
                    If Not bSkipToNextReport AndAlso Not bCancelBatch Then
                        My.Application.DoEvents()
                        AudioContext.Increment(SettingsReader.GetFloat(113708))
                        If ReportRunner.bCancelButtonPressed Then
                            If ReportRunner.bThereIsMailToSend Then
                                ReportRunner.bThereIsMailToSend = CBool(SettingsReader.GetFlag(113712))
                                RowFieldSetter.SetValue(DataRowLookup.GetRow(XMLCurrentDataTable.Rows, intRow), ResourceStrings.GetString(455967), ResourceStrings.GetString(472486))
                            Else
                                RowFieldSetter.SetValue(DataRowLookup.GetRow(XMLCurrentDataTable.Rows, intRow), ResourceStrings.GetString(455967), ResourceStrings.GetString(472646))
                            End If
                            ReportRunner.jnJNRRLogFileUpdate(ResourceStrings.GetString(472677))
                            ReportRunner.jnJNRRLogFileUpdate(Convert.ToString(DataRowLookup.GetRow(XMLCurrentDataTable.Rows, intRow)(ResourceStrings.GetString(455967))))
                            RowFieldSetter.SetValue(DataRowLookup.GetRow(XMLCurrentDataTable.Rows, GridRowAndFilterReader.GetIndex(Me.jnDataGridViewXBatchJobList)), ResourceStrings.GetString(461392), "")
                            Beep()
                            bCancelBatch = True
                        End If
                    End If

                    ' Unless the batch was cancelled, the row's final status is logged and
                    ' BatchProgressStepper advances; skipped rows reach this step too.
                    If Not bCancelBatch Then
                        ReportRunner.jnJNRRLogFileUpdate(ResourceStrings.GetString(473084) & Convert.ToString(DataRowLookup.GetRow(XMLCurrentDataTable.Rows, intRow)(ResourceStrings.GetString(455967))))
                        BatchProgressStepper.Advance(Me)
                        My.Application.DoEvents()
                    End If
                End If

                ' Cancellation exits before the per-row mail check, and the post-loop block is
                ' guarded by the same flag, so no mail, PDF or XLS step runs for a cancelled
                ' batch.
                If bCancelBatch Then Exit For

                ' Mail is checked after every row, so it can be sent between reports rather than
                ' only at the end. A send failure overwrites the row status with 473099, and
                ' bThereIsMailToSend is reset from a flag in either case.
                If ReportRunner.jnrrCheckToSeeIfMailNeedsToBeSent(Me.XMLCurrentDataTable, intRow, CBool(SettingsReader.GetFlag(113716))) Then
                    If Not ReportRunner.jnSendTheMail(ResourceStrings.GetString(5832), "") Then
                        RowFieldSetter.SetValue(DataRowLookup.GetRow(XMLCurrentDataTable.Rows, intRow), ResourceStrings.GetString(455967), ResourceStrings.GetString(473099))
                    End If
                    ReportRunner.bThereIsMailToSend = CBool(SettingsReader.GetFlag(113720))
                End If
                My.Application.DoEvents()
                ReportRunner.jnJNRRLogFileUpdate(ResourceStrings.GetString(473357))
                ' Advancing the grid's current row here keeps it aligned with the next intRow for
                ' the writes that use the GetIndex row.
                NextGridRowSelector.MoveNext(Me.jnDataGridViewXBatchJobList)
            Next

            ' Post-loop work runs only when the batch was not cancelled: a final mail check for a
            ' flag-selected row, then the PDF and XLS steps when their ReportRunner switches are
            ' set. Failures are written into the row at intRow minus a flag value, which relies on
            ' intRow having gone one Step past the last index.
            If Not bCancelBatch Then
                ReportRunner.jnJNRRLogFileUpdate(ResourceStrings.GetString(473380))
                If ReportRunner.jnrrCheckToSeeIfMailNeedsToBeSent(Me.XMLCurrentDataTable, SettingsReader.GetFlag(113728), CBool(SettingsReader.GetFlag(113732))) Then
                    If Not ReportRunner.jnSendTheMail(ResourceStrings.GetString(5832), "") Then
                        RowFieldSetter.SetValue(DataRowLookup.GetRow(XMLCurrentDataTable.Rows, intRow - SettingsReader.GetFlag(113736)), ResourceStrings.GetString(455967), ResourceStrings.GetString(473099))
                        ReportRunner.jnJNRRLogFileUpdate(ResourceStrings.GetString(473423) & Convert.ToString(DataRowLookup.GetRow(XMLCurrentDataTable.Rows, intRow - SettingsReader.GetFlag(113740))(ResourceStrings.GetString(455967))))
                    End If
                    ReportRunner.bThereIsMailToSend = CBool(SettingsReader.GetFlag(113744))
                End If
                If ReportRunner.bPDFMerge Then
                    ReportRunner.jnJNRRLogFileUpdate(ResourceStrings.GetString(473468))
                    If Not ReportRunner.jnDoPDFProcessing() Then
                        RowFieldSetter.SetValue(DataRowLookup.GetRow(XMLCurrentDataTable.Rows, intRow - SettingsReader.GetFlag(113748)), ResourceStrings.GetString(455967), ResourceStrings.GetString(473497))
                        ReportRunner.jnJNRRLogFileUpdate(ResourceStrings.GetString(473423) & Convert.ToString(DataRowLookup.GetRow(XMLCurrentDataTable.Rows, intRow - SettingsReader.GetFlag(113752))(ResourceStrings.GetString(455967))))
                    End If
                End If
                If ReportRunner.bXLSMerge Then
                    ReportRunner.jnJNRRLogFileUpdate(ResourceStrings.GetString(473665))
                    ' jnDoXLSProcessing receives column 212462 of that same row.
                    If Not ReportRunner.jnDoXLSProcessing(Convert.ToString(DataRowLookup.GetRow(XMLCurrentDataTable.Rows, intRow - SettingsReader.GetFlag(113756))(ResourceStrings.GetString(212462)))) Then
                        RowFieldSetter.SetValue(DataRowLookup.GetRow(XMLCurrentDataTable.Rows, intRow - SettingsReader.GetFlag(113760)), ResourceStrings.GetString(455967), ResourceStrings.GetString(473694))
                        ReportRunner.jnJNRRLogFileUpdate(ResourceStrings.GetString(473423) & Convert.ToString(DataRowLookup.GetRow(XMLCurrentDataTable.Rows, intRow - SettingsReader.GetFlag(113764))(ResourceStrings.GetString(455967))))
                    End If
                End If
                ' The bar is forced full at the end of a completed run.
                Me.jnProgressBarX1.Value = Me.jnProgressBarX1.Maximum
            End If

            ReportRunner.jnJNRRLogFileUpdate(ResourceStrings.GetString(473862) & CStr(ReportRunner.intBatchRunStatus))
            ' intBatchRunStatus is set by ReportRunner during the run. A value of 0 plays the
            ' complete sound and shows the success text, 1 plays the error sound and shows the
            ' failure text, and 2 shows the warning text with no sound. Any other value leaves the
            ' label as the loop left it.
            Select Case ReportRunner.intBatchRunStatus
                Case 0
                    jnMedia.jnPlayWAV(jnMedia.Sound_Batch_Complete)
                    Me.lblBarStatus.Text = ReportRunner.strBatchRanSuccessfully
                    Me.lblBarStatus.Image = EmptyImageProvider.GetImage()
                Case 1
                    jnMedia.jnPlayWAV(jnMedia.Sound_Batch_Error)
                    Me.lblBarStatus.Text = ReportRunner.strBatchRanUnsuccessfully
                    Me.lblBarStatus.Image = BatchErrorStatusImage.GetImage()
                Case 2
                    Me.lblBarStatus.Text = ReportRunner.strBatchRanWarning
                    Me.lblBarStatus.Image = NewsletterImageProvider.GetImage()
            End Select
            ReportRunner.jnJNRRLogFileUpdate(ResourceStrings.GetString(473903))

            ' After a parameter burst the grid returns to the first row. A flag-selected row gets
            ' a summary status by intBatchRunStatus, with a timestamp for 0 and 2 but not for 1.
            ' The expanded rows are then removed, and AcceptChanges commits the table's pending
            ' edits so every remaining row state becomes Unchanged.
            If ReportRunner.bIsAParameterBurst Then
                GridFirstRowSelector.MoveFirst(Me.jnDataGridViewXBatchJobList)
                Select Case ReportRunner.intBatchRunStatus
                    Case 0
                        RowFieldSetter.SetValue(DataRowLookup.GetRow(XMLCurrentDataTable.Rows, SettingsReader.GetFlag(113768)), ResourceStrings.GetString(455967), ResourceStrings.GetString(473978))
                        RowFieldSetter.SetValue(DataRowLookup.GetRow(XMLCurrentDataTable.Rows, SettingsReader.GetFlag(113772)), ResourceStrings.GetString(461392), DateTime.Now.ToShortDateString() & ResourceStrings.GetString(8566) & DateTime.Now.ToShortTimeString())
                    Case 1
                        RowFieldSetter.SetValue(DataRowLookup.GetRow(XMLCurrentDataTable.Rows, SettingsReader.GetFlag(113776)), ResourceStrings.GetString(455967), ResourceStrings.GetString(474055))
                    Case 2
                        RowFieldSetter.SetValue(DataRowLookup.GetRow(XMLCurrentDataTable.Rows, SettingsReader.GetFlag(113780)), ResourceStrings.GetString(455967), ResourceStrings.GetString(474136))
                        RowFieldSetter.SetValue(DataRowLookup.GetRow(XMLCurrentDataTable.Rows, SettingsReader.GetFlag(113784)), ResourceStrings.GetString(461392), DateTime.Now.ToShortDateString() & ResourceStrings.GetString(8566) & DateTime.Now.ToShortTimeString())
                End Select
                If ReportRunner.bIsABurstNotificationReport Then
                    GridFirstRowSelector.MoveFirst(Me.jnDataGridViewXBatchJobList)
                    Dim intLastNotificationRow As Integer = XMLCurrentDataTable.Rows.Count - SettingsReader.GetFlag(113788)
                    ' Each removal follows a MoveNext. The loop bound was fixed from the row count
                    ' before any removal. In the notification case, rows are removed only while
                    ' the grid holds more than a flag count.
                    For intRow = SettingsReader.GetFlag(113792) To intLastNotificationRow Step SettingsReader.GetFlag(113800)
                        NextGridRowSelector.MoveNext(Me.jnDataGridViewXBatchJobList)
                        If Me.jnDataGridViewXBatchJobList.Rows.Count > SettingsReader.GetFlag(113796) Then
                            CurrentJobRemover.RemoveCurrent(Me.jnDataGridViewXBatchJobList)
                        End If
                    Next
                Else
                    Dim intLastBurstRow As Integer = XMLCurrentDataTable.Rows.Count - SettingsReader.GetFlag(113804)
                    For intRow = SettingsReader.GetFlag(113808) To intLastBurstRow Step SettingsReader.GetFlag(113812)
                        NextGridRowSelector.MoveNext(Me.jnDataGridViewXBatchJobList)
                        CurrentJobRemover.RemoveCurrent(Me.jnDataGridViewXBatchJobList)
                    Next
                End If
                Me.jnDataGridViewXBatchJobList.Refresh()
                XMLCurrentDataTable.AcceptChanges()
            End If

            ' End-of-run monitoring removes this session's record by strWRMSessionID, using the
            ' same connect, check, log and disconnect pattern as at the start.
            If My.Application.gbGlobalMonitorFlag = SettingsReader.GetFlag(113816) Or My.Application.gbGlobalMonitorFlag = SettingsReader.GetFlag(113820) Then
                ReportRunner.jnRRWhatRunningMonitorS._ConnectionString = My.Application.gGlobalMonitoringConnectionString
                ReportRunner.jnRRWhatRunningMonitorS._DatabaseOwner = My.Application.gGlobalMonitoringSchema
                ReportRunner.jnRRWhatRunningMonitorS.ConnectToServer()
                If ReportRunner.jnRRWhatRunningMonitorS._IsConnected And ReportRunner.jnRRWhatRunningMonitorS._LastReturnCode = SettingsReader.GetFlag(113824) Then
                    ReportRunner.jnRRWhatRunningMonitorS.RemoveWhatsRunningMonitorRecordBySessionID(ReportRunner.strWRMSessionID)
                    If ReportRunner.jnRRWhatRunningMonitorS._LastReturnCode = 0 Then
                        ReportRunner.jnJNRRLogFileUpdate(ResourceStrings.GetString(468654))
                    Else
                        ReportRunner.jnJNRRLogFileUpdate(ResourceStrings.GetString(468784) & ReportRunner.jnRRWhatRunningMonitorS._LastErrorMessage)
                    End If
                    ReportRunner.jnRRWhatRunningMonitorS.DisconnectFromServer()
                Else
                    ReportRunner.jnJNRRLogFileUpdate(ResourceStrings.GetString(468784) & ReportRunner.jnRRWhatRunningMonitorS._LastErrorMessage)
                End If
            End If
            ' jnRRWhatRunningMonitorS is set to Nothing whether or not monitoring ran, so it must
            ' be assigned again before anything uses it. The same happens to jnRRBatchS below.
            ReportRunner.jnRRWhatRunningMonitorS = Nothing

            ' bmBurstCount starts at a flag value and becomes vBurstGroupTotal when the flag row
            ' names a bursting file. For a parameter burst it is then overwritten by the parameter
            ' count. Split returns one more element than the number of separators found, so a
            ' value list with two separators counts as 3.
            If My.Application.gbGlobalMonitorFlag = SettingsReader.GetFlag(113828) Or My.Application.gbGlobalMonitorFlag = SettingsReader.GetFlag(113832) Then
                ReportRunner.jnRRBatchS.oBatchMaster.bmBatchFileName = My.Application.gAppLogFileFolder & ResourceStrings.GetString(11536) & My.Application.gCurrentXMLFileName
                ReportRunner.jnRRBatchS.oBatchMaster.bmBatchLogFileName = ReportRunner.strProductLogFileName
                ReportRunner.jnRRBatchS.oBatchMaster.bmBurstCount = SettingsReader.GetFlag(113836)
                If Len(Trim(Convert.ToString(DataRowLookup.GetRow(XMLCurrentDataTable.Rows, SettingsReader.GetFlag(113840))(ResourceStrings.GetString(456209))))) > SettingsReader.GetFlag(113844) Then
                    ReportRunner.jnRRBatchS.oBatchMaster.bmIsAGH1Burst = ResourceStrings.GetString(7472)
                    ReportRunner.jnRRBatchS.oBatchMaster.bmBurstCount = ReportRunner.vBurstGroupTotal
                Else
                    ReportRunner.jnRRBatchS.oBatchMaster.bmIsAGH1Burst = ResourceStrings.GetString(258278)
                End If
                If ReportRunner.bIsAParameterBurst Then
                    ReportRunner.jnRRBatchS.oBatchMaster.bmIsAParameterBurst = ResourceStrings.GetString(7472)
                    ReportRunner.jnRRBatchS.oBatchMaster.bmBurstCount = Split(ReportRunner.strParameterBurstValues, ResourceStrings.GetString(15098)).Length
                Else
                    ReportRunner.jnRRBatchS.oBatchMaster.bmIsAParameterBurst = ResourceStrings.GetString(258278)
                End If
                ReportRunner.jnRRBatchS.oBatchMaster.bmDateTimeEnd = DateTime.Now.ToString(My.Application.gGlobalMonitoringDateTimeFormat)
                ReportRunner.jnRRBatchS.oBatchMaster.bmBatchExitReturnCode = ReportRunner.intBatchRunStatus
                ' The batch message follows intBatchRunStatus. Parameter bursts use the same
                ' resource messages written into the grid's summary row; other runs use the same
                ' texts shown on the status label.
                If ReportRunner.bIsAParameterBurst Then
                    Select Case ReportRunner.intBatchRunStatus
                        Case 0
                            ReportRunner.jnRRBatchS.oBatchMaster.bmBatchMessage = ResourceStrings.GetString(473978)
                        Case 1
                            ReportRunner.jnRRBatchS.oBatchMaster.bmBatchMessage = ResourceStrings.GetString(474055)
                        Case 2
                            ReportRunner.jnRRBatchS.oBatchMaster.bmBatchMessage = ResourceStrings.GetString(474136)
                    End Select
                Else
                    Select Case ReportRunner.intBatchRunStatus
                        Case 0
                            ReportRunner.jnRRBatchS.oBatchMaster.bmBatchMessage = ReportRunner.strBatchRanSuccessfully
                        Case 1
                            ReportRunner.jnRRBatchS.oBatchMaster.bmBatchMessage = ReportRunner.strBatchRanUnsuccessfully
                        Case 2
                            ReportRunner.jnRRBatchS.oBatchMaster.bmBatchMessage = ReportRunner.strBatchRanWarning
                    End Select
                End If
                ' A run tied to a portal user records that user in bmUserID and resource 474213 in
                ' bmManualScheduledEventServer. Otherwise both keep whatever values they already
                ' had.
                If CompilerServices.Operators.CompareString(Trim(ReportRunner.strWebPortalUserName), ResourceStrings.GetString(573), CBool(SettingsReader.GetFlag(113848))) <> 0 AndAlso CompilerServices.Operators.CompareString(Trim(ReportRunner.strWebPortalUserName), "", CBool(SettingsReader.GetFlag(113848))) <> 0 Then
                    ReportRunner.jnRRBatchS.oBatchMaster.bmUserID = ReportRunner.strWebPortalUserName
                    ReportRunner.jnRRBatchS.oBatchMaster.bmManualScheduledEventServer = ResourceStrings.GetString(474213)
                End If
                ' The batch-master record is inserted with the same connect-and-check pattern as
                ' the monitor record; only the log text differs.
                ReportRunner.jnRRBatchS._ConnectionString = My.Application.gGlobalMonitoringConnectionString
                ReportRunner.jnRRBatchS._DatabaseOwner = My.Application.gGlobalMonitoringSchema
                ReportRunner.jnRRBatchS.ConnectToServer()
                If ReportRunner.jnRRBatchS._IsConnected And ReportRunner.jnRRBatchS._LastReturnCode = SettingsReader.GetFlag(113852) Then
                    ReportRunner.jnRRBatchS.InsertAReportRunnerStatisticsToSQLRecord(ResourceStrings.GetString(474216))
                    If ReportRunner.jnRRBatchS._LastReturnCode = 0 Then
                        ReportRunner.jnJNRRLogFileUpdate(ResourceStrings.GetString(474253))
                    Else
                        ReportRunner.jnJNRRLogFileUpdate(ResourceStrings.GetString(474374) & ReportRunner.jnRRBatchS._LastErrorMessage)
                    End If
                    ReportRunner.jnRRBatchS.DisconnectFromServer()
                Else
                    ReportRunner.jnJNRRLogFileUpdate(ResourceStrings.GetString(474374) & ReportRunner.jnRRBatchS._LastErrorMessage)
                End If
            End If
            ReportRunner.jnRRBatchS = Nothing

            ' BatchRunFinisher.Finish runs before the grid and ribbon are set from flags again and
            ' before the system state is written back with 47455, which replaces the value written
            ' at start. The progress form is then closed and disposed.
            BatchRunFinisher.Finish(Me)
            Me.jnDataGridViewXBatchJobList.Enabled = CBool(SettingsReader.GetFlag(113856))
            Me.RibbonControl1.Enabled = CBool(SettingsReader.GetFlag(113860))
            SystemStateWriter.Write(ResourceStrings.GetString(47455))
            My.Forms.frmProgress.Close()
            My.Forms.frmProgress.Dispose()
            ReportRunner.jnJNRRLogFileUpdate(ResourceStrings.GetString(474524))

            strAfterRunFile = ""
            ' A status equal to either of two flag values selects the bad-run trigger from the INI
            ' helpers; any other status selects the good-run trigger. A non-empty trigger path is
            ' offered in a Yes/No/Cancel prompt.
            If ReportRunner.intBatchRunStatus = SettingsReader.GetFlag(113864) Or ReportRunner.intBatchRunStatus = SettingsReader.GetFlag(113868) Then
                strAfterRunFile = jnINICheckForIfBadRunTriggerThisBatch()
            Else
                strAfterRunFile = jnINICheckForIfGoodRunTriggerThisBatch()
            End If
            If CompilerServices.Operators.CompareString(strAfterRunFile, "", CBool(SettingsReader.GetFlag(113872))) <> 0 Then
                Dim intAfterRunAnswer As Integer = CInt(jnFunctions.jnMsgBoxYesOrNoOrCancelWarningExclamation(ResourceStrings.GetString(474549) & strAfterRunFile & ResourceStrings.GetString(474681)))
                ' Only the second answer acts: if the trigger file does not exist,
                ' Environment.Exit ends the whole process with a flag exit code, and the
                ' post-batch message below is never reached. The other answers, and an existing
                ' file, fall through.
                Select Case intAfterRunAnswer
                    Case SettingsReader.GetFlag(113876)
                    Case SettingsReader.GetFlag(113880)
                        If Not IO.File.Exists(strAfterRunFile) Then
                            Environment.Exit(SettingsReader.GetFlag(113888))
                        End If
                    Case SettingsReader.GetFlag(113884)
                End Select
            End If

            strFinalMessage = ""
            ' The post-batch result is chosen the same way, bad or good by intBatchRunStatus. It
            ' is shown in an information box only when its trimmed text is non-empty.
            If ReportRunner.intBatchRunStatus = SettingsReader.GetFlag(113892) Or ReportRunner.intBatchRunStatus = SettingsReader.GetFlag(113896) Then
                strFinalMessage = jnINICheckForPostBatchIfBADRunSQLPostBatch()
            Else
                strFinalMessage = jnINICheckForPostBatchIfGOODRunSQLPostBatch()
            End If
            If CompilerServices.Operators.CompareString(Trim(strFinalMessage), "", CBool(SettingsReader.GetFlag(113900))) <> 0 Then
                jnFunctions.jnMsgBoxOKInformation(ResourceStrings.GetString(474857) & strFinalMessage & ResourceStrings.GetString(475119))
            End If
        End If
    End Sub

#End Region

#End Region

End Class
