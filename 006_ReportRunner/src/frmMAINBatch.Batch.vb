' The members of the Batch window that its code calls: the batch file as the open, save, save-as and close code reach
' it, the job grid, the status bar, and the window's buttons whose only handlers were other programs' (New, Save,
' Delete Job, Expressions).
Imports System.IO

Partial Class frmMAINBatch

    ' The sets and sub-window of the other program whose closing code this window shares (_frmMAINBatch.vb); this
    ' program opens none of them, so closing finds them empty.
    Private rstSearch As Object
    Private rstTICKETS As Object
    Private rstREPORT As Object
    Private rstUSERS As Object
    Private frmMainSub As Form

    ''' <summary>The id of the job the window adds or last added (the job window finds the new job by it).</summary>
    Friend ReadOnly Property jnCurrentRecordGUID As String
        Get
            Return strCurrentRecordGUID
        End Get
    End Property

    ''' <summary>The window opens with no batch (the job and save buttons wait for one), or with the batch the command
    ''' line passed for editing.</summary>
    Private Sub jnBatchWindow_Load(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Load
        jnEnableDisableButtons(False)
        jnRefreshBatchStatus()
        If Trim(My.Application.gPassedBatchXMLToOpenForEditing) <> "" Then ButtonItemOpen_Click(Me, EventArgs.Empty)
    End Sub

    ' -------------------------------------------------------------------------------------------------------------
    ' The batch file
    ' -------------------------------------------------------------------------------------------------------------

    ''' <summary>The path of the batch file the window holds ("" for a new batch not yet saved).</summary>
    Friend Function getReportPathOfOpenBatchForm(ByVal frm As frmMAINBatch) As String
        Return Trim(frm.LabelXBatchFileNameHeader.Text)
    End Function

    Private Function jnReadInputFile(ByVal strFile As String) As DataTable
        Return ReportRunner.jnReadBatchFile(strFile)
    End Function

    ''' <summary>Shows the batch's jobs: the grid is bound to the table and its columns named again.</summary>
    Private Sub jnDisplayXMLDataTable(ByVal dt As DataTable)
        bGridLayoutLoaded = False
        jnDataGridViewXBatchJobList.DataSource = dt
        jnDataGridViewX1Format()
    End Sub

    Private Sub jnUpdateStatusBar(ByVal strFile As String)
        LabelXBatchFileNameHeader.Text = strFile
        strBatchFileName = strFile
        lblBarStatus.Text = Path.GetFileName(strFile)
    End Sub

    ''' <summary>The job and save buttons work only while a batch is open.</summary>
    Private Sub jnEnableDisableButtons(ByVal bBatchOpen As Boolean)
        For Each oButton As DevComponents.DotNetBar.ButtonItem In New DevComponents.DotNetBar.ButtonItem() {ButtonItemSave, ButtonItemUtilitiesSaveAs, ButtonItemClose, ButtonItemAddJob, ButtonItemEditJob, ButtonItemDeleteJob, ButtonItemRun, ButtonItemScheduler}
            oButton.Enabled = bBatchOpen
        Next
    End Sub

    Private Sub jnUpdateFormCaption()
        Me.Text = My.Application.gProductName & " - " & Path.GetFileName(My.Application.gCurrentXMLFileName)
    End Sub

    Private Sub jnHandleErrorByDisplayingMessageBox(ByVal strMessage As String)
        jnLogError(strMessage)
        jnFunctions.jnMsgBoxOKInformation(strMessage)
    End Sub

    Private Function jnMessageBoxRetryCancel(ByVal strMessage As String) As DialogResult
        Return MessageBox.Show(strMessage, Me.Text, MessageBoxButtons.RetryCancel, MessageBoxIcon.Warning)
    End Function

    Private Sub jnOpenURLInDefaultInternetBrowser(ByVal strURL As String, ByVal bNewWindow As Boolean)
        Try
            Process.Start(strURL)
        Catch ex As Exception
            jnLogError(strURL & " - " & ex.Message)
        End Try
    End Sub

    ''' <summary>The window as the main menu (My.Forms.frmMainMenu): the status shows the open batch and its jobs.</summary>
    Friend Sub jnRefreshBatchStatus()
        If XMLCurrentDataTable Is Nothing Then
            lblBarStatus.Text = "Ready"
        Else
            lblBarStatus.Text = Path.GetFileName(getReportPathOfOpenBatchForm(Me)) & " - " & XMLCurrentDataTable.Rows.Count & " job(s)"
        End If
    End Sub

    ''' <summary>The open batch becomes the latest of the recent batches (the Open dialog starts in its folder).</summary>
    Friend Sub jnRefreshRecentBatches()
        If My.Application.gCurrentXMLFileName <> "" Then OpenFileDialog1.InitialDirectory = Path.GetDirectoryName(My.Application.gCurrentXMLFileName)
    End Sub

    Friend Sub jnOpenFile(ByVal frm As Form)
        frm.Cursor = Cursors.WaitCursor
    End Sub

    Private Sub jnSetFormBatchTitle(ByVal frm As frmMAINBatch, ByVal e As EventArgs)
        jnUpdateFormCaption()
    End Sub

    Private Sub jnAddReportPathToJumpListOfMostRecentlySavedBatches(ByVal strPath As String, ByVal bPinned As Boolean)
        My.Application.gCurrentXMLFileName = strPath
        jnRefreshRecentBatches()
    End Sub

    ''' <summary>The grid that shows the jobs, under the name the save code refreshes it by.</summary>
    Private ReadOnly Property dgvBatch As DevComponents.DotNetBar.Controls.DataGridViewX
        Get
            Return jnDataGridViewXBatchJobList
        End Get
    End Property

    ' -------------------------------------------------------------------------------------------------------------
    ' Editions of the remote and local servers (jnSaveCurrentBatch): job limit and whose batches they may save.
    ' -------------------------------------------------------------------------------------------------------------

    Private Const CN_REMOTE_SINGLETONSERVER As String = "REMOTE_SINGLETONSERVER"
    Private Const CN_REMOTE_ENTERPRISESERVER As String = "REMOTE_ENTERPRISESERVER"
    Private Const CN_LOCALTOWN As String = "LOCALTOWN"
    Private Const CN_LOCALHOUSEHOLD As String = "LOCALHOUSEHOLD"
    Private Const INDIVIDUAL_EDITION_DESCRIPTION As String = "Individual Edition"
    Private Const TOWN_EDITION_DESCRIPTION As String = "Town Edition"
    Private Const HOUSEHOLD_EDITION_DESCRIPTION As String = "Household Edition"
    Private Const CN_SESSIONOWNER_OTHERUSER As String = "OTHERUSER"
    Private Const CN_SESSIONOWNER_THISUSER As String = "THISUSER"
    ' The kinds of path a batch lives on; a batch file on this machine's disk is a local file.
    Private Const CN_LOCALFILE_JNPATHCONSTANT As String = "FILE"
    Private Const CN_SQLSERVER_JNPATHCONSTANT As String = "SQLSERVER"
    Private Const CN_LOCALHOUSEHOLD_JNPATHCONSTANT As String = "LOCALHOUSEHOLD"
    Private Const CN_LOCALTOWN_JNPATHCONSTANT As String = "LOCALTOWN"
    Private Const CN_ENTERPRISE_JNPATHCONSTANT As String = "ENTERPRISE"
    Private Const CN_CLOUD_JNPATHCONSTANT As String = "CLOUD"
    Private Const CN_ENTERPRISECONTROLTABLE As String = "ENTERPRISECONTROLTABLE"

    ''' <summary>A batch file on this machine belongs to the user running the program.</summary>
    Private Function getReportPathSessionOwner(ByVal strPath As String) As String
        Return CN_SESSIONOWNER_THISUSER
    End Function

    Private Function jnGetPathTypeFromReportPath(ByVal strPath As String) As String
        Return CN_LOCALFILE_JNPATHCONSTANT
    End Function

    Private Function jnGetDBPFromXMLfilepath(ByVal strPath As String) As String
        Return Path.GetDirectoryName(strPath)
    End Function

    Private Function jnGetTableNameFromReportPath(ByVal strPath As String) As String
        Return Path.GetFileNameWithoutExtension(strPath)
    End Function

    Private Function jnGetFileNameFromReportPath(ByVal strPath As String) As String
        Return Path.GetFileName(strPath)
    End Function

    ''' <summary>Server-backed paths are copied to the enterprise control table; a local batch file has no server to
    ''' copy to, which the log records.</summary>
    Private Sub jnCopySavedBatchToServer(ByVal strControlTable As String, ByVal strDatabasePath As String, ByVal strTableName As String)
        jnLogError("No enterprise server to copy batch " & strTableName & " to (" & strControlTable & ")")
    End Sub

    ''' <summary>Whether every job of the batch has a report file name that a file name may hold.</summary>
    Private Function jnAreXMLJobNameInBatchHavingValidCharacters(ByVal dt As DataTable, ByVal bShowMessage As Boolean) As Boolean
        For Each dr As DataRow In dt.Rows
            If jnJobValue(dr, gc_strJobReportFile).IndexOfAny(Path.GetInvalidPathChars()) >= 0 Then Return False
        Next
        Return True
    End Function

    Private Function jnRemoveInvalidCharactersFromXMLJobNames(ByVal dt As DataTable) As DataTable
        For Each dr As DataRow In dt.Rows
            Dim strName As String = jnJobValue(dr, gc_strJobReportFile)
            For Each c As Char In Path.GetInvalidPathChars()
                strName = strName.Replace(c.ToString(), "")
            Next
            dr(gc_strJobReportFile) = strName
        Next
        Return dt
    End Function

    Private Sub MsgBoxAsynch(ByVal strMessage As String)
        lblBarStatus.Text = strMessage
        jnFunctions.jnMsgBoxOKInformation(strMessage)
    End Sub

    Private Sub FixedSleepWithEvents(ByVal intSeconds As Integer)
        Dim dtUntil As Date = Now.AddSeconds(intSeconds)
        Do While Now < dtUntil
            Application.DoEvents()
            Threading.Thread.Sleep(50)
        Loop
    End Sub

    Private Sub jnNotifyProgrammer(ByVal strMessage As String)
        jnLogError(strMessage)
    End Sub

    ' -------------------------------------------------------------------------------------------------------------
    ' The window's buttons
    ' -------------------------------------------------------------------------------------------------------------

    ''' <summary>New: the new-batch assistant, then an empty batch of its kind, not yet saved.</summary>
    Private Sub jnNewBatchButton_Click(ByVal sender As Object, ByVal e As EventArgs)
        If bBatchEditActive AndAlso Not jnCloseBatch() Then Exit Sub
        My.Forms.frmNewBatchAssistant.strLastButton = ""
        My.Forms.frmNewBatchAssistant.ShowDialog(Me)
        Dim strLastButton As String = My.Forms.frmNewBatchAssistant.strLastButton
        Dim bBurstBatch As Boolean = My.Forms.frmNewBatchAssistant.jnRadioButtonBurstingBatch.Checked
        Dim bPDFBoard As Boolean = My.Forms.frmNewBatchAssistant.jnRadioButtonPDFBoard.Checked
        My.Forms.frmNewBatchAssistant.Dispose()
        If strLastButton <> "Next" Then Exit Sub
        jnStartNewBatch()
        ' The kind chosen: a group burst or a PDF board batch.
        bThisIsABurstBatch = bBurstBatch
        bThisIsAPDFBoardBatch = bPDFBoard
    End Sub

    ''' <summary>An empty batch, not yet saved, shown in the grid.</summary>
    Friend Sub jnStartNewBatch()
        XMLCurrentDataTable = ReportRunner.jnNewBatchDataTable()
        My.Application.gCurrentXMLFileName = ""
        strBatchFileName = ""
        LabelXBatchFileNameHeader.Text = ""
        strLastTimeBatchSaved = ""
        bNewBatchStarted = True
        bNewBatchThatNeedsToBeSaved = True
        bBatchEditActive = True
        jnDisplayXMLDataTable(XMLCurrentDataTable)
        jnEnableDisableButtons(True)
        jnRefreshBatchStatus()
    End Sub

    ''' <summary>Save: a batch with a file is written there; a new one goes through Save As.</summary>
    Private Sub jnSaveBatchButton_Click(ByVal sender As Object, ByVal e As EventArgs)
        If getReportPathOfOpenBatchForm(Me) = "" Then
            ButtonItemUtilitiesSaveAs_Click(sender, e)
        Else
            jnSaveCurrentBatch(True)
        End If
    End Sub

    ''' <summary>Asks for a batch file name and saves the batch under it; False when the user cancels or the save
    ''' fails. On success the window holds the new name.</summary>
    Friend Function jnSaveBatchAs() As Boolean
        SaveFileDialog1.FileName = Path.GetFileName(getReportPathOfOpenBatchForm(Me))
        If My.Application.gAppDataBatchesFolder <> "" AndAlso SaveFileDialog1.InitialDirectory = "" Then SaveFileDialog1.InitialDirectory = My.Application.gAppDataBatchesFolder
        If SaveFileDialog1.ShowDialog(Me) <> DialogResult.OK Then Return False
        Return jnSaveBatchAs(SaveFileDialog1.FileName)
    End Function

    Friend Function jnSaveBatchAs(ByVal strNewName As String) As Boolean
        Dim strOldName As String = LabelXBatchFileNameHeader.Text
        LabelXBatchFileNameHeader.Text = strNewName
        If Not jnSaveCurrentBatch(False) Then
            LabelXBatchFileNameHeader.Text = strOldName
            Return False
        End If
        My.Application.gCurrentXMLFileName = strNewName
        strBatchFileName = strNewName
        jnUpdateFormCaption()
        Return True
    End Function

    ''' <summary>Delete Job: removes the selected job from the batch after a confirmation.</summary>
    Private Sub jnDeleteJobButton_Click(ByVal sender As Object, ByVal e As EventArgs)
        If XMLCurrentDataTable Is Nothing OrElse jnDataGridViewXBatchJobList.CurrentRow Is Nothing Then Exit Sub
        Dim intIndex As Integer = jnDataGridViewXBatchJobList.CurrentRow.Index
        If jnFunctions.jnMsgBoxYesorNoQuestion("Delete the job " & jnJobValue(XMLCurrentDataTable.Rows(intIndex), gc_strJobReportFile) & "?") <> MsgBoxResult.Yes Then Exit Sub
        jnDeleteJob(intIndex)
    End Sub

    Friend Sub jnDeleteJob(ByVal intIndex As Integer)
        XMLCurrentDataTable.Rows.RemoveAt(intIndex)
        For i As Integer = 0 To XMLCurrentDataTable.Rows.Count - 1
            XMLCurrentDataTable.Rows(i)(gc_strJobPosition) = i
        Next
        bBatchEditActive = True
        strLastTimeBatchSaved = ""
        jnRefreshBatchStatus()
    End Sub

    ''' <summary>Expressions: the global parameter editor, for the expressions.</summary>
    Private Sub jnExpressionsButton_Click(ByVal sender As Object, ByVal e As EventArgs)
        My.Forms.frmGlobalParameters.Text = Singletons.StringResources.GetString(407592)
        My.Forms.frmGlobalParameters.ShowDialog(Me)
        My.Forms.frmGlobalParameters.Dispose()
    End Sub

    ''' <summary>The global constants editor, as the Constants button opens it: the global parameter editor.</summary>
    Private ReadOnly Property frmConstants As frmGlobalParameters
        Get
            Return My.Forms.frmGlobalParameters
        End Get
    End Property

    Private ReadOnly Property frmBatchGlobalOptions As frmBatchGlobalOptions
        Get
            Return My.Forms.frmBatchGlobalOptions
        End Get
    End Property

    ' The names of the locks the global options and constants are edited under, and how long each waits.
    Private Const gc_strMutexPrefix As String = "ReportRunner"
    Private Const gc_strBatchOperationGlobalOptions As String = "BatchGlobalOptions"
    Private Const gc_lBatchOperationGlobalOptions As Integer = 5
    Private Const gc_strBatchOperationGlobalConstants As String = "BatchGlobalConstants"
    Private Const gc_lBatchOperationGlobalConstants As Integer = 5
    Private Const gc_strConstantsWord As String = "Constants"

    ''' <summary>Close (and the closing of the window): asks before dropping unsaved changes, then empties the window.
    ''' bBatchEditActive stays set when the user keeps the batch open.</summary>
    Friend Sub btnBatchClose_Click(ByVal sender As Object, ByVal e As EventArgs)
        jnCloseBatch()
    End Sub

    Private Function jnCloseBatch() As Boolean
        If bBatchEditActive AndAlso strLastTimeBatchSaved.Trim = "" AndAlso XMLCurrentDataTable IsNot Nothing AndAlso XMLCurrentDataTable.Rows.Count > 0 Then
            If jnFunctions.jnMsgBoxYesorNoQuestion("This batch has unsaved changes! Do you wish to close it now?") = MsgBoxResult.No Then Return False
        End If
        Dim clsMutex As New jnClassMutex
        clsMutex._MutexName = My.Application.gCurrentXMLFileName
        clsMutex._WaitTimeInSeconds = 0
        clsMutex.mCreateMutex()
        clsMutex.mWaitForMutex()
        clsMutex.mLockMutex()
        If XMLCurrentDataTable IsNot Nothing Then XMLCurrentDataTable.Clear()
        jnDataGridViewXBatchJobList.DataSource = Nothing
        XMLCurrentDataTable = Nothing
        My.Application.gCurrentXMLFileName = ""
        strBatchFileName = ""
        LabelXBatchFileNameHeader.Text = ""
        bBatchEditActive = False
        bNewBatchThatNeedsToBeSaved = False
        bNewBatchStarted = False
        clsMutex.jnCloseMutex()
        If oBatchFileLock IsNot Nothing Then oBatchFileLock.jnCloseMutex() : oBatchFileLock = Nothing
        jnEnableDisableButtons(False)
        jnRefreshBatchStatus()
        Return True
    End Function

    ' -------------------------------------------------------------------------------------------------------------
    ' Closing of the window
    ' -------------------------------------------------------------------------------------------------------------

    ''' <summary>Ends the other program's master file: this program keeps none open.</summary>
    Private Sub UnInitMasterFile()
        frmMainSub = Nothing
    End Sub

    ''' <summary>Keeps the tasks waiting in the ready queue (its nodes) for the next start, in the temporary folder.</summary>
    Private Sub SaveReadyQueue(ByVal tv As TreeView, ByVal bOverwrite As Boolean)
        If tv Is Nothing OrElse tv.Nodes.Count = 0 Then Exit Sub
        Dim lines As New List(Of String)
        For Each oNode As TreeNode In tv.Nodes
            lines.Add(oNode.Text)
        Next
        Dim strFile As String = Path.Combine(My.Application.gAppDataFolder, "ReadyQueue.txt")
        If bOverwrite OrElse Not File.Exists(strFile) Then File.WriteAllLines(strFile, lines)
    End Sub

    ''' <summary>Keeps the window's size and place for the next start.</summary>
    Private Sub fnSaveFormDimensions(ByVal frm As Form)
        My.Settings.ThisFormWindowState = frm.WindowState
    End Sub

    ''' <summary>Deletes the files of this run's temporary folder.</summary>
    Private Sub fnDeleteProcessingFile(ByVal strFolder As String)
        If strFolder = "" OrElse Not Directory.Exists(strFolder) Then Exit Sub
        For Each strFile As String In Directory.GetFiles(strFolder)
            Try
                File.Delete(strFile)
            Catch ex As Exception
            End Try
        Next
    End Sub

    ' -------------------------------------------------------------------------------------------------------------
    ' The job grid
    ' -------------------------------------------------------------------------------------------------------------

    ''' <summary>Shows the batch again (rebinding the grid when bReload) with the job of the id current.</summary>
    Friend Sub jnSelectJobRecord(ByVal strRecordGUID As String, ByVal bReload As Boolean)
        If bReload Then
            jnDataGridViewXBatchJobList.DataSource = Nothing
            jnDataGridViewXBatchJobList.DataSource = XMLCurrentDataTable
            bGridLayoutLoaded = False
            jnDataGridViewX1Format()
        End If
        If XMLCurrentDataTable Is Nothing OrElse strRecordGUID = "" Then Exit Sub
        For i As Integer = 0 To XMLCurrentDataTable.Rows.Count - 1
            If jnJobValue(XMLCurrentDataTable.Rows(i), gc_strJobGUID) = strRecordGUID AndAlso i < jnDataGridViewXBatchJobList.Rows.Count Then
                For Each oColumn As DataGridViewColumn In jnDataGridViewXBatchJobList.Columns
                    If oColumn.Visible Then
                        jnDataGridViewXBatchJobList.CurrentCell = jnDataGridViewXBatchJobList.Rows(i).Cells(oColumn.Index)
                        Exit For
                    End If
                Next
                Exit For
            End If
        Next
        jnRefreshBatchStatus()
    End Sub

    ''' <summary>One of the images kept beside the batch file (0 header, 1 footer, 2 watermark), as Save As copies
    ''' them; Nothing when the batch has none.</summary>
    Friend Shared Function jnLoadBatchImage(ByVal intKind As Integer) As Image
        Dim strBatch As String = My.Forms.frmMAINBatch.LabelXBatchFileNameHeader.Text
        If Trim(strBatch) = "" Then Return Nothing
        Dim intSuffix As Integer = {388538, 476546, 478100}(intKind)
        Dim strFile As String = IO.Path.GetDirectoryName(strBatch) & Singletons.StringResources.GetString(6679) & IO.Path.GetFileNameWithoutExtension(strBatch) & Singletons.StringResources.GetString(intSuffix)
        If Not File.Exists(strFile) Then Return Nothing
        Using oStream As New MemoryStream(File.ReadAllBytes(strFile))
            Return New Bitmap(Image.FromStream(oStream))
        End Using
    End Function

    ''' <summary>The action of the grid's menu or Enter key on the current job: run it (behind the licence check, as
    ''' the batch runs), turn it off or on, flag it, or note it.</summary>
    Private Sub DoOneBatchOrDndJobItemAction(ByVal frm As frmMAINBatch, ByVal sender As Object, ByVal e As EventArgs, ByVal strAction As String)
        If XMLCurrentDataTable Is Nothing OrElse jnDataGridViewXBatchJobList.CurrentRow Is Nothing OrElse jnDataGridViewXBatchJobList.CurrentRow.Index >= XMLCurrentDataTable.Rows.Count Then Exit Sub
        Dim drJob As DataRow = XMLCurrentDataTable.Rows(jnDataGridViewXBatchJobList.CurrentRow.Index)
        Select Case strAction
            Case My.Resources.strRunJobKeyAction, My.Resources.strRunJobMenuAction
                If Not My.Application.gLicenseCanRunBatchesOrViewReports Then
                    jnFunctions.jnMsgBoxOKInformation(My.Application.gLicenseErrorMessage)
                    Exit Sub
                End If
                jnRunOneJob(drJob)
            Case My.Resources.strTurnJobOffAction
                drJob(gc_strJobTurnJobOff) = "True"
            Case My.Resources.strTurnJobOnAction
                drJob(gc_strJobTurnJobOff) = "False"
            Case My.Resources.strFlagJobAction
                drJob(gc_strJobStatus) = "Flagged"
            Case My.Resources.strNoteJobAction
                Dim strNote As String = InputBox("Note:", Me.Text, jnJobValue(drJob, gc_strJobStatus))
                If strNote <> "" Then drJob(gc_strJobStatus) = strNote
        End Select
        bBatchEditActive = True
        strLastTimeBatchSaved = ""
    End Sub

    ''' <summary>Runs one job of the batch (the first line behind the licence check) and writes its result and time
    ''' into the job.</summary>
    Friend Function jnRunOneJob(ByVal drJob As DataRow) As Boolean
        Dim strStatus As String = ""
        Dim bRan As Boolean = ReportRunner.jnRunJobReport(getReportPathOfOpenBatchForm(Me), drJob, strStatus, "", False, "", False, "", False)
        drJob(gc_strJobStatus) = strStatus
        drJob(gc_strJobLastRun) = If(bRan, Now.ToShortDateString() & " " & Now.ToShortTimeString(), "")
        lblBarStatus.Text = strStatus
        Return bRan
    End Function

    ''' <summary>Whether the event rule editors may be opened: the licence must authorise that kind of event.</summary>
    Private Function CheckLicenseAndPasswordCommon(ByVal intRules As Integer) As Integer
        Dim bAuthorized As Boolean
        Select Case intRules
            Case ReportRunner.mcSECURE_RULES_MAIL_EVENT : bAuthorized = My.Application.gMailEventsAuthorized
            Case ReportRunner.mcSECURE_RULES_FILE_TRIGGER_BATCH : bAuthorized = My.Application.gFileEventsAuthorized
            Case ReportRunner.mcSECURE_RULES_SQL_TRIGGER_BATCH : bAuthorized = My.Application.gSQLEventsAuthorized
        End Select
        If bAuthorized Then Return 1
        jnFunctions.jnMsgBoxOKInformation(My.Application.gLicenseErrorMessage)
        Return 0
    End Function

    Private ReadOnly Property gDefaultSettings As My.MyApplication
        Get
            Return My.Application
        End Get
    End Property

    ''' <summary>The name the batch launcher is started with: the batch edition's program.</summary>
    Private ReadOnly Property mcTW_COL_NAME As String
        Get
            Return Path.GetFileName(Application.ExecutablePath)
        End Get
    End Property

    ''' <summary>Whether a batch name can also serve as a shortcut name: it must have one and be a valid file name.</summary>
    Private Function GlobalXMLFileNameUniquenessTest(ByVal strFileName As String, ByVal strWithoutExtension As String) As Boolean
        Return Trim(strWithoutExtension) <> "" AndAlso strWithoutExtension.IndexOfAny(Path.GetInvalidFileNameChars()) < 0
    End Function

    Private Sub LaunchInternetBrowserOrEmailSupport(ByVal strURL As String, ByVal bEmail As Boolean)
        jnOpenURLInDefaultInternetBrowser(strURL, True)
    End Sub

    Private Sub OpenHTMLFile(ByVal strFile As String)
        jnOpenURLInDefaultInternetBrowser(strFile, True)
    End Sub

    ''' <summary>Shows when the grid was last sorted.</summary>
    Private Sub SaveATimeStampToDisk(ByVal oLabel As DevComponents.DotNetBar.LabelItem, ByVal bSave As Boolean)
        oLabel.Text = Now.ToString()
    End Sub

    ''' <summary>The registry value the debug log buttons switch (under the program's key).</summary>
    Private NotInheritable Class RegKey
        Friend Shared Sub SetValueOf(ByVal strPath As String, ByVal strName As String, ByVal strValue As String)
            jnRegistry.jnSetRegistryCurrentUserKeyValue(strPath, strName, strValue)
        End Sub
        Friend Shared Function GetValueOf(ByVal strPath As String, ByVal strName As String) As String
            Return jnRegistry.jnGetRegistryCurrentUserKeyValue(strPath, strName)
        End Function
    End Class

    Private NotInheritable Class LogHandle
        ''' <summary>Whether the log writes every line (not only the errors).</summary>
        Friend Shared Function VerboseStatus() As Boolean
            Return Not ReportRunner.bDebugLogErrorsOnly
        End Function
    End Class

    Private Sub ShowFrmBatchDebugLog(ByVal strMessage As String)
        lblBarStatus.Text = strMessage
        jnFunctions.jnMsgBoxOKInformation(strMessage)
    End Sub

    ''' <summary>The Exit tab: closes the window, which ends the program.</summary>
    Private Sub ExitFromHere(ByVal frm As Form)
        frm.Close()
    End Sub

    Private Sub jnCheckToClearBatchStatusMessage()
        lblBarStatus.Text = "Ready"
    End Sub

    ''' <summary>The news line of the status bar: the news record the index points at (none here), in the status bar.</summary>
    Private Sub UpdateDorreZoNews(ByVal frm As frmMAINBatch, ByVal sender As Object, ByVal e As EventArgs)
        If jnNews.intLastJNReportRunnerNewsRecord < 0 Then jnNews.intLastJNReportRunnerNewsRecord = 0
        frm.lblBarStatus.Refresh()
    End Sub

    Private NotInheritable Class MyApplicationTextinfo
        Friend Shared Sub SetBarStatusTo_Normal_NotRunning(ByVal oBar As DevComponents.DotNetBar.Bar)
            oBar.Refresh()
        End Sub
    End Class

    Private NotInheritable Class jnFormTabbedGroup
        Friend Shared Sub SetTabbedGroupVisibility(ByVal oBar As DevComponents.DotNetBar.Bar, ByVal bVisible As Boolean)
            oBar.Visible = bVisible
        End Sub
        Friend Shared Function TabbedGroupIsVisible(ByVal oBar As DevComponents.DotNetBar.Bar) As Boolean
            Return oBar.Visible
        End Function
    End Class

    Private NotInheritable Class jnProcess
        Friend Shared Sub Start(ByVal strFile As String, ByVal bWait As Boolean)
            Dim p As Process = Process.Start(strFile)
            If bWait AndAlso p IsNot Nothing Then p.WaitForExit()
        End Sub
        Friend Shared Sub StartWithArguments(ByVal strFile As String, ByVal strArguments As String)
            Process.Start(strFile, strArguments)
        End Sub
    End Class

    ' -------------------------------------------------------------------------------------------------------------
    ' Colour and help (frmMAINBatch.ColorAndHelp.vb)
    ' -------------------------------------------------------------------------------------------------------------

    ''' <summary>Gives the ribbon the colour picked.</summary>
    Private Sub MakeRibbonGrayThatNeedsToBe(ByVal oPicker As DevComponents.DotNetBar.ColorPickerDropDown, ByVal oItems As DevComponents.DotNetBar.SubItemsCollection)
        RibbonControl1.BackColor = oPicker.SelectedColor
    End Sub

    Private Sub WriteINI(ByVal strSection As String, ByVal strKey As String, ByVal strValue As String)
        ReportRunner.jnSetJNRRSetting(strSection, strKey, strValue)
    End Sub

    Private Sub LogWrite(ByVal strMessage As String)
        jnLogError(strMessage)
    End Sub

    Private Sub ShowErrorScreen()
        jnFunctions.jnMsgBoxOKInformation(gstrGlobalError)
    End Sub

    ''' <summary>The last error of the program, shown when the window closes.</summary>
    Friend Shared gstrGlobalError As String = ""

