' The members of the Batch window that its code calls and that no file held, written from their callers: the batch
' file as the open, save, save-as and close code reach it, the job grid, the status bar, and the window's buttons whose
' only handlers were other programs' (New, Save, Delete Job, Expressions).
Imports System.IO

Partial Class frmMAINBatch

    ' The sets and sub-window of the other program whose closing code this window shares (_frmMAINBatch.vb); this
    ' program opens none of them, so closing finds them empty.
    Private rstSearch As Object
    Private rstTICKETS As Object
    Private rstREPORT As Object
    Private rstUSERS As Object
    Private frmMainSub As Form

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

End Class

Namespace My
    Partial Friend Module MyProject
        Partial Friend NotInheritable Class MyForms
            ' The Batch window, as the main menu of the batch edition (frmMAINBatch.10.vb:51-150).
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
