' Runs one batch file passed to the executable and writes each rule's outcome back into that same
' file. It first applies a series of gates that can send control straight to BatchFinished: a
' product check that polls a setting, reserved or missing or temp-pattern file names, and, for
' certain license editions, a file-name and folder check. An accepted file is loaded into a
' DataTable, sorted and walked row by row, and each rule goes through jnProcessJob. A group-burst
' rule gets one extra jnProcessJob call for each surviving group value, with its own mail address.
' After the loop come pending mail, PDF/XLS merges and a post-batch launcher, then the table is
' saved over the file. From BatchFinished onward the code records monitoring rows, may relaunch
' the executable, and signals a follow-up; module fields such as intBatchRunStatus,
' bIsAParameterBurst and the burst-group list carry state between this function and the methods it
' calls.
Imports Singletons

Partial Module ReportRunner

    ' *******************************************************************************
    ' This method is called when the exe is called with filenames to run as a batch.
    ' *******************************************************************************
    Public Function jn_Run_A_Passed_Batch_File(ByVal strBatchFileName As String) As Boolean
        Dim bReturnValue As Boolean
        ' Reset to a flag value at the start of every processed rule and set again when that
        ' rule's burst group file exists. After BatchFinished it decides whether vBurstGroupTotal
        ' becomes the recorded burst count, so it reflects the last rule handled rather than the
        ' whole batch.
        Dim bIsAGroupBurst As Boolean = IntConstants.GetFlag(159244) <> 0
        ' Holds the previous jnGetDTStamp value. Inside the rule loop a fresh stamp is compared
        ' with it; when the two are equal, AudioContext.Increment is called before the stamp is
        ' refreshed. Consecutive rules that start under the same stamp value therefore trigger
        ' that call.
        Dim strPendingValue As String = jnFunctions.jnGetDTStamp("")
        Dim bLastReturnCode As Boolean

        Dim i As Integer
        Dim dtBatch As System.Data.DataTable
        Dim strTempFolderPath As String
        Dim strRuleResultMessage As String
        Dim intPauseEvery As Integer
        Dim strPostBatchFile As String
        Dim strRegistryValue As String
        Dim strLicenseEdition As String
        Dim strFolderSetting As String
        Dim intPosition As Integer
        Dim strRegistrySetting As String
        Dim strBurstGroupFile As String
        Dim dtBurstGroup As System.Data.DataTable
        Dim dvBurstGroup As System.Data.DataView
        Dim strBurstGroupType As String
        Dim strAlternateAddress As String
        Dim intGroupIndex As Integer
        Dim strGroupKey As String
        Dim intBurstIndex As Integer
        Dim strBurstAddress As String
        Dim strMailAddress As String
        Dim strMailMode As String
        Dim strBurstTypePrefix As String
        Dim strSecondPart As String

        ' Module-level completion flag, set here before any work starts. It is set again just
        ' after the batch master record and, on an event server whose status is not a failure
        ' code, forced to True.
        bPassedBatchIsComplete = IntConstants.GetFlag(159248) <> 0
        ' Focusing the batch splash form and pumping messages lets it repaint before the long
        ' synchronous work below, because every later status update depends on DoEvents to appear.
        My.Forms.frmSplashScreenBatch.Focus()
        My.Application.DoEvents()

        ' Both sides are lower-cased before the compare, so the product-name gate is
        ' case-insensitive whatever the flag argument selects. Only a matching product enters the
        ' polling loop.
        If CompilerServices.Operators.CompareString(LCase(My.Application.gProductShortName), LCase(StringResources.GetString(2829)), IntConstants.GetFlag(159252) <> 0) = 0 Then
            ' Re-reads the same setting until its lower-cased location matches neither of two
            ' resource values. The 47448 value aborts the whole batch through BatchFinished. The
            ' 47508 value logs, updates the status, calls AudioContext.Increment and reads again,
            ' and any other value leaves the loop.
            Do
                strRegistryValue = LCase(DriftwoodSlot.GetLocation(RunnerSettingReader.Read(StringResources.GetString(47460), StringResources.GetString(47473))))
                If CompilerServices.Operators.CompareString(strRegistryValue, StringResources.GetString(47448), IntConstants.GetFlag(159256) <> 0) = 0 Then
                    ' The same down message is written three times before the abort. The progress
                    ' bar is hidden and the status text replaced so the splash form shows why
                    ' nothing runs.
                    bLastReturnCode = ReportRunner.jnJNRRLogFileUpdate(My.Application.gSystemDownMessage)
                    bLastReturnCode = ReportRunner.jnJNRRLogFileUpdate(My.Application.gSystemDownMessage)
                    bLastReturnCode = ReportRunner.jnJNRRLogFileUpdate(My.Application.gSystemDownMessage)
                    My.Forms.frmSplashScreenBatch.lblStatus.Text = StringResources.GetString(716192)
                    My.Forms.frmSplashScreenBatch.ProgressBarX1.Visible = IntConstants.GetFlag(159260) <> 0
                    AudioContext.Increment(IntConstants.GetFloat(159264))
                    Beep()
                    GoTo BatchFinished
                End If
                ' A non-zero compare result means the value differs from the 47508 resource, which
                ' is the only way out of the loop other than the abort above.
                If CompilerServices.Operators.CompareString(strRegistryValue, StringResources.GetString(47508), IntConstants.GetFlag(159268) <> 0) <> 0 Then
                    Exit Do
                End If
                bLastReturnCode = ReportRunner.jnJNRRLogFileUpdate(StringResources.GetString(716326))
                My.Forms.frmSplashScreenBatch.lblStatus.Text = StringResources.GetString(716628)
                AudioContext.Increment(IntConstants.GetFloat(159272))
                bLastReturnCode = ReportRunner.jnJNRRLogFileUpdate(StringResources.GetString(716804))
            Loop
            bLastReturnCode = ReportRunner.jnJNRRLogFileUpdate(StringResources.GetString(466180))
        End If

        ' Two reserved argument values are recognised here. Each one only sets a status, hides the
        ' progress bar per its flag and beeps, then falls past the whole Else block to
        ' BatchFinished without reading any file.
        If CompilerServices.Operators.CompareString(strBatchFileName, StringResources.GetString(48010), IntConstants.GetFlag(159276) <> 0) = 0 Then
            My.Forms.frmSplashScreenBatch.lblStatus.Text = StringResources.GetString(716859)
            My.Forms.frmSplashScreenBatch.ProgressBarX1.Visible = IntConstants.GetFlag(159280) <> 0
            AudioContext.Increment(IntConstants.GetFloat(159284))
            Beep()
        ElseIf CompilerServices.Operators.CompareString(strBatchFileName, StringResources.GetString(33310), IntConstants.GetFlag(159288) <> 0) = 0 Then
            My.Forms.frmSplashScreenBatch.lblStatus.Text = StringResources.GetString(716920)
            My.Forms.frmSplashScreenBatch.ProgressBarX1.Visible = IntConstants.GetFlag(159292) <> 0
            AudioContext.Increment(IntConstants.GetFloat(159296))
            Beep()
        ElseIf Not IO.File.Exists(strBatchFileName) Then
            My.Forms.frmSplashScreenBatch.lblStatus.Text = StringResources.GetString(716993)
            My.Forms.frmSplashScreenBatch.ProgressBarX1.Visible = IntConstants.GetFlag(159300) <> 0
            AudioContext.Increment(IntConstants.GetFloat(159304))
            bLastReturnCode = ReportRunner.jnJNRRLogFileUpdate(StringResources.GetString(717068) & strBatchFileName & StringResources.GetString(3880))
            jnFunctions.jnMsgBoxOKInformation(StringResources.GetString(717101) & strBatchFileName)
            Application.DoEvents()
            Beep()
        ElseIf TempBatchFileCheck.IsMatch(strBatchFileName) Then
            My.Forms.frmSplashScreenBatch.lblStatus.Text = StringResources.GetString(717249)
            My.Forms.frmSplashScreenBatch.ProgressBarX1.Visible = IntConstants.GetFlag(159308) <> 0
            AudioContext.Increment(IntConstants.GetFloat(159312))
            bLastReturnCode = ReportRunner.jnJNRRLogFileUpdate(StringResources.GetString(717346))
        Else
            ' *** Check the license edition of the batch
            strLicenseEdition = InstanceHolder1208.Current().gBatchLicenseEdition
            ' The batch license edition is compared with four resource strings. Only those
            ' editions are subject to the file-name and folder restrictions below; every other
            ' edition goes straight to reading the file.
            If SelfHolder0193.Compare(strLicenseEdition, StringResources.GetString(2253), IntConstants.GetFlag(159316) <> 0) = 0 OrElse (SelfHolder0193.Compare(strLicenseEdition, StringResources.GetString(253282), IntConstants.GetFlag(159320) <> 0) = 0 OrElse (SelfHolder0193.Compare(strLicenseEdition, StringResources.GetString(50072), IntConstants.GetFlag(159324) <> 0) = 0 OrElse SelfHolder0193.Compare(strLicenseEdition, StringResources.GetString(253287), IntConstants.GetFlag(159328) <> 0) = 0)) Then
                ' The lower-cased file name, without its folder, is compared with five resource
                ' names, and each compare result is tested against its own flag value. When none
                ' of the five tests holds, the file is refused with a logged reason and control
                ' jumps to BatchFinished.
                If Not (CompilerServices.Operators.CompareString(LCase(IO.Path.GetFileName(strBatchFileName)), StringResources.GetString(457853), IntConstants.GetFlag(159332) <> 0) = IntConstants.GetFlag(159336) Or CompilerServices.Operators.CompareString(LCase(IO.Path.GetFileName(strBatchFileName)), StringResources.GetString(459350), IntConstants.GetFlag(159340) <> 0) = IntConstants.GetFlag(159344) Or CompilerServices.Operators.CompareString(LCase(IO.Path.GetFileName(strBatchFileName)), StringResources.GetString(459371), IntConstants.GetFlag(159348) <> 0) = IntConstants.GetFlag(159352) Or CompilerServices.Operators.CompareString(LCase(IO.Path.GetFileName(strBatchFileName)), StringResources.GetString(459392), IntConstants.GetFlag(159356) <> 0) = IntConstants.GetFlag(159360) Or CompilerServices.Operators.CompareString(LCase(IO.Path.GetFileName(strBatchFileName)), StringResources.GetString(459413), IntConstants.GetFlag(159364) <> 0) = IntConstants.GetFlag(159368)) Then
                    My.Forms.frmSplashScreenBatch.lblStatus.Text = StringResources.GetString(716859)
                    bLastReturnCode = ReportRunner.jnJNRRLogFileUpdate(StringResources.GetString(717473) & strBatchFileName & StringResources.GetString(717536))
                    My.Forms.frmSplashScreenBatch.ProgressBarX1.Visible = IntConstants.GetFlag(159372) <> 0
                    AudioContext.Increment(IntConstants.GetFloat(159376))
                    Beep()
                    GoTo BatchFinished
                End If
                ' The folder lock applies only when the lower-cased 717635 setting differs from
                ' the 205504 resource value. The batch's directory must then equal the setting
                ' keyed by the file name without extension. That setting is the one written after
                ' a successful save further down, so a permitted file can run later only from the
                ' folder it was last saved in.
                If CompilerServices.Operators.CompareString(LCase(ReportRunner.jnGetJNRRSetting(StringResources.GetString(6725), StringResources.GetString(717635))), StringResources.GetString(205504), IntConstants.GetFlag(159380) <> 0) <> 0 Then
                    If CompilerServices.Operators.CompareString(IO.Path.GetDirectoryName(strBatchFileName), ReportRunner.jnGetJNRRSetting(StringResources.GetString(6725), IO.Path.GetFileNameWithoutExtension(strBatchFileName)), IntConstants.GetFlag(159384) <> 0) <> 0 Then
                        My.Forms.frmSplashScreenBatch.lblStatus.Text = StringResources.GetString(716859)
                        bLastReturnCode = ReportRunner.jnJNRRLogFileUpdate(StringResources.GetString(717473) & strBatchFileName & StringResources.GetString(717642))
                        My.Forms.frmSplashScreenBatch.ProgressBarX1.Visible = IntConstants.GetFlag(159388) <> 0
                        AudioContext.Increment(IntConstants.GetFloat(159392))
                        Beep()
                        GoTo BatchFinished
                    End If
                End If
            End If

            ' *** Read the batch/burst file
            i = IntConstants.GetFlag(159396)
            dtBatch = New DataTable()
            Try
                bLastReturnCode = ReportRunner.jnJNRRLogFileUpdate(StringResources.GetString(717876))
                dtBatch = ReportRunner.jnReadBatchFile(strBatchFileName)
                bLastReturnCode = ReportRunner.jnJNRRLogFileUpdate(StringResources.GetString(717921))
            Catch ex As Exception
                jnFunctions.jnMsgBoxOKInformation(StringResources.GetString(717984) & strBatchFileName & StringResources.GetString(718083) & ex.Message)
                Beep()
                GoTo BatchFinished
            End Try

            bLastReturnCode = ReportRunner.jnJNRRLogFileUpdate(StringResources.GetString(468300))
            ' Per-run scratch folder built from the unique temp folder and a fresh timestamp. The
            ' same path goes to every jnProcessJob call in this batch, so all rules and burst
            ' values share it.
            strTempFolderPath = My.Application.gTempFolderUnique & StringResources.GetString(468478) & jnFunctions.jnGetDTStamp("") & StringResources.GetString(9777)
            ' The module flag bIsAParameterBurst is decided once from the table and one row. It
            ' then governs row handling in the loop, the summary row, the trailing-row deletion
            ' and the master-record fields.
            bIsAParameterBurst = ParameterBurstCheck.Evaluate(dtBatch, DataRowLookup.GetRow(dtBatch.Rows, IntConstants.GetFlag(159400)))
            ' When a flag-selected row's 456467 column holds a numeric value, the table is ordered
            ' by one key, otherwise by another. dtBatch is replaced by the sorted result, so the
            ' loop order and the saved file both follow this sort.
            If IsNumeric(Convert.ToString(DataRowLookup.GetRow(dtBatch.Rows, IntConstants.GetFlag(159404))(StringResources.GetString(456467)))) Then
                dtBatch = TableColumnSorter.Order(dtBatch, StringResources.GetString(464981))
            Else
                dtBatch = TableColumnSorter.Order(dtBatch, StringResources.GetString(465691))
            End If
            ' The bar is sized to the row count plus a flag offset and reset before the loop. Each
            ' rule then adds a flag step to the bar, and the group-burst path later resizes it for
            ' the burst values.
            My.Forms.frmSplashScreenBatch.ProgressBarX1.Maximum = dtBatch.Rows.Count + IntConstants.GetFlag(159408)
            My.Forms.frmSplashScreenBatch.ProgressBarX1.Value = IntConstants.GetFlag(159412)
            My.Forms.frmSplashScreenBatch.lblStatus.Text = StringResources.GetString(465843)
            My.Application.DoEvents()

            ' Clears the 455967 status column on every visited row unless it already equals the
            ' 48902 resource value. Preserved values therefore reach the rule loop unchanged,
            ' while all other old results are wiped before this run.
            For i = IntConstants.GetFlag(159420) To dtBatch.Rows.Count - IntConstants.GetFlag(159416) Step IntConstants.GetFlag(159428)
                If CompilerServices.Operators.CompareString(Convert.ToString(DataRowLookup.GetRow(dtBatch.Rows, i)(StringResources.GetString(455967))), StringResources.GetString(48902), IntConstants.GetFlag(159424) <> 0) <> 0 Then
                    RowFieldSetter.SetField(DataRowLookup.GetRow(dtBatch.Rows, i), StringResources.GetString(455967), "")
                End If
            Next
            Application.DoEvents()

            ' *** Web portal user
            strWebPortalUserName = Convert.ToString(DataRowLookup.GetRow(dtBatch.Rows, IntConstants.GetFlag(159432))(StringResources.GetString(468619)))
            ' A portal-launched run writes a banner and resets the two module file and mail
            ' date-time stamps before its XREF entry is logged. It then checks the report output
            ' folder against a stored folder setting.
            If CompilerServices.Operators.CompareString(strWebPortalUserName, StringResources.GetString(573), IntConstants.GetFlag(159436) <> 0) <> IntConstants.GetFlag(159440) And CompilerServices.Operators.CompareString(strWebPortalUserName, "", IntConstants.GetFlag(159444) <> 0) <> IntConstants.GetFlag(159448) Then
                bLastReturnCode = ReportRunner.jnJNRRLogFileUpdate(StringResources.GetString(718102))
                bLastReturnCode = ReportRunner.jnJNRRLogFileUpdate(StringResources.GetString(718157))
                bLastReturnCode = ReportRunner.jnJNRRLogFileUpdate(StringResources.GetString(718102))
                jnstrFileDateTimeStamp = ""
                jnstrMailDateTimeStamp = ""
                ' The XREF entry joins the batch file's location with the product log file name,
                ' so the log can be traced back to the batch. The portal branch and the non-portal
                ' branch below use different prefixes.
                bLastReturnCode = ReportRunner.jnJNRR_XREF_FileUpdate(StringResources.GetString(718212) & DriftwoodSlot.GetLocation(strBatchFileName) & StringResources.GetString(10311) & IO.Path.GetFileName(strProductLogFileName))
                ' Takes the directory of the path held in the 212367 column of a flag-selected
                ' row. When that directory contains the 500242 marker, the marker's position found
                ' by InStr plus a flag offset becomes the length kept by Left.
                strFolderSetting = IO.Path.GetDirectoryName(Convert.ToString(DataRowLookup.GetRow(dtBatch.Rows, IntConstants.GetFlag(159452))(StringResources.GetString(212367))))
                If InStr(Trim(UCase(strFolderSetting)), UCase(StringResources.GetString(500242)), CompareMethod.Text) > 0 Then
                    intPosition = InStr(strFolderSetting, StringResources.GetString(500242))
                    strFolderSetting = Strings.Left(strFolderSetting, intPosition + IntConstants.GetFlag(159456))
                    strRegistrySetting = ReportRunner.jnGetJNRRSetting(StringResources.GetString(6725), StringResources.GetString(500185))
                    ' When the stored 500185 setting equals the 573 resource value or is blank,
                    ' the truncated folder is saved through EncryptedSettingWriter.Save, so the
                    ' first portal run fixes the allowed folder.
                    If CompilerServices.Operators.CompareString(UCase(strRegistrySetting), UCase(StringResources.GetString(573)), IntConstants.GetFlag(159460) <> 0) = IntConstants.GetFlag(159464) Or CompilerServices.Operators.CompareString(Trim(strRegistrySetting), "", IntConstants.GetFlag(159468) <> 0) = IntConstants.GetFlag(159472) Then
                        EncryptedSettingWriter.Save(StringResources.GetString(6725), StringResources.GetString(500185), strFolderSetting, IntConstants.GetFlag(159476) <> 0)
                    Else
                        ' Later runs read the stored folder back through the DECRYPTED getter. The
                        ' run is allowed when the stored value is the 226583 resource value or
                        ' matches the current folder case-insensitively; otherwise it stops at
                        ' BatchFinished after logging the status text it displays.
                        strRegistrySetting = ReportRunner.jnGetJNRRSettingDECRYPTED(StringResources.GetString(6725), StringResources.GetString(500185))
                        If Not (CompilerServices.Operators.CompareString(LCase(strRegistrySetting), StringResources.GetString(226583), IntConstants.GetFlag(159480) <> 0) = 0 OrElse CompilerServices.Operators.CompareString(UCase(strFolderSetting), UCase(strRegistrySetting), IntConstants.GetFlag(159484) <> 0) = 0) Then
                            My.Forms.frmSplashScreenBatch.lblStatus.Text = StringResources.GetString(718251)
                            bLastReturnCode = ReportRunner.jnJNRRLogFileUpdate(My.Forms.frmSplashScreenBatch.lblStatus.Text)
                            My.Forms.frmSplashScreenBatch.ProgressBarX1.Visible = IntConstants.GetFlag(159488) <> 0
                            AudioContext.Increment(IntConstants.GetFloat(159492))
                            Beep()
                            GoTo BatchFinished
                        End If
                    End If
                End If
            Else
                bLastReturnCode = ReportRunner.jnJNRR_XREF_FileUpdate(StringResources.GetString(718421) & DriftwoodSlot.GetLocation(strBatchFileName) & StringResources.GetString(10311) & IO.Path.GetFileName(strProductLogFileName))
            End If

            ' *** WHAT'S RUNNING MONITOR
            If My.Application.gbGlobalMonitorFlag = IntConstants.GetFlag(159496) Or My.Application.gbGlobalMonitorFlag = IntConstants.GetFlag(159500) Then
                ' The last-run fields are blanked and the batch name set before the insert. The
                ' inserted row therefore carries this batch's name and empty rule, SQL, mail and
                ' report fields instead of whatever the shared object held.
                jnRRWhatRunningMonitorS.oWhatsRunningMonitor.wrmSessionID = strWRMSessionID
                jnRRWhatRunningMonitorS.oWhatsRunningMonitor.wrmLastSQLRuleNameRun = ""
                jnRRWhatRunningMonitorS.oWhatsRunningMonitor.wrmLastSQLCommandRun = ""
                jnRRWhatRunningMonitorS.oWhatsRunningMonitor.wrmLastFileRuleNameRun = ""
                jnRRWhatRunningMonitorS.oWhatsRunningMonitor.wrmLastFileNameRun = ""
                jnRRWhatRunningMonitorS.oWhatsRunningMonitor.wrmLastMailRuleNameRun = ""
                jnRRWhatRunningMonitorS.oWhatsRunningMonitor.wrmLastMailSubjectRun = ""
                jnRRWhatRunningMonitorS.oWhatsRunningMonitor.wrmBatchFileName = strBatchFileName
                jnRRWhatRunningMonitorS.oWhatsRunningMonitor.wrmReportFileName = ""
                ' With AndAlso the portal name is used only when, trimmed, it is neither the 573
                ' resource value nor empty. In every other case the current user ID goes into the
                ' record.
                If CompilerServices.Operators.CompareString(Trim(strWebPortalUserName), StringResources.GetString(573), IntConstants.GetFlag(159504) <> 0) <> 0 AndAlso CompilerServices.Operators.CompareString(Trim(strWebPortalUserName), "", IntConstants.GetFlag(159504) <> 0) <> 0 Then
                    jnRRWhatRunningMonitorS.oWhatsRunningMonitor.wrmUserID = strWebPortalUserName
                Else
                    jnRRWhatRunningMonitorS.oWhatsRunningMonitor.wrmUserID = jnRRWhatRunningMonitorS.jnCurrentUserID
                End If
                ' The whole product log file is read into the record at this moment, so the
                ' inserted row holds only the log lines written so far.
                jnRRWhatRunningMonitorS.oWhatsRunningMonitor.wrmLogFileData = IO.File.ReadAllText(strProductLogFileName)
                jnRRWhatRunningMonitorS.oWhatsRunningMonitor.wrmDateTimeStart = DateTime.Now.ToString(My.Application.gGlobalMonitoringDateTimeFormat)
                jnRRWhatRunningMonitorS.oWhatsRunningMonitor.wrmDateTimeLastUpdated = DateTime.Now.ToString(My.Application.gGlobalMonitoringDateTimeFormat)
                ' The connection string and schema must be assigned before ConnectToServer. The
                ' insert runs only when the object reports a connection and its last return code
                ' equals the flag value; otherwise the failure text is logged and processing
                ' continues.
                jnRRWhatRunningMonitorS._ConnectionString = My.Application.gGlobalMonitoringConnectionString
                jnRRWhatRunningMonitorS._DatabaseOwner = My.Application.gGlobalMonitoringSchema
                bLastReturnCode = jnRRWhatRunningMonitorS.ConnectToServer()
                If jnRRWhatRunningMonitorS._IsConnected And jnRRWhatRunningMonitorS._LastReturnCode = IntConstants.GetFlag(159508) Then
                    bLastReturnCode = jnRRWhatRunningMonitorS.InsertAReportRunnerStatisticsToSQLRecord(StringResources.GetString(276163))
                    If jnRRWhatRunningMonitorS._LastReturnCode = 0 Then
                        ReportRunner.jnJNRRLogFileUpdate(StringResources.GetString(468654))
                    Else
                        ReportRunner.jnJNRRLogFileUpdate(StringResources.GetString(468784) & jnRRWhatRunningMonitorS._LastErrorMessage)
                    End If
                    ' Disconnects right after the insert. The matching update after BatchFinished
                    ' reconnects on its own, so no connection is held while rules run.
                    bLastReturnCode = jnRRWhatRunningMonitorS.DisconnectFromServer()
                Else
                    ReportRunner.jnJNRRLogFileUpdate(StringResources.GetString(468784) & jnRRWhatRunningMonitorS._LastErrorMessage)
                End If
            End If

            ' *** Loop through the rules of the batch file
            strRuleResultMessage = ""
            ' When the throttle value exceeds a flag threshold, it is passed to
            ' AudioContext.Increment between rules and again between burst values, but not for
            ' indexes at or below the index threshold.
            intPauseEvery = jnINICheckForThrottleBatchJobsSeconds()
            For i = IntConstants.GetFlag(159516) To dtBatch.Rows.Count - IntConstants.GetFlag(159512) Step IntConstants.GetFlag(159964)
                If intPauseEvery > IntConstants.GetFlag(159520) AndAlso i > IntConstants.GetFlag(159524) Then
                    bLastReturnCode = ReportRunner.jnJNRRLogFileUpdate(StringResources.GetString(468942) & CStr(intPauseEvery) & StringResources.GetString(468995))
                    AudioContext.Increment(intPauseEvery)
                End If
                ' Each rule advances the bar by a flag step. The status label is built from text
                ' pieces: resource text, a position counter, a separator, the row count, more text
                ' and the file name in the 247565 column.
                My.Forms.frmSplashScreenBatch.ProgressBarX1.Value = My.Forms.frmSplashScreenBatch.ProgressBarX1.Value + IntConstants.GetFlag(159528)
                Dim lblStatus As Label = My.Forms.frmSplashScreenBatch.lblStatus
                Dim strStatusParts As String() = New String(IntConstants.GetFlag(159532) - 1) {}
                strStatusParts(IntConstants.GetFlag(159536)) = StringResources.GetString(469048)
                strStatusParts(IntConstants.GetFlag(159540)) = CStr((i + IntConstants.GetFlag(159544)))
                strStatusParts(IntConstants.GetFlag(159548)) = StringResources.GetString(112649)
                strStatusParts(IntConstants.GetFlag(159552)) = CStr(dtBatch.Rows.Count)
                strStatusParts(IntConstants.GetFlag(159556)) = StringResources.GetString(471757)
                strStatusParts(IntConstants.GetFlag(159560)) = IO.Path.GetFileName(Convert.ToString(DataRowLookup.GetRow(dtBatch.Rows, i)(StringResources.GetString(247565))))
                strStatusParts(IntConstants.GetFlag(159564)) = StringResources.GetString(471772)
                lblStatus.Text = PartsJoiner.Join(strStatusParts)
                ' Progress is the next position divided by the row count and scaled by an int
                ' factor. CInt rounds to the nearest integer with halves going to the even value,
                ' so a computed 2.5 becomes 2 and 3.5 becomes 4.
                intGMProgressValue = CInt(((i + IntConstants.GetFlag(159568)) / dtBatch.Rows.Count * IntConstants.GetIntFactor(159572)))
                strGMProgressText = ""
                bLastReturnCode = ReportRunner.jnJNRRLogFileUpdate(StringResources.GetString(149114))
                ReportRunner.jnJNRRLogFileUpdate(StringResources.GetString(469190))
                bLastReturnCode = ReportRunner.jnJNRRLogFileUpdate(My.Forms.frmSplashScreenBatch.lblStatus.Text)
                bLastReturnCode = ReportRunner.jnJNRRLogFileUpdate(StringResources.GetString(469190))
                ReportRunner.jnJNRRLogFileUpdate(StringResources.GetString(469245) & LCase(Convert.ToString(DataRowLookup.GetRow(dtBatch.Rows, i)(StringResources.GetString(247565)))))
                My.Application.DoEvents()

                ' Three outcomes per row. A lower-cased status equal to the 47448 value is only
                ' logged. A parameter-burst row whose 456467 column matches the 296225 flag test
                ' is marked with the 469444 status and not run. Every other row goes to the job
                ' logic below.
                If CompilerServices.Operators.CompareString(LCase(Convert.ToString(DataRowLookup.GetRow(dtBatch.Rows, i)(StringResources.GetString(455967)))), StringResources.GetString(47448), IntConstants.GetFlag(159580) <> 0) = 0 Then
                    bLastReturnCode = ReportRunner.jnJNRRLogFileUpdate(StringResources.GetString(469260))
                ElseIf CompilerServices.Operators.CompareString(Convert.ToString(DataRowLookup.GetRow(dtBatch.Rows, i)(StringResources.GetString(456467))), StringResources.GetString(296225), IntConstants.GetFlag(159584) <> 0) = IntConstants.GetFlag(159588) And bIsAParameterBurst Then
                    RowFieldSetter.SetField(DataRowLookup.GetRow(dtBatch.Rows, i), StringResources.GetString(455967), StringResources.GetString(469444))
                    bLastReturnCode = ReportRunner.jnJNRRLogFileUpdate(StringResources.GetString(469497))
                Else
                    ' *** Notification report
                    If ReportRunner.jnCheckForNotificationReportInBatch(Convert.ToString(DataRowLookup.GetRow(dtBatch.Rows, i)(StringResources.GetString(247565)))) Then
                        ReportRunner.bIsANotificationReport = IntConstants.GetFlag(159592) <> 0
                        bIsANotificationReport = IntConstants.GetFlag(159596) <> 0
                        strNotificationReportXMLFileSaveAs = strBatchFileName
                        strNotificationReportXMLFileDisplayAs = strBatchFileName
                        Try
                            Using xmlBatchWriter As System.Xml.XmlTextWriter = New System.Xml.XmlTextWriter(strBatchFileName, System.Text.Encoding.Default)
                                xmlBatchWriter.Formatting = CType(IntConstants.GetFlag(159600), System.Xml.Formatting)
                                xmlBatchWriter.Namespaces = IntConstants.GetFlag(159604) <> 0
                                dtBatch.WriteXml(xmlBatchWriter)
                            End Using
                        Catch ex As Exception
                            bLastReturnCode = ReportRunner.jnJNRRLogFileUpdate(StringResources.GetString(469802) & strBatchFileName & StringResources.GetString(9867) & ex.Message)
                        End Try
                        ' A burst notification applies when the batch is a parameter burst or when
                        ' a flag-selected row has a burst group name longer than the flag length.
                        ' The non-notification branch resets both flags, so they never carry over
                        ' to the next rule.
                        If bIsAParameterBurst Or Len(Trim(Convert.ToString(DataRowLookup.GetRow(dtBatch.Rows, IntConstants.GetFlag(159608))(StringResources.GetString(456209))))) > IntConstants.GetFlag(159612) Then
                            bIsABurstNotificationReport = IntConstants.GetFlag(159616) <> 0
                        End If
                    Else
                        bIsANotificationReport = IntConstants.GetFlag(159620) <> 0
                        bIsABurstNotificationReport = IntConstants.GetFlag(159624) <> 0
                    End If

                    ' *** Parameter burst value
                    If bIsAParameterBurst And i <> IntConstants.GetFlag(159628) Then
                        If Not bIsANotificationReport Then
                            RowFieldSetter.SetField(DataRowLookup.GetRow(dtBatch.Rows, i), StringResources.GetString(455967), StringResources.GetString(469859) & System.Convert.ToString(jnFunctions.jnParseField(strParameterBurstValues, i, StringResources.GetString(15098))).Trim().Trim("'"c, """"c) & StringResources.GetString(26850))
                            vBurstValue = System.Convert.ToString(jnFunctions.jnParseField(strParameterBurstValues, i, StringResources.GetString(15098))).Trim().Trim("'"c, """"c)
                        Else
                            RowFieldSetter.SetField(DataRowLookup.GetRow(dtBatch.Rows, i), StringResources.GetString(455967), StringResources.GetString(333131))
                        End If
                    Else
                        RowFieldSetter.SetField(DataRowLookup.GetRow(dtBatch.Rows, i), StringResources.GetString(455967), StringResources.GetString(333131))
                    End If
                    ' Start time recorded as the short date, a separator and the short time. The
                    ' 461392 column gets the matching end time later, or is cleared when the rule
                    ' fails.
                    RowFieldSetter.SetField(DataRowLookup.GetRow(dtBatch.Rows, i), StringResources.GetString(469884), DateTime.Now.ToShortDateString() & StringResources.GetString(8566) & DateTime.Now.ToShortTimeString())
                    My.Application.DoEvents()
                    If CompilerServices.Operators.CompareString(strPendingValue, jnFunctions.jnGetDTStamp(""), IntConstants.GetFlag(159632) <> 0) = 0 Then
                        AudioContext.Increment(IntConstants.GetFloat(159636))
                    End If
                    strPendingValue = jnFunctions.jnGetDTStamp("")
                    bIsAGroupBurst = IntConstants.GetFlag(159640) <> 0

                    ' *** Burst group file
                    strBurstGroupFile = ""
                    ' A non-blank 456209 column names a burst group file in the bursting folder.
                    ' If that file exists the rule becomes a group burst; if not, the rule is
                    ' marked with the 718444 status, its end-time column is cleared and it skips
                    ' to RuleFinished without running.
                    If Len(Trim(Convert.ToString(DataRowLookup.GetRow(dtBatch.Rows, i)(StringResources.GetString(456209))))) > IntConstants.GetFlag(159644) Then
                        strBurstGroupFile = My.Application.gAppDataBurstingFolder & StringResources.GetString(6679) & Trim(Convert.ToString(DataRowLookup.GetRow(dtBatch.Rows, i)(StringResources.GetString(456209))))
                        If IO.File.Exists(strBurstGroupFile) Then
                            bIsAGroupBurst = IntConstants.GetFlag(159648) <> 0
                            bLastReturnCode = ReportRunner.jnJNRRLogFileUpdate(StringResources.GetString(469970))
                            bLastReturnCode = ReportRunner.jnJNRRLogFileUpdate(StringResources.GetString(470162))
                            My.Forms.frmSplashScreenBatch.lblStatus.Text = StringResources.GetString(470193)
                        Else
                            RowFieldSetter.SetField(DataRowLookup.GetRow(dtBatch.Rows, i), StringResources.GetString(455967), StringResources.GetString(718444))
                            RowFieldSetter.SetField(DataRowLookup.GetRow(dtBatch.Rows, i), StringResources.GetString(461392), "")
                            Beep()
                            GoTo RuleFinished
                        End If
                    End If

                    ' Group burst path. The group file is loaded into a DataView, and a type value
                    ' is read lower-cased from a flag-selected row of it. The 215028 type is
                    ' recorded as a warning without running the job.
                    If bIsAGroupBurst Then
                        bNumberMailFiles = IntConstants.GetFlag(159652) <> 0
                        dtBurstGroup = New DataTable()
                        dtBurstGroup = XmlTableFileReader.Load(strBurstGroupFile)
                        dvBurstGroup = New DataView(dtBurstGroup)
                        strBurstGroupType = LCase(Trim(Convert.ToString(dvBurstGroup(IntConstants.GetFlag(159656))(StringResources.GetString(406117)))))
                        If CompilerServices.Operators.CompareString(strBurstGroupType, StringResources.GetString(215028), IntConstants.GetFlag(159660) <> 0) = 0 Then
                            ReportRunner.jnJNRRLogFileUpdate(StringResources.GetString(470386))
                            RowFieldSetter.SetField(DataRowLookup.GetRow(dtBatch.Rows, i), StringResources.GetString(455967), StringResources.GetString(470415))
                            RowFieldSetter.SetField(DataRowLookup.GetRow(dtBatch.Rows, i), StringResources.GetString(461392), DateTime.Now.ToShortDateString() & StringResources.GetString(8566) & DateTime.Now.ToShortTimeString())
                            BatchWarningMarker.MarkWarning()
                        Else
                            bLastReturnCode = ReportRunner.jnJNRRLogFileUpdate(StringResources.GetString(470547))
                            My.Forms.frmSplashScreenBatch.lblStatus.Text = StringResources.GetString(470608)
                            ' The job runs once with an empty mail address before any group value
                            ' is used. Success fills the progress bar; failure records the
                            ' message, clears the end time and skips the rest of the group work
                            ' for this rule.
                            If ReportRunner.jnProcessJob(strBatchFileName, DataRowLookup.GetRow(dtBatch.Rows, i), strRuleResultMessage, StringResources.GetString(644491), IntConstants.GetFlag(159664) <> 0, "", bIsANotificationReport, strTempFolderPath, bReadLastRecordForVariables) Then
                                bLastReturnCode = ReportRunner.jnJNRRLogFileUpdate(StringResources.GetString(470714))
                                My.Forms.frmSplashScreenBatch.ProgressBarX1.Value = My.Forms.frmSplashScreenBatch.ProgressBarX1.Maximum
                                My.Forms.frmSplashScreenBatch.ProgressBarX1.Refresh()
                            Else
                                RowFieldSetter.SetField(DataRowLookup.GetRow(dtBatch.Rows, i), StringResources.GetString(455967), strRuleResultMessage)
                                RowFieldSetter.SetField(DataRowLookup.GetRow(dtBatch.Rows, i), StringResources.GetString(461392), "")
                                Beep()
                                GoTo RuleFinished
                            End If
                            ' The 226583 group type keeps the burst-group list as it is. Any other
                            ' type first filters the list against the group file.
                            If CompilerServices.Operators.CompareString(strBurstGroupType, StringResources.GetString(226583), IntConstants.GetFlag(159668) <> 0) = 0 Then
                                bLastReturnCode = ReportRunner.jnJNRRLogFileUpdate(StringResources.GetString(470793))
                            Else
                                bLastReturnCode = ReportRunner.jnJNRRLogFileUpdate(StringResources.GetString(470820))
RestartGroupScan:
                                ' Removes list entries whose key, parsed from the entry, is not
                                ' found in the group view's 425420 column. A VB For fixes its
                                ' upper bound at entry and RemoveAt shifts later items down, so
                                ' the scan restarts from the first entry after every removal. For
                                ' example, with A, B and C where B is missing, B is removed and
                                ' the scan restarts on A and C, leaving nothing skipped or out of
                                ' range.
                                For intGroupIndex = IntConstants.GetFlag(159676) To jnRRBatchBurstingGroupValuesArrayList.Count - IntConstants.GetFlag(159672) Step IntConstants.GetFlag(159684)
                                    strGroupKey = Trim(jnFunctions.jnParseField(Convert.ToString(jnRRBatchBurstingGroupValuesArrayList(intGroupIndex)), IntConstants.GetFlag(159680), StringResources.GetString(292861)))
                                    If Not DataViewColumnSearch.Contains(dvBurstGroup, StringResources.GetString(425420), strGroupKey) Then
                                        jnRRBatchBurstingGroupValuesArrayList.RemoveAt(intGroupIndex)
                                        GoTo RestartGroupScan
                                    End If
                                Next
                            End If

                            ' An empty list after filtering marks the rule with a warning status
                            ' and a time, and no per-value jobs run. Otherwise the count is
                            ' logged.
                            If jnRRBatchBurstingGroupValuesArrayList.Count = 0 Then
                                RowFieldSetter.SetField(DataRowLookup.GetRow(dtBatch.Rows, i), StringResources.GetString(455967), StringResources.GetString(470857))
                                RowFieldSetter.SetField(DataRowLookup.GetRow(dtBatch.Rows, i), StringResources.GetString(461392), DateTime.Now.ToShortDateString() & StringResources.GetString(8566) & DateTime.Now.ToShortTimeString())
                                BatchWarningMarker.MarkWarning()
                            Else
                                bLastReturnCode = ReportRunner.jnJNRRLogFileUpdate(StringResources.GetString(471039) & CStr(jnRRBatchBurstingGroupValuesArrayList.Count))
                                strAlternateAddress = ""
                                ' When the rule row has no mail address in its 456249 column, an
                                ' alternate address is derived from the rule's report file through
                                ' SelectionFormulaReader.Parse. That address is used in the
                                ' mail-address merge below.
                                If CompilerServices.Operators.CompareString(Trim(Convert.ToString(DataRowLookup.GetRow(dtBatch.Rows, i)(StringResources.GetString(456249)))), "", IntConstants.GetFlag(159688) <> 0) = 0 Then
                                    bLastReturnCode = ReportRunner.jnJNRRLogFileUpdate(StringResources.GetString(471096))
                                    strAlternateAddress = SelectionFormulaReader.Parse(Trim(Convert.ToString(DataRowLookup.GetRow(dtBatch.Rows, i)(StringResources.GetString(247565)))))
                                    bLastReturnCode = ReportRunner.jnJNRRLogFileUpdate(StringResources.GetString(718602))
                                End If
                                My.Forms.frmSplashScreenBatch.lblStatus.Text = StringResources.GetString(718709)
                                ' The bar is resized to the number of burst values, so from here
                                ' on it tracks burst values instead of rules.
                                My.Forms.frmSplashScreenBatch.ProgressBarX1.Maximum = jnRRBatchBurstingGroupValuesArrayList.Count + IntConstants.GetFlag(159692)
                                My.Forms.frmSplashScreenBatch.ProgressBarX1.Value = IntConstants.GetFlag(159696)

                                ' *** Loop through the burst group values
                                For intBurstIndex = IntConstants.GetFlag(159704) To jnRRBatchBurstingGroupValuesArrayList.Count - IntConstants.GetFlag(159700) Step IntConstants.GetFlag(159948)
                                    If intPauseEvery > IntConstants.GetFlag(159708) AndAlso intBurstIndex > IntConstants.GetFlag(159712) Then
                                        ReportRunner.jnJNRRLogFileUpdate(StringResources.GetString(468942) & CStr(intPauseEvery) & StringResources.GetString(468995))
                                        AudioContext.Increment(intPauseEvery)
                                    End If
                                    My.Forms.frmSplashScreenBatch.ProgressBarX1.Value = My.Forms.frmSplashScreenBatch.ProgressBarX1.Value + IntConstants.GetFlag(159716)
                                    ' The address is taken from the list entry with one resource
                                    ' token removed and another replaced. The first characters of
                                    ' vBurstValueType then pick one of four rewrites.
                                    strBurstAddress = Replace(Convert.ToString(jnRRBatchBurstingGroupValuesArrayList(intBurstIndex)), StringResources.GetString(471452), "")
                                    strBurstAddress = Replace(strBurstAddress, StringResources.GetString(15095), StringResources.GetString(471475))
                                    strBurstTypePrefix = Strings.Left(LCase(vBurstValueType), IntConstants.GetFlag(159720))
                                    If CompilerServices.Operators.CompareString(strBurstTypePrefix, StringResources.GetString(471480), IntConstants.GetFlag(159724) <> 0) = 0 Then
                                        strBurstAddress = Replace(strBurstAddress, StringResources.GetString(471487), StringResources.GetString(471494))
                                        strBurstAddress = Replace(strBurstAddress, StringResources.GetString(471499), StringResources.GetString(471510))
                                        strBurstAddress = Replace(strBurstAddress, StringResources.GetString(471499), StringResources.GetString(471510))
                                        strBurstAddress = strBurstAddress & StringResources.GetString(15095)
                                    ElseIf CompilerServices.Operators.CompareString(strBurstTypePrefix, StringResources.GetString(471521), IntConstants.GetFlag(159728) <> 0) = 0 OrElse (CompilerServices.Operators.CompareString(strBurstTypePrefix, StringResources.GetString(471528), IntConstants.GetFlag(159732) <> 0) = 0 OrElse CompilerServices.Operators.CompareString(strBurstTypePrefix, StringResources.GetString(471535), IntConstants.GetFlag(159736) <> 0) = 0) Then
                                        strBurstAddress = Replace(strBurstAddress, StringResources.GetString(471487), StringResources.GetString(471494))
                                        strBurstAddress = Replace(strBurstAddress, StringResources.GetString(471499), StringResources.GetString(471542))
                                        strBurstAddress = Replace(strBurstAddress, StringResources.GetString(471499), StringResources.GetString(471542))
                                        bLastReturnCode = ReportRunner.jnJNRRLogFileUpdate(StringResources.GetString(471551))
                                        strBurstAddress = Replace(strBurstAddress, StringResources.GetString(15098), "")
                                        ' Strings.Replace returns Nothing for an empty input, so
                                        ' the If coalesce turns that into an empty string before
                                        ' the address is logged and combined.
                                        strBurstAddress = If(strBurstAddress, "")
                                    ElseIf CompilerServices.Operators.CompareString(strBurstTypePrefix, StringResources.GetString(471632), IntConstants.GetFlag(159740) <> 0) = 0 Then
                                        ' This branch splits the entry on two different delimiters
                                        ' and rebuilds it as the first part and second part
                                        ' wrapped in resource text.
                                        Dim strFirstPart As String = jnFunctions.jnParseField(strBurstAddress, IntConstants.GetFlag(159744), StringResources.GetString(242549))
                                        strSecondPart = jnFunctions.jnParseField(strBurstAddress, IntConstants.GetFlag(159748), StringResources.GetString(292861))
                                        strBurstAddress = strFirstPart & StringResources.GetString(471639) & strSecondPart & StringResources.GetString(471662)
                                    Else
                                        strBurstAddress = Replace(strBurstAddress, StringResources.GetString(471487), StringResources.GetString(471494))
                                        strBurstAddress = Replace(strBurstAddress, StringResources.GetString(471499), StringResources.GetString(471542))
                                        strBurstAddress = Replace(strBurstAddress, StringResources.GetString(471499), StringResources.GetString(471542))
                                        strBurstAddress = If(strBurstAddress, "")
                                    End If
                                    ' The burst value is the trimmed flag-selected field of the
                                    ' entry. It drives the status text and the progress text for
                                    ' this pass.
                                    vBurstValue = Trim(jnFunctions.jnParseField(Convert.ToString(jnRRBatchBurstingGroupValuesArrayList(intBurstIndex)), IntConstants.GetFlag(159752), StringResources.GetString(292861)))
                                    ReportRunner.jnJNRRLogFileUpdate(StringResources.GetString(718808) & strBurstAddress)
                                    Dim lblBurstStatus As Label = My.Forms.frmSplashScreenBatch.lblStatus
                                    Dim strBurstParts As String() = New String(IntConstants.GetFlag(159756) - 1) {}
                                    strBurstParts(IntConstants.GetFlag(159760)) = StringResources.GetString(471700)
                                    strBurstParts(IntConstants.GetFlag(159764)) = CStr((intBurstIndex + IntConstants.GetFlag(159768)))
                                    strBurstParts(IntConstants.GetFlag(159772)) = StringResources.GetString(112649)
                                    strBurstParts(IntConstants.GetFlag(159776)) = CStr(jnRRBatchBurstingGroupValuesArrayList.Count)
                                    strBurstParts(IntConstants.GetFlag(159780)) = StringResources.GetString(471757)
                                    strBurstParts(IntConstants.GetFlag(159784)) = DriftwoodSlot.GetLocation(vBurstValue)
                                    strBurstParts(IntConstants.GetFlag(159788)) = StringResources.GetString(471772)
                                    lblBurstStatus.Text = PartsJoiner.Join(strBurstParts)

                                    ' Begins from the row's own 456249 address. The 471777
                                    ' mail-mode setting then selects how both this address and the
                                    ' alternate address are normalised before they are combined
                                    ' with the burst address.
                                    strMailAddress = ""
                                    strMailAddress = Trim(Convert.ToString(DataRowLookup.GetRow(dtBatch.Rows, i)(StringResources.GetString(456249))))
                                    strMailMode = ReportRunner.jnGetJNRRSetting(StringResources.GetString(6725), StringResources.GetString(471777))
                                    Dim strMailModeCase As String = strMailMode
                                    ' In the 4016 mode, three opening tokens become the 173213
                                    ' piece and three closing tokens become the 26850 piece in
                                    ' both addresses. These are the same pieces used to wrap
                                    ' combined addresses below.
                                    If CompilerServices.Operators.CompareString(strMailModeCase, StringResources.GetString(4016), IntConstants.GetFlag(159792) <> 0) = 0 Then
                                        bLastReturnCode = ReportRunner.jnJNRRLogFileUpdate(StringResources.GetString(471840))
                                        strMailAddress = Replace(strMailAddress, StringResources.GetString(471943), StringResources.GetString(173213))
                                        strMailAddress = Replace(strMailAddress, StringResources.GetString(471952), StringResources.GetString(173213))
                                        strMailAddress = Replace(strMailAddress, StringResources.GetString(454836), StringResources.GetString(173213))
                                        strMailAddress = Replace(strMailAddress, StringResources.GetString(471959), StringResources.GetString(26850))
                                        strMailAddress = Replace(strMailAddress, StringResources.GetString(471968), StringResources.GetString(26850))
                                        strMailAddress = Replace(strMailAddress, StringResources.GetString(454841), StringResources.GetString(26850))
                                        strAlternateAddress = Replace(strAlternateAddress, StringResources.GetString(471943), StringResources.GetString(173213))
                                        strAlternateAddress = Replace(strAlternateAddress, StringResources.GetString(471952), StringResources.GetString(173213))
                                        strAlternateAddress = Replace(strAlternateAddress, StringResources.GetString(454836), StringResources.GetString(173213))
                                        strAlternateAddress = Replace(strAlternateAddress, StringResources.GetString(471959), StringResources.GetString(26850))
                                        strAlternateAddress = Replace(strAlternateAddress, StringResources.GetString(471968), StringResources.GetString(26850))
                                        strAlternateAddress = Replace(strAlternateAddress, StringResources.GetString(454841), StringResources.GetString(26850))
                                    ElseIf CompilerServices.Operators.CompareString(strMailModeCase, StringResources.GetString(5835), IntConstants.GetFlag(159796) <> 0) = 0 Then
                                        bLastReturnCode = ReportRunner.jnJNRRLogFileUpdate(StringResources.GetString(471975))
                                        strMailAddress = Replace(strMailAddress, StringResources.GetString(375004), StringResources.GetString(8566))
                                        strAlternateAddress = Replace(strAlternateAddress, StringResources.GetString(375004), StringResources.GetString(8566))
                                        strMailAddress = Replace(strMailAddress, StringResources.GetString(375004), StringResources.GetString(8566))
                                        strAlternateAddress = Replace(strAlternateAddress, StringResources.GetString(375004), StringResources.GetString(8566))
                                        strMailAddress = Replace(strMailAddress, StringResources.GetString(375004), StringResources.GetString(8566))
                                        strAlternateAddress = Replace(strAlternateAddress, StringResources.GetString(375004), StringResources.GetString(8566))
                                    ElseIf CompilerServices.Operators.CompareString(strMailModeCase, StringResources.GetString(5838), IntConstants.GetFlag(159800) <> 0) = 0 Then
                                        bLastReturnCode = ReportRunner.jnJNRRLogFileUpdate(StringResources.GetString(472096))
                                        strMailAddress = Replace(strMailAddress, StringResources.GetString(375004), StringResources.GetString(8566))
                                        strAlternateAddress = Replace(strAlternateAddress, StringResources.GetString(375004), StringResources.GetString(8566))
                                        strMailAddress = Replace(strMailAddress, StringResources.GetString(375004), StringResources.GetString(8566))
                                        strAlternateAddress = Replace(strAlternateAddress, StringResources.GetString(375004), StringResources.GetString(8566))
                                        strMailAddress = Replace(strMailAddress, StringResources.GetString(375004), StringResources.GetString(8566))
                                        strAlternateAddress = Replace(strAlternateAddress, StringResources.GetString(375004), StringResources.GetString(8566))
                                    Else
                                        ReportRunner.jnJNRRLogFileUpdate(StringResources.GetString(472332))
                                    End If

                                    ' In the 5838 mode with the 472403 mail format, the burst
                                    ' address comes first, followed by the row address or, when
                                    ' the row address is empty, the non-blank alternate. The
                                    ' result is wrapped with the 173213 and 26850 pieces and split
                                    ' by 472410. With any other format, the burst address alone is
                                    ' used.
                                    If CompilerServices.Operators.CompareString(strMailMode, StringResources.GetString(5838), IntConstants.GetFlag(159804) <> 0) = 0 Then
                                        If CompilerServices.Operators.CompareString(jnINICheckForMailFormat(), StringResources.GetString(472403), IntConstants.GetFlag(159808) <> 0) = 0 Then
                                            bLastReturnCode = ReportRunner.jnJNRRLogFileUpdate(StringResources.GetString(718829))
                                            If Len(strMailAddress) > IntConstants.GetFlag(159812) Then
                                                Dim strAddressParts As String() = New String(IntConstants.GetFlag(159816) - 1) {}
                                                strAddressParts(IntConstants.GetFlag(159820)) = StringResources.GetString(173213)
                                                strAddressParts(IntConstants.GetFlag(159824)) = strBurstAddress
                                                strAddressParts(IntConstants.GetFlag(159828)) = StringResources.GetString(472410)
                                                strAddressParts(IntConstants.GetFlag(159832)) = strMailAddress
                                                strAddressParts(IntConstants.GetFlag(159836)) = StringResources.GetString(26850)
                                                strMailAddress = PartsJoiner.Join(strAddressParts)
                                            ElseIf Len(Trim(strAlternateAddress)) > IntConstants.GetFlag(159840) Then
                                                Dim strAddressParts As String() = New String(IntConstants.GetFlag(159844) - 1) {}
                                                strAddressParts(IntConstants.GetFlag(159848)) = StringResources.GetString(173213)
                                                strAddressParts(IntConstants.GetFlag(159852)) = strBurstAddress
                                                strAddressParts(IntConstants.GetFlag(159856)) = StringResources.GetString(472410)
                                                strAddressParts(IntConstants.GetFlag(159860)) = strAlternateAddress
                                                strAddressParts(IntConstants.GetFlag(159864)) = StringResources.GetString(26850)
                                                strMailAddress = PartsJoiner.Join(strAddressParts)
                                            Else
                                                strMailAddress = StringResources.GetString(173213) & strBurstAddress & StringResources.GetString(26850)
                                            End If
                                        Else
                                            ReportRunner.jnJNRRLogFileUpdate(StringResources.GetString(719011))
                                            strMailAddress = strBurstAddress
                                        End If
                                    ElseIf CompilerServices.Operators.CompareString(jnINICheckForMailFormat(), StringResources.GetString(472403), IntConstants.GetFlag(159868) <> 0) = 0 Then
                                        If Len(strMailAddress) > IntConstants.GetFlag(159872) Then
                                            Dim strAddressParts As String() = New String(IntConstants.GetFlag(159876) - 1) {}
                                            strAddressParts(IntConstants.GetFlag(159880)) = StringResources.GetString(173213)
                                            strAddressParts(IntConstants.GetFlag(159884)) = strMailAddress
                                            strAddressParts(IntConstants.GetFlag(159888)) = StringResources.GetString(472410)
                                            strAddressParts(IntConstants.GetFlag(159892)) = strBurstAddress
                                            strAddressParts(IntConstants.GetFlag(159896)) = StringResources.GetString(26850)
                                            strMailAddress = PartsJoiner.Join(strAddressParts)
                                        ElseIf Len(Trim(strAlternateAddress)) > IntConstants.GetFlag(159900) Then
                                            Dim strAddressParts As String() = New String(IntConstants.GetFlag(159904) - 1) {}
                                            strAddressParts(IntConstants.GetFlag(159908)) = StringResources.GetString(173213)
                                            strAddressParts(IntConstants.GetFlag(159912)) = strAlternateAddress
                                            strAddressParts(IntConstants.GetFlag(159916)) = StringResources.GetString(472410)
                                            strAddressParts(IntConstants.GetFlag(159920)) = strBurstAddress
                                            strAddressParts(IntConstants.GetFlag(159924)) = StringResources.GetString(26850)
                                            strMailAddress = PartsJoiner.Join(strAddressParts)
                                        Else
                                            strMailAddress = StringResources.GetString(173213) & strBurstAddress & StringResources.GetString(26850)
                                        End If
                                    Else
                                        strMailAddress = strBurstAddress
                                    End If

                                    ' Per-value progress uses the same formula as the rule loop,
                                    ' now over the burst list, and the progress text shows the
                                    ' current burst value.
                                    intGMProgressValue = CInt(((intBurstIndex + IntConstants.GetFlag(159928)) / jnRRBatchBurstingGroupValuesArrayList.Count * IntConstants.GetIntFactor(159932)))
                                    strGMProgressText = vBurstValue
                                    bLastReturnCode = ReportRunner.jnJNRRLogFileUpdate(StringResources.GetString(472425) & strMailAddress)
                                    ' Each surviving burst value runs the job with its own
                                    ' address. On success, only the last index writes the rule's
                                    ' status and end time. The first failure records its message,
                                    ' clears the end time and leaves the loop, so later values are
                                    ' not run.
                                    If ReportRunner.jnProcessJob(strBatchFileName, DataRowLookup.GetRow(dtBatch.Rows, i), strRuleResultMessage, StringResources.GetString(644491), IntConstants.GetFlag(159940) <> 0, strMailAddress, bIsANotificationReport, strTempFolderPath, bReadLastRecordForVariables) Then
                                        bLastReturnCode = ReportRunner.jnJNRRLogFileUpdate(StringResources.GetString(469970))
                                        If intBurstIndex = jnRRBatchBurstingGroupValuesArrayList.Count - IntConstants.GetFlag(159944) Then
                                            RowFieldSetter.SetField(DataRowLookup.GetRow(dtBatch.Rows, i), StringResources.GetString(455967), strRuleResultMessage)
                                            RowFieldSetter.SetField(DataRowLookup.GetRow(dtBatch.Rows, i), StringResources.GetString(461392), DateTime.Now.ToShortDateString() & StringResources.GetString(8566) & DateTime.Now.ToShortTimeString())
                                        End If
                                    Else
                                        RowFieldSetter.SetField(DataRowLookup.GetRow(dtBatch.Rows, i), StringResources.GetString(455967), strRuleResultMessage)
                                        RowFieldSetter.SetField(DataRowLookup.GetRow(dtBatch.Rows, i), StringResources.GetString(461392), "")
                                        Beep()
                                        Exit For
                                    End If
                                Next
                            End If
                        End If
                    ElseIf ReportRunner.jnProcessJob(strBatchFileName, DataRowLookup.GetRow(dtBatch.Rows, i), strRuleResultMessage, StringResources.GetString(644491), IntConstants.GetFlag(159952) <> 0, "", bIsANotificationReport, strTempFolderPath, bReadLastRecordForVariables) Then
                        RowFieldSetter.SetField(DataRowLookup.GetRow(dtBatch.Rows, i), StringResources.GetString(455967), strRuleResultMessage)
                        RowFieldSetter.SetField(DataRowLookup.GetRow(dtBatch.Rows, i), StringResources.GetString(461392), DateTime.Now.ToShortDateString() & StringResources.GetString(8566) & DateTime.Now.ToShortTimeString())
                    Else
                        RowFieldSetter.SetField(DataRowLookup.GetRow(dtBatch.Rows, i), StringResources.GetString(455967), strRuleResultMessage)
                        RowFieldSetter.SetField(DataRowLookup.GetRow(dtBatch.Rows, i), StringResources.GetString(461392), "")
                        Beep()
                    End If
' Every GoTo inside the job branch lands here, so skipped and failed rules still log their final
' 455967 status.
RuleFinished:
                    My.Application.DoEvents()
                    bLastReturnCode = ReportRunner.jnJNRRLogFileUpdate(StringResources.GetString(473084) & Convert.ToString(DataRowLookup.GetRow(dtBatch.Rows, i)(StringResources.GetString(455967))))
                    My.Application.DoEvents()
                End If

                ' The mail check runs for every row index the loop visits, including rows skipped
                ' as already done. A failed send overwrites that row's status with the 473099
                ' value before bThereIsMailToSend is set.
                If ReportRunner.jnrrCheckToSeeIfMailNeedsToBeSent(dtBatch, i, IntConstants.GetFlag(159956) <> 0) Then
                    My.Forms.frmSplashScreenBatch.lblStatus.Text = StringResources.GetString(652262)
                    My.Application.DoEvents()
                    If Not ReportRunner.jnSendTheMail(StringResources.GetString(5832), "") Then
                        RowFieldSetter.SetField(DataRowLookup.GetRow(dtBatch.Rows, i), StringResources.GetString(455967), StringResources.GetString(473099))
                    End If
                    bThereIsMailToSend = IntConstants.GetFlag(159960) <> 0
                End If
                bLastReturnCode = ReportRunner.jnJNRRLogFileUpdate(StringResources.GetString(473357))
            Next
            bLastReturnCode = ReportRunner.jnJNRRLogFileUpdate(StringResources.GetString(473380))

            ' *** Send the remaining mail
            If ReportRunner.jnrrCheckToSeeIfMailNeedsToBeSent(dtBatch, IntConstants.GetFlag(159968), IntConstants.GetFlag(159972) <> 0) Then
                My.Forms.frmSplashScreenBatch.lblStatus.Text = StringResources.GetString(652262)
                My.Application.DoEvents()
                If Not ReportRunner.jnSendTheMail(StringResources.GetString(5832), "") Then
                    RowFieldSetter.SetField(DataRowLookup.GetRow(dtBatch.Rows, i - IntConstants.GetFlag(159976)), StringResources.GetString(455967), StringResources.GetString(473099))
                    bLastReturnCode = ReportRunner.jnJNRRLogFileUpdate(StringResources.GetString(473423) & Convert.ToString(DataRowLookup.GetRow(dtBatch.Rows, i - IntConstants.GetFlag(159980))(StringResources.GetString(455967))))
                End If
                bThereIsMailToSend = IntConstants.GetFlag(159984) <> 0
            End If
            My.Forms.frmSplashScreenBatch.ProgressBarX1.Value = My.Forms.frmSplashScreenBatch.ProgressBarX1.Value + IntConstants.GetFlag(159988)

            ' *** PDF merge
            If bPDFMerge Then
                My.Forms.frmSplashScreenBatch.lblStatus.Text = StringResources.GetString(719173)
                My.Application.DoEvents()
                bLastReturnCode = ReportRunner.jnJNRRLogFileUpdate(StringResources.GetString(473468))
                If Not ReportRunner.jnDoPDFProcessing() Then
                    RowFieldSetter.SetField(DataRowLookup.GetRow(dtBatch.Rows, i - IntConstants.GetFlag(159992)), StringResources.GetString(455967), StringResources.GetString(473497))
                    bLastReturnCode = ReportRunner.jnJNRRLogFileUpdate(StringResources.GetString(473423) & Convert.ToString(DataRowLookup.GetRow(dtBatch.Rows, i - IntConstants.GetFlag(159996))(StringResources.GetString(455967))))
                End If
            End If

            ' *** XLS merge
            If bXLSMerge Then
                My.Forms.frmSplashScreenBatch.lblStatus.Text = StringResources.GetString(719204)
                My.Application.DoEvents()
                ReportRunner.jnJNRRLogFileUpdate(StringResources.GetString(473665))
                If Not ReportRunner.jnDoXLSProcessing(Convert.ToString(DataRowLookup.GetRow(dtBatch.Rows, i - IntConstants.GetFlag(160000))(StringResources.GetString(212462)))) Then
                    RowFieldSetter.SetField(DataRowLookup.GetRow(dtBatch.Rows, i - IntConstants.GetFlag(160004)), StringResources.GetString(455967), StringResources.GetString(473694))
                    ReportRunner.jnJNRRLogFileUpdate(StringResources.GetString(473423) & Convert.ToString(DataRowLookup.GetRow(dtBatch.Rows, i - IntConstants.GetFlag(160008))(StringResources.GetString(455967))))
                End If
            End If

            ' *** Post batch file
            strPostBatchFile = ""
            ' Status values equal to either of two flags select the bad-run trigger, and anything
            ' else the good-run trigger. A non-empty trigger that FileLauncher.Run fails to start
            ' marks the row and sets the process exit code.
            If ReportRunner.intBatchRunStatus = IntConstants.GetFlag(160012) Or ReportRunner.intBatchRunStatus = IntConstants.GetFlag(160016) Then
                strPostBatchFile = jnINICheckForIfBadRunTriggerThisBatch()
            Else
                strPostBatchFile = jnINICheckForIfGoodRunTriggerThisBatch()
            End If
            If CompilerServices.Operators.CompareString(strPostBatchFile, "", IntConstants.GetFlag(160020) <> 0) <> 0 AndAlso Not FileLauncher.Run(strPostBatchFile) Then
                RowFieldSetter.SetField(DataRowLookup.GetRow(dtBatch.Rows, i - IntConstants.GetFlag(160024)), StringResources.GetString(455967), StringResources.GetString(719235))
                bLastReturnCode = ReportRunner.jnJNRRLogFileUpdate(StringResources.GetString(473423) & Convert.ToString(DataRowLookup.GetRow(dtBatch.Rows, i - IntConstants.GetFlag(160028))(StringResources.GetString(455967))))
                Environment.ExitCode = IntConstants.GetFlag(160032)
            End If
            My.Forms.frmSplashScreenBatch.ProgressBarX1.Value = My.Forms.frmSplashScreenBatch.ProgressBarX1.Maximum
            bLastReturnCode = ReportRunner.jnJNRRLogFileUpdate(StringResources.GetString(473862) & CStr(ReportRunner.intBatchRunStatus))

            ' Only status codes 0, 1 and 2 change the label; any other value leaves the last
            ' status text shown.
            Select Case ReportRunner.intBatchRunStatus
                Case 0
                    My.Forms.frmSplashScreenBatch.lblStatus.Text = strBatchRanSuccessfully
                Case 1
                    My.Forms.frmSplashScreenBatch.lblStatus.Text = strBatchRanUnsuccessfully
                Case 2
                    My.Forms.frmSplashScreenBatch.lblStatus.Text = strBatchRanWarning
            End Select

            ' For parameter bursts a summary status, plus an end time for codes 0 and 2, goes into
            ' a flag-selected row. Trailing rows are then deleted and AcceptChanges commits the
            ' deletions, so the saved file holds fewer rows than were run.
            If bIsAParameterBurst Then
                Select Case ReportRunner.intBatchRunStatus
                    Case 0
                        RowFieldSetter.SetField(DataRowLookup.GetRow(dtBatch.Rows, IntConstants.GetFlag(160036)), StringResources.GetString(455967), StringResources.GetString(473978))
                        RowFieldSetter.SetField(DataRowLookup.GetRow(dtBatch.Rows, IntConstants.GetFlag(160040)), StringResources.GetString(461392), DateTime.Now.ToShortDateString() & StringResources.GetString(8566) & DateTime.Now.ToShortTimeString())
                    Case 1
                        RowFieldSetter.SetField(DataRowLookup.GetRow(dtBatch.Rows, IntConstants.GetFlag(160044)), StringResources.GetString(455967), StringResources.GetString(719292))
                    Case 2
                        RowFieldSetter.SetField(DataRowLookup.GetRow(dtBatch.Rows, IntConstants.GetFlag(160048)), StringResources.GetString(455967), StringResources.GetString(474136))
                        RowFieldSetter.SetField(DataRowLookup.GetRow(dtBatch.Rows, IntConstants.GetFlag(160052)), StringResources.GetString(461392), DateTime.Now.ToShortDateString() & StringResources.GetString(8566) & DateTime.Now.ToShortTimeString())
                End Select
                If bIsABurstNotificationReport Then
                    ' When the burst is a notification, rows are deleted only above a flag row
                    ' count. The deleted index is recomputed from Rows.Count on each pass, while
                    ' the For bound is fixed at entry.
                    If dtBatch.Rows.Count > IntConstants.GetFlag(160056) Then
                        For i = IntConstants.GetFlag(160064) To dtBatch.Rows.Count - IntConstants.GetFlag(160060) Step IntConstants.GetFlag(160072)
                            DataRowLookup.GetRow(dtBatch.Rows, dtBatch.Rows.Count - IntConstants.GetFlag(160068)).Delete()
                        Next
                    End If
                Else
                    For i = IntConstants.GetFlag(160080) To dtBatch.Rows.Count - IntConstants.GetFlag(160076) Step IntConstants.GetFlag(160088)
                        DataRowLookup.GetRow(dtBatch.Rows, dtBatch.Rows.Count - IntConstants.GetFlag(160084)).Delete()
                    Next
                End If
                dtBatch.AcceptChanges()
            End If
            My.Application.DoEvents()
            AudioContext.Increment(IntConstants.GetFloat(160092))

            ' *** Write the results back to the batch file
            bLastReturnCode = ReportRunner.jnJNRRLogFileUpdate(StringResources.GetString(474524))
            Try
                ' The Using block closes the writer before the folder is recorded. For the five
                ' permitted names, the batch's directory is stored under the lower-cased name
                ' without extension, which is the setting the folder check reads on the next run.
                Using xmlResultWriter As System.Xml.XmlTextWriter = New System.Xml.XmlTextWriter(strBatchFileName, System.Text.Encoding.Default)
                    xmlResultWriter.Formatting = CType(IntConstants.GetFlag(160096), System.Xml.Formatting)
                    xmlResultWriter.Namespaces = IntConstants.GetFlag(160100) <> 0
                    dtBatch.WriteXml(xmlResultWriter)
                End Using
                If CompilerServices.Operators.CompareString(LCase(IO.Path.GetFileName(strBatchFileName)), StringResources.GetString(457853), IntConstants.GetFlag(160104) <> 0) = IntConstants.GetFlag(160108) Or CompilerServices.Operators.CompareString(LCase(IO.Path.GetFileName(strBatchFileName)), StringResources.GetString(459350), IntConstants.GetFlag(160112) <> 0) = IntConstants.GetFlag(160116) Or CompilerServices.Operators.CompareString(LCase(IO.Path.GetFileName(strBatchFileName)), StringResources.GetString(459371), IntConstants.GetFlag(160120) <> 0) = IntConstants.GetFlag(160124) Or CompilerServices.Operators.CompareString(LCase(IO.Path.GetFileName(strBatchFileName)), StringResources.GetString(459392), IntConstants.GetFlag(160128) <> 0) = IntConstants.GetFlag(160132) Or CompilerServices.Operators.CompareString(LCase(IO.Path.GetFileName(strBatchFileName)), StringResources.GetString(459413), IntConstants.GetFlag(160136) <> 0) = IntConstants.GetFlag(160140) Then
                    ReportRunner.jnSetJNRRSetting(StringResources.GetString(6725), LCase(IO.Path.GetFileNameWithoutExtension(strBatchFileName)), IO.Path.GetDirectoryName(strBatchFileName))
                End If
            Catch ex As Exception
                ' A failed save is only logged. The function still continues to BatchFinished and
                ' returns according to intBatchRunStatus.
                bLastReturnCode = ReportRunner.jnJNRRLogFileUpdate(StringResources.GetString(719428) & strBatchFileName & StringResources.GetString(719517) & ex.Message)
            End Try
        End If

' Reached by every early exit and by normal completion. The record inserted at the start is
' updated by session ID, and on an early exit the update runs even though no insert happened in
' this call.
BatchFinished:
        ' *** WHAT'S RUNNING MONITOR - final update
        If My.Application.gbGlobalMonitorFlag = IntConstants.GetFlag(160144) Or My.Application.gbGlobalMonitorFlag = IntConstants.GetFlag(160148) Then
            jnRRWhatRunningMonitorS._ConnectionString = My.Application.gGlobalMonitoringConnectionString
            jnRRWhatRunningMonitorS._DatabaseOwner = My.Application.gGlobalMonitoringSchema
            bLastReturnCode = jnRRWhatRunningMonitorS.ConnectToServer()
            If jnRRWhatRunningMonitorS._IsConnected And jnRRWhatRunningMonitorS._LastReturnCode = IntConstants.GetFlag(160152) Then
                bLastReturnCode = jnRRWhatRunningMonitorS.UpdateAReportRunnerStatisticsToSQLRecord(strWRMSessionID)
                If jnRRWhatRunningMonitorS._LastReturnCode = 0 Then
                    bLastReturnCode = ReportRunner.jnJNRRLogFileUpdate(StringResources.GetString(468654))
                Else
                    bLastReturnCode = ReportRunner.jnJNRRLogFileUpdate(StringResources.GetString(468784) & jnRRWhatRunningMonitorS._LastErrorMessage)
                End If
                bLastReturnCode = jnRRWhatRunningMonitorS.DisconnectFromServer()
            Else
                ReportRunner.jnJNRRLogFileUpdate(StringResources.GetString(468784) & jnRRWhatRunningMonitorS._LastErrorMessage)
            End If
        End If
        ' The monitor reference is released here. Nothing later in this function touches it.
        jnRRWhatRunningMonitorS = Nothing

        ' *** Batch master record
        If My.Application.gbGlobalMonitorFlag = IntConstants.GetFlag(160156) Or My.Application.gbGlobalMonitorFlag = IntConstants.GetFlag(160160) Then
            jnRRBatchS.oBatchMaster.bmBatchFileName = strBatchFileName
            jnRRBatchS.oBatchMaster.bmBatchLogFileName = My.Application.gAppLogFileFolder & StringResources.GetString(11536) & strProductLogFileName
            jnRRBatchS.oBatchMaster.bmBurstCount = IntConstants.GetFlag(160164)
            If bIsAGroupBurst Then
                jnRRBatchS.oBatchMaster.bmIsAGH1Burst = StringResources.GetString(7472)
                jnRRBatchS.oBatchMaster.bmBurstCount = vBurstGroupTotal
            Else
                jnRRBatchS.oBatchMaster.bmIsAGH1Burst = StringResources.GetString(258278)
            End If
            If bIsAParameterBurst Then
                jnRRBatchS.oBatchMaster.bmIsAParameterBurst = StringResources.GetString(7472)
                jnRRBatchS.oBatchMaster.bmBurstCount = Split(strParameterBurstValues, StringResources.GetString(15098)).Length
            Else
                jnRRBatchS.oBatchMaster.bmIsAParameterBurst = StringResources.GetString(258278)
            End If
            jnRRBatchS.oBatchMaster.bmDateTimeEnd = DateTime.Now.ToString(My.Application.gGlobalMonitoringDateTimeFormat)
            jnRRBatchS.oBatchMaster.bmBatchExitReturnCode = ReportRunner.intBatchRunStatus
            ' A parameter burst uses the same three summary texts written to its summary row.
            ' Other batches reuse the splash-form status texts, and codes other than 0, 1 and 2
            ' leave the message unset.
            If bIsAParameterBurst Then
                Select Case ReportRunner.intBatchRunStatus
                    Case 0
                        jnRRBatchS.oBatchMaster.bmBatchMessage = StringResources.GetString(473978)
                    Case 1
                        jnRRBatchS.oBatchMaster.bmBatchMessage = StringResources.GetString(719292)
                    Case 2
                        jnRRBatchS.oBatchMaster.bmBatchMessage = StringResources.GetString(474136)
                End Select
            Else
                Select Case ReportRunner.intBatchRunStatus
                    Case 0
                        jnRRBatchS.oBatchMaster.bmBatchMessage = strBatchRanSuccessfully
                    Case 1
                        jnRRBatchS.oBatchMaster.bmBatchMessage = strBatchRanUnsuccessfully
                    Case 2
                        jnRRBatchS.oBatchMaster.bmBatchMessage = strBatchRanWarning
                End Select
            End If
            ' A portal-launched run records the portal user and the 474213 server marker. Other
            ' runs leave both fields as the object already holds them.
            If CompilerServices.Operators.CompareString(Trim(strWebPortalUserName), StringResources.GetString(573), IntConstants.GetFlag(160168) <> 0) <> 0 AndAlso CompilerServices.Operators.CompareString(Trim(strWebPortalUserName), "", IntConstants.GetFlag(160168) <> 0) <> 0 Then
                jnRRBatchS.oBatchMaster.bmUserID = strWebPortalUserName
                jnRRBatchS.oBatchMaster.bmManualScheduledEventServer = StringResources.GetString(474213)
            End If
            jnRRBatchS._ConnectionString = My.Application.gGlobalMonitoringConnectionString
            jnRRBatchS._DatabaseOwner = My.Application.gGlobalMonitoringSchema
            ' The connect result is not stored. Success is judged from _IsConnected and
            ' _LastReturnCode, and any failure is only logged.
            jnRRBatchS.ConnectToServer()
            If jnRRBatchS._IsConnected And jnRRBatchS._LastReturnCode = IntConstants.GetFlag(160172) Then
                jnRRBatchS.InsertAReportRunnerStatisticsToSQLRecord(StringResources.GetString(474216))
                If jnRRBatchS._LastReturnCode = 0 Then
                    bLastReturnCode = ReportRunner.jnJNRRLogFileUpdate(StringResources.GetString(474253))
                Else
                    bLastReturnCode = ReportRunner.jnJNRRLogFileUpdate(StringResources.GetString(474374) & jnRRBatchS._LastErrorMessage)
                End If
                bLastReturnCode = jnRRBatchS.DisconnectFromServer()
            Else
                bLastReturnCode = ReportRunner.jnJNRRLogFileUpdate(StringResources.GetString(474374) & jnRRBatchS._LastErrorMessage)
            End If
        End If
        jnRRBatchS = Nothing
        bPassedBatchIsComplete = IntConstants.GetFlag(160176) <> 0

        ' When the pre-batch SQL did not fail and the product check passes on a command-line run,
        ' a post-batch argument chosen by the status relaunches this same executable.
        ' Process.Start does not wait for that new process.
        If Not My.Application.gPreBatchSQLFailed Then
            bLastReturnCode = ReportRunner.jnJNRRLogFileUpdate(StringResources.GetString(719534))
            If My.Application.gbRunningCommandLine And CompilerServices.Operators.CompareString(My.Application.gProductShortName, StringResources.GetString(2829), IntConstants.GetFlag(160180) <> 0) = IntConstants.GetFlag(160184) Then
                Dim strResultPath As String = ""
                If ReportRunner.intBatchRunStatus = IntConstants.GetFlag(160188) Or ReportRunner.intBatchRunStatus = IntConstants.GetFlag(160192) Then
                    strResultPath = jnINICheckForPostBatchIfBADRunSQLPostBatch()
                Else
                    strResultPath = jnINICheckForPostBatchIfGOODRunSQLPostBatch()
                End If
                If CompilerServices.Operators.CompareString(Trim(strResultPath), "", IntConstants.GetFlag(160196) <> 0) <> 0 Then
                    bLastReturnCode = ReportRunner.jnJNRRLogFileUpdate(StringResources.GetString(719599) & strResultPath)
                    Process.Start(Application.ExecutablePath, strResultPath)
                Else
                    bLastReturnCode = ReportRunner.jnJNRRLogFileUpdate(StringResources.GetString(719646))
                End If
            End If
            bLastReturnCode = ReportRunner.jnJNRRLogFileUpdate(StringResources.GetString(719701))
        Else
            bLastReturnCode = ReportRunner.jnJNRRLogFileUpdate(StringResources.GetString(719784))
        End If

        ' An event server is told about the batch with one of two resource values chosen by the
        ' status. Only the non-failing branch marks the passed batch complete.
        If My.Application.gbIsEventServer Then
            If ReportRunner.intBatchRunStatus = IntConstants.GetFlag(160200) Or ReportRunner.intBatchRunStatus = IntConstants.GetFlag(160204) Then
                FollowUpBatchStarter.Send(strBatchFileName, StringResources.GetString(11469))
            Else
                FollowUpBatchStarter.Send(strBatchFileName, StringResources.GetString(330556))
                ReportRunner.bPassedBatchIsComplete = True
            End If
        End If

        ' The closing log call is wrapped so that a logging error cannot stop the function from
        ' returning its status.
        Try
            bLastReturnCode = ReportRunner.jnJNRRLogFileUpdate(StringResources.GetString(720104))
            Application.DoEvents()
        Catch ex As Exception
        End Try
        ' Maps the final status to the result: for example, status 2, a warning, still returns
        ' True.
        bReturnValue = ReportRunner.intBatchRunStatus <> 1
        Return bReturnValue
    End Function

End Module