End Class

Namespace My
    Partial Friend Module MyProject
        Partial Friend NotInheritable Class MyForms
            ' The Batch window, as the main menu of the batch edition (frmMAINBatch.OpenAndLinks.vb:51-150).
            Public ReadOnly Property frmMainMenu As frmMAINBatch
                Get
                    Return Me.frmMAINBatch
                End Get
            End Property
        End Class
    End Module
End Namespace

''' <summary>The program's central data, as the batch open code reaches it: the globals of My.Application.</summary>
Friend NotInheritable Class dtCentral
    Friend Shared Function jnThis() As dtCentral
        Return New dtCentral()
    End Function
    Friend Property gPassedBatchXMLToOpenForEditing As String
        Get
            Return My.Application.gPassedBatchXMLToOpenForEditing
        End Get
        Set(value As String)
            My.Application.gPassedBatchXMLToOpenForEditing = value
        End Set
    End Property
    Friend Property gCurrentXMLFileName As String
        Get
            Return My.Application.gCurrentXMLFileName
        End Get
        Set(value As String)
            My.Application.gCurrentXMLFileName = value
        End Set
    End Property
    ''' <summary>No batch is current until one is opened.</summary>
    Friend Sub jnResetCurrentBatch()
        My.Application.gCurrentXMLFileName = ""
    End Sub
End Class

''' <summary>The new-batch assistant's helpers: the Batch window whose flags it resets, and its video links.</summary>
Friend Module frmMAINBatchAssistantHelpers
    Friend Function frmObject(ByVal frm As Form) As frmMAINBatch
        Return My.Forms.frmMAINBatch
    End Function

    ''' <summary>Opens a help page in the browser; when the browser cannot be started the address is shown.</summary>
    Friend Sub BatchEXEWarning(ByVal strURL As String)
        Try
            Process.Start(strURL)
        Catch ex As Exception
            jnFunctions.jnMsgBoxOKInformation(strURL)
        End Try
    End Sub
End Module
