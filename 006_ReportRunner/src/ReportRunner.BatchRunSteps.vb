' Prepares and cleans up one batch run of the report runner, sharing module-level state between
' its routines. Initialization resets batch-wide flags, counters, date-time stamps, INI-driven
' options and statistics objects before any record is processed; among them is bThereIsMailToSend,
' which the mail check later reads. During the run, the mail check decides after a record whether
' queued mail should go out, comparing that record with a later row of the same table. The
' signature routine supplies text taken from a file or built as a dated fallback. After an
' event-server batch, the cleanup routine moves the batch file out of its queue folder, retrying
' on failure, then deletes the header, footer and INI files that share its base name.
Imports System.Data.OleDb
Imports System.IO
Imports System.Text
Imports System.Management
Imports Microsoft.Win32
Imports Singletons

Partial Module ReportRunner

#Region "Variables and flags"

    'Notification report flags

    'Cancel flag for manual external cancellation of batch


    'File and email DateTimeStamps

    'Flags used in jnMailReportFile

    'Pre-report external process

#End Region

#Region "By Ref Variables for Burst Processing"

#End Region

#Region "New Structure - Monitoring"
#End Region

    'Flag to control how INI settings are processed for each batch (write once per batch, not per record

    'Flag to control loading of batch specific INI settings for Notification Reports only

    'Flag to control EVB header output of Scheduler data that is not to be edited by the user

    'Global UserName for Web Portal

    'Global Progress Variables

    'Do Not Process Zero Record Data Files Flag

    'Make FILEATTACH & other file attachment variables optional.

    Private Sub jnCleanupEventServerBatchHeaderFooterAndINIFilesAndMoveXMLFileFromInputQueue(strEventServerBatchFileName As String, strQueue As String)
        ' The base name is the batch file's folder and its name without extension. Each companion
        ' file below is this base name plus its own suffix.
        Dim strBaseFileName As String = IO.Path.GetDirectoryName(strEventServerBatchFileName) & StringResources.GetString(6679) & IO.Path.GetFileNameWithoutExtension(strEventServerBatchFileName)
        ' The destination folder is read from an INI file under the common application data
        ' folder, using a key built from the queue name plus a suffix.
        Dim strMoveToFolder As String = IniFileAccess.ReadValue(Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData) & StringResources.GetString(664), StringResources.GetString(5960), strQueue & StringResources.GetString(720153), "")
        ReportRunner.jnJNRRLogFileUpdate(StringResources.GetString(720164))
        ' The loop ends when the batch file is no longer in the queue, when the move reports
        ' success, or after 10 failed moves.
        Dim iMoveAttempts As Integer = 0
        ' Because this is a Do...Loop While, the body runs at least once. The existence check
        ' comes first, so a file that is already gone ends the loop without a move attempt.
        Do
            ReportRunner.jnJNRRLogFileUpdate(StringResources.GetString(720296) & strQueue & StringResources.GetString(720355))
            If Not IO.File.Exists(strEventServerBatchFileName) Then
                ReportRunner.jnJNRRLogFileUpdate(StringResources.GetString(720574) & strEventServerBatchFileName & StringResources.GetString(720603))
                Exit Do
            End If
            ' jnMoveFile reports success as a Boolean. The target keeps the original file name
            ' inside the configured folder, and the third argument comes from a configured flag.
            If jnFunctions.jnMoveFile(strEventServerBatchFileName, strMoveToFolder & StringResources.GetString(6679) & IO.Path.GetFileName(strEventServerBatchFileName), IntConstants.GetFlag(160208) <> 0) Then
                Exit Do
            End If
            ReportRunner.jnJNRRLogFileUpdate(StringResources.GetString(720368))
            ' After each failed move, AudioContext.Increment is called with a configured value
            ' before the counter advances and the move is tried again.
            AudioContext.Increment(IntConstants.GetFloat(160212))
            ' Only failed moves are counted. On the tenth failure the loop condition is false and
            ' execution falls through to the deletes with the batch file still in place.
            iMoveAttempts += 1
        Loop While iMoveAttempts < 10

        ' These deletes run only after the loop above has ended. At that point the batch file has
        ' been moved, was already absent, or could not be moved.
        Dim strHeaderFile As String = strBaseFileName & StringResources.GetString(388538)
        Dim strFooterFile As String = strBaseFileName & StringResources.GetString(476546)
        Dim strIniFile As String = strBaseFileName & StringResources.GetString(476555)

        ' Each companion file has its own Try block, so an exception deleting one file is logged
        ' and does not stop the other deletes.
        Try
            If IO.File.Exists(strHeaderFile) Then
                ReportRunner.jnJNRRLogFileUpdate(StringResources.GetString(720733) & strHeaderFile)
                jnFunctions.jnDeleteFileName(strHeaderFile)
            End If
        Catch ex As Exception
            ReportRunner.jnJNRRLogFileUpdate(StringResources.GetString(6198) & ex.Message)
        End Try

        Try
            If IO.File.Exists(strFooterFile) Then
                ReportRunner.jnJNRRLogFileUpdate(StringResources.GetString(720733) & strFooterFile)
                jnFunctions.jnDeleteFileName(strFooterFile)
            End If
        Catch ex As Exception
            ReportRunner.jnJNRRLogFileUpdate(StringResources.GetString(6198) & ex.Message)
        End Try

        Try
            If IO.File.Exists(strIniFile) Then
                ReportRunner.jnJNRRLogFileUpdate(StringResources.GetString(720733) & strIniFile)
                jnFunctions.jnDeleteFileName(strIniFile)
            End If
        Catch ex As Exception
            ReportRunner.jnJNRRLogFileUpdate(StringResources.GetString(6198) & ex.Message)
        End Try

        ' This closing log entry is written whether or not the move or any delete succeeded.
        ReportRunner.jnJNRRLogFileUpdate(StringResources.GetString(720754))
    End Sub

    ''' <summary>
    ''' The result starts from a configured value and is reassigned along one path of nested checks.
    ''' Those checks look at whether mail is queued, the configured mail format, the position of the
    ''' record in the table, the end-of-batch flag, and how the current row compares with a later
    ''' row.
    ''' </summary>
    Friend Function jnrrCheckToSeeIfMailNeedsToBeSent(pXMLCurrentDataTable As DataTable, iRecordNumber As Integer, bEndOfBatch As Boolean) As Boolean
        Dim bSendMail As Boolean = IntConstants.GetFlag(160216) <> 0
        If Not bThereIsMailToSend Then
            bSendMail = IntConstants.GetFlag(160220) <> 0
        Else
            ReportRunner.jnJNRRLogFileUpdate(StringResources.GetString(475331))
            ' The format string returned by jnINICheckForMailFormat is compared with a resource
            ' value. A match settles the result without looking at any rows.
            If CompilerServices.Operators.CompareString(jnINICheckForMailFormat(), StringResources.GetString(475416), IntConstants.GetFlag(160224) <> 0) = 0 Then
                bSendMail = IntConstants.GetFlag(160228) <> 0
            Else
                ' Here the record position is tested against the row count less a configured
                ' amount, or the end-of-batch flag is checked.
                If iRecordNumber < pXMLCurrentDataTable.Rows.Count - IntConstants.GetFlag(160232) Or bEndOfBatch Then
                    bSendMail = IntConstants.GetFlag(160236) <> 0
                End If
                If bThereIsMailToSend And bEndOfBatch Then
                    bSendMail = IntConstants.GetFlag(160240) <> 0
                Else
                    Try
                        ' Rows are fetched at iRecordNumber and at iRecordNumber plus a configured
                        ' offset. One column's text is compared between the two rows, and the
                        ' later row's lower-cased file name in a second column is compared with a
                        ' resource value. Convert.ToString turns DBNull into an empty string.
                        If CompilerServices.Operators.CompareString(Convert.ToString(DataRowLookup.GetRow(pXMLCurrentDataTable.Rows, iRecordNumber)(StringResources.GetString(212367))), Convert.ToString(DataRowLookup.GetRow(pXMLCurrentDataTable.Rows, iRecordNumber + IntConstants.GetFlag(160244))(StringResources.GetString(212367))), IntConstants.GetFlag(160248) <> 0) <> IntConstants.GetFlag(160252) Or CompilerServices.Operators.CompareString(LCase(IO.Path.GetFileName(Convert.ToString(DataRowLookup.GetRow(pXMLCurrentDataTable.Rows, iRecordNumber + IntConstants.GetFlag(160256))(StringResources.GetString(247565))))), LCase(StringResources.GetString(475457)), IntConstants.GetFlag(160260) <> 0) = IntConstants.GetFlag(160264) Then
                            bSendMail = IntConstants.GetFlag(160268) <> 0
                        Else
                            bSendMail = IntConstants.GetFlag(160272) <> 0
                        End If
                    Catch ex As Exception
                        ' An exception, such as the row lookup failing past the end of the table,
                        ' is not rethrown. It yields a configured result instead.
                        bSendMail = IntConstants.GetFlag(160276) <> 0
                    End Try
                End If
            End If
        End If
        If bSendMail Then
            ReportRunner.jnJNRRLogFileUpdate(StringResources.GetString(475530))
        End If
        ReportRunner.jnJNRRLogFileUpdate(StringResources.GetString(475575))
        Return bSendMail
    End Function

    ''' <summary>
    ''' The signature text comes from one of three sources: empty when a setting disables it, the
    ''' contents of a file, or a generated notice that names the missing file and adds the current
    ''' date and time.
    ''' </summary>
    Public Function jnGetReportRunnerBatchSignature() As String
        Dim strSignature As String
        Dim strSignatureFile As String = ReportRunner.jnGetJNRRSetting(StringResources.GetString(6725), StringResources.GetString(720900))
        ' LCase on both sides makes this match case-insensitive. A match replaces the configured
        ' path with a path held in resources.
        If CompilerServices.Operators.CompareString(LCase(strSignatureFile), LCase(StringResources.GetString(573)), IntConstants.GetFlag(160280) <> 0) = 0 Then
            strSignatureFile = StringResources.GetString(720937)
        End If
        If CompilerServices.Operators.CompareString(ReportRunner.jnGetJNRRSetting(StringResources.GetString(6725), StringResources.GetString(721004)), StringResources.GetString(40149), IntConstants.GetFlag(160284) <> 0) = 0 Then
            ReportRunner.jnJNRRLogFileUpdate(StringResources.GetString(721037))
            strSignature = ""
        ElseIf IO.File.Exists(strSignatureFile) Then
            strSignature = IO.File.ReadAllText(strSignatureFile)
            ' Environment variable references written as %NAME% in the file are replaced with
            ' their values. Names that are not defined are left as they are.
            strSignature = Environment.ExpandEnvironmentVariables(strSignature)
        Else
            strSignature = StringResources.GetString(721078)
            strSignature = strSignature & StringResources.GetString(721093)
            strSignature = strSignature & StringResources.GetString(721104) & strSignatureFile & StringResources.GetString(667913)
            ' In VB, New String(n - 1) {} creates n elements. Both the length and each index below
            ' come from configured values.
            Dim arrParts As String() = New String(IntConstants.GetFlag(160288) - 1) {}
            arrParts(IntConstants.GetFlag(160292)) = strSignature
            arrParts(IntConstants.GetFlag(160296)) = StringResources.GetString(721104)
            arrParts(IntConstants.GetFlag(160300)) = DateTime.Now.ToShortDateString()
            arrParts(IntConstants.GetFlag(160304)) = StringResources.GetString(366375)
            arrParts(IntConstants.GetFlag(160308)) = DateTime.Now.ToShortTimeString()
            arrParts(IntConstants.GetFlag(160312)) = StringResources.GetString(667913)
            ' PartsJoiner.ConcatAll receives the text built so far together with the date and time
            ' parts. The result is the fallback signature before its final suffix is added.
            strSignature = PartsJoiner.ConcatAll(arrParts)
            strSignature = strSignature & StringResources.GetString(721093)
        End If
        Return strSignature
    End Function

    ''' <summary>
    ''' Must run before a batch is processed. Every field a batch reads for its per-run state is
    ''' given a fresh value here, so nothing carries over from an earlier batch.
    ''' </summary>
    Public Sub jn_Do_New_Batch_RUN__Initialize()
        Environment.ExitCode = IntConstants.GetFlag(160316)
        ' Directory.CreateDirectory does nothing if the folder already exists, so calling this for
        ' a second batch does not fail.
        IO.Directory.CreateDirectory(My.Application.gTempFolderUnique)
        bIsANotificationReport = IntConstants.GetFlag(160320) <> 0
        strNotificationReportXMLFileSaveAs = ""
        strNotificationReportXMLFileDisplayAs = ""
        bIsABurstNotificationReport = IntConstants.GetFlag(160324) <> 0
        bSchedulerDataGenerated = IntConstants.GetFlag(160328) <> 0
        strWebPortalUserName = StringResources.GetString(573)
        bCancelButtonPressed = IntConstants.GetFlag(160332) <> 0
        ReportRunner.bIsANotificationReport = IntConstants.GetFlag(160336) <> 0
        vPDFReportCounter = IntConstants.GetFlag(160340)
        vBurstExceptions = StringResources.GetString(721109)
        vBurstListForNotificationReport = StringResources.GetString(721178)
        ReportRunner.jnClear_jnRRBatchOutputFilesArrayList()
        jnSet_Mail_FileNumbering()
        jnSet_FTP_FileNumbering()
        ' The file, mail and FTP date-time stamps are computed once here at batch start and stored
        ' in module fields.
        jnstrFileDateTimeStamp = jnSet_FileDTStamp()
        jnstrMailDateTimeStamp = jnSet_MailDTStamp()
        jnstrFTPDateTimeStamp = jnSet_FTPDTStamp()
        bReadLastRecordForVariables = IntConstants.GetFlag(160344) <> 0
        ' The result of the INI reader replaces the default assigned on the line before. The same
        ' pattern applies to the next two option flags.
        bReadLastRecordForVariables = jnINI_ReadLastRecordForVariables()
        bNoFailOnMissingFileAttachments = IntConstants.GetFlag(160348) <> 0
        bNoFailOnMissingFileAttachments = jnINI_NoFailOnMissingFileAttachments()
        bMakeJNUserXVarsGlobalInThisBatch = IntConstants.GetFlag(160352) <> 0
        bMakeJNUserXVarsGlobalInThisBatch = jnINI_MakeJNUserXVarsGlobalInThisBatch()
        ' This is reset per batch and read by jnrrCheckToSeeIfMailNeedsToBeSent when it decides
        ' whether to send.
        bThereIsMailToSend = IntConstants.GetFlag(160356) <> 0
        strLastMailDestination = ""
        ' Application.DoEvents lets pending window messages be handled partway through
        ' initialization.
        Application.DoEvents()
        jnSet_PDF_Merge_And_Header()
        jnSet_XLS_Merge_And_Header()
        strPDFCallExternalProcess = jnINICheckForPDFCallExternalProcess()
        strPDFCallExternalProcessParameters = jnINICheckForPDFCallExternalProcessParameters()
        bBatchINISettingsFileFoundShownInLogFile = IntConstants.GetFlag(160360) <> 0
        ' The setting is compared with a resource value, and the outcome picks one of two
        ' configured values for the notification-report INI flag.
        If CompilerServices.Operators.CompareString(ReportRunner.jnGetJNRRSetting(StringResources.GetString(6725), StringResources.GetString(721223)), StringResources.GetString(4016), IntConstants.GetFlag(160364) <> 0) = 0 Then
            bUseBatchSpecificINISettingsOnNotificationReports = IntConstants.GetFlag(160368) <> 0
        Else
            bUseBatchSpecificINISettingsOnNotificationReports = IntConstants.GetFlag(160372) <> 0
        End If
        jnRRWhatRunningMonitorS = New jnClassReportRunnerStatisticsToSQL()
        ' Each initialization gets a new GUID for this session ID, apart from the batch session ID
        ' assigned below.
        strWRMSessionID = Guid.NewGuid().ToString()
        jnRRBatchS = New jnClassReportRunnerStatisticsToSQL()
        ' Batch master fields are filled only when the global monitor flag equals one of two
        ' configured values. Otherwise jnRRBatchS keeps the state New jnClassReportRunnerStatisticsToSQL gave it.
        If My.Application.gbGlobalMonitorFlag = IntConstants.GetFlag(160376) Or My.Application.gbGlobalMonitorFlag = IntConstants.GetFlag(160380) Then
            jnRRBatchS.oBatchMaster.bmBatchSessionID = Guid.NewGuid().ToString()
            jnRRBatchS.oBatchMaster.bmDateTimeStart = DateTime.Now.ToString(My.Application.gGlobalMonitoringDateTimeFormat)
            jnRRBatchS.oBatchMaster.bmUserID = jnRRBatchS.jnCurrentUserID
            ' The run source is recorded as one of three labels: command line as event server,
            ' command line otherwise, or not from the command line.
            If My.Application.gbRunningCommandLine Then
                If My.Application.gbIsEventServer Then
                    jnRRBatchS.oBatchMaster.bmManualScheduledEventServer = StringResources.GetString(258212)
                Else
                    jnRRBatchS.oBatchMaster.bmManualScheduledEventServer = StringResources.GetString(407162)
                End If
            Else
                jnRRBatchS.oBatchMaster.bmManualScheduledEventServer = StringResources.GetString(205431)
            End If
            jnRRBatchS.oBatchMaster.bmMireNiaAlertHasBeenSent = StringResources.GetString(258278)
        End If
        ' The progress value and text are reset so a new batch's progress does not start from the
        ' previous batch's figures.
        intGMProgressValue = IntConstants.GetFlag(160384)
        strGMProgressText = ""
    End Sub

End Module
