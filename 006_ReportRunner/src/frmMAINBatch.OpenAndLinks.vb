' Opens a batch XML file for editing in this window and wires help-menu buttons to support pages.
' The Open handler gets a path either passed from the main screen or picked in a dialog, takes a
' named lock on that path, and only then calls jnOpenBatch. A lock that succeeds is kept in
' oBatchFileLock while the batch stays open. jnOpenBatch resets the shared current batch, reads
' the file into XMLCurrentDataTable, and refreshes the grid, buttons and the main menu's status
' and recent lists.
#Region "Imports"
Imports CrystalDecisions.Shared
Imports CrystalDecisions.CrystalReports.Engine
Imports System.Runtime.InteropServices
Imports System.Net.Mail
Imports System.IO
Imports System.Xml
Imports System.Security.Permissions
Imports DevComponents.DotNetBar
Imports System.Data.OleDb
Imports System.IO.Ports
Imports System.Data.SqlClient
Imports System.Xml.XPath
Imports Newtonsoft.Json
Imports CrystalDecisions.CrystalReports
Imports CrystalDecisions.Windows.Forms
Imports Microsoft.Win32
Imports DevComponents.DotNetBar.Rendering
#End Region

Partial Public Class frmMAINBatch
    Inherits DevComponents.DotNetBar.Office2007RibbonForm

    ' The lock of the batch file open in this window.
    Private oBatchFileLock As jnClassMutex

    ''' <summary>
    ''' A non-blank passed path that exists on disk is used directly. Otherwise the dialog is shown.
    ''' Both routes meet at L0.
    ''' </summary>
    Private Sub ButtonItemOpen_Click(sender As System.Object, e As System.EventArgs) Handles ButtonItemOpen.Click

        bThisIsAPDFBoardBatch = False
        Dim strFile As String

        'when the batch was created it was here and passed as a parameter from the main screen
        If Trim(dtCentral.jnThis().gPassedBatchXMLToOpenForEditing) <> "" Then
            If File.Exists(Trim(dtCentral.jnThis().gPassedBatchXMLToOpenForEditing)) Then
                strFile = Trim(dtCentral.jnThis().gPassedBatchXMLToOpenForEditing)
                ' Clearing the passed path means the next Open click shows the dialog instead of
                ' reopening the same file.
                dtCentral.jnThis().gPassedBatchXMLToOpenForEditing = ""
                GoTo L0
            End If
        End If

        'otherwise, we show openfiledialog to pick a Batch XML file
        bNewBatchThatNeedsToBeSaved = False
        ' These save-state flags are reset only on the dialog route. A passed file keeps whatever
        ' values they had.
        strLastTimeBatchSaved = ""

        OpenFileDialogBATCH.FileName = ""
        OpenFileDialogBATCH.Filter = "Batch Files (*.xml)|*.xml"
        OpenFileDialogBATCH.Multiselect = False
        OpenFileDialogBATCH.Title = "Open Batch"
        My.Forms.frmMainMenu.jnRefreshBatchStatus()

        Dim userResult As DialogResult = OpenFileDialogBATCH.ShowDialog()
        strFile = OpenFileDialogBATCH.FileName
        ' The current batch is reset here even when the user then cancels the dialog.
        dtCentral.jnThis().jnResetCurrentBatch()

        'check if user presses cancel on dialogbox
        If strFile = "" Then GoTo JustExit

L0:
        jnLogError("Opening Batch: " & strFile)

        'first check if file is already open, if it is they have to close it first
        Dim c As New jnClassMutex
        ' The lock is named by the path string and waits one second, so two windows opening the
        ' same path contend for the same name.
        c._MutexName = strFile
        c._WaitTimeInSeconds = 1

JustLockFile:
        ' There are three outcomes. An error message offers a retry, no error without the lock
        ' shows the lock message, and a lock opens the batch.
        c.jnLockMutex()
        If c.strErrorMessage = "" Then
            If c.bGotLock Then
                Try
                    ' A failure inside jnOpenBatch releases the lock at once, so a batch that
                    ' failed to open is never left locked.
                    jnOpenBatch(strFile, False)
                Catch EX As Exception
                    Dim Result As Boolean = jnLogError("Unable to Open Batch: " & strFile & " - " & EX.Message)
                    c.jnUnLockMutex()
                    c = Nothing
                    My.Forms.frmMainMenu.jnRefreshBatchStatus()
                    My.Forms.frmMainMenu.jnRefreshRecentBatches()
                    ' For example, a file named report.txt gets the extra note that it is not a
                    ' batch XML file.
                    If LCase(strFile).EndsWith(".xml") Then
                        jnHandleErrorByDisplayingMessageBox("Unable to Open Batch: " & strFile & " - " & EX.Message)
                    Else
                        jnHandleErrorByDisplayingMessageBox("Unable to Open Batch: " & strFile & " - " & EX.Message & " (the file is not a batch XML file)")
                    End If
                    Exit Sub
                End Try

                ' The current file name and the dialogs' folders change only after a successful
                ' open, so a failed open leaves them as they were.
                dtCentral.jnThis().gCurrentXMLFileName = strFile
                jnUpdateFormCaption()
                OpenFileDialogBATCH.InitialDirectory = Path.GetDirectoryName(strFile)
                SaveFileDialogBATCH.InitialDirectory = Path.GetDirectoryName(strFile)
                ' The lock is held while the batch stays open here, so a second editor is refused. Closing the
                ' batch or the window, or opening another batch here, releases it.
                If oBatchFileLock IsNot Nothing Then oBatchFileLock.jnCloseMutex()
                ' The lock now lives in the field, so setting c to Nothing below drops only the
                ' local reference, not the lock.
                oBatchFileLock = c
            Else
                MessageBox.Show(c.strLockMessage)
            End If
        Else
            ' On Retry the failed attempt is unlocked before locking again. On Cancel nothing is
            ' opened.
            If jnMessageBoxRetryCancel("The batch file is in use: " & c.strErrorMessage & vbCrLf & "Retry?") = DialogResult.Retry Then
                c.jnUnLockMutex()
                GoTo JustLockFile
            End If
        End If
        c = Nothing

JustExit:

    End Sub

    ''' <summary>
    ''' bDuringSaveAs only changes the status text. Errors from the status update and jnOpenFile are
    ''' logged and swallowed, but errors from reading the file reach the caller, whose Catch
    ''' releases the lock.
    ''' </summary>
    Private Sub jnOpenBatch(strFile As String, bDuringSaveAs As Boolean)

        Try
            If bDuringSaveAs = True Then
                My.Forms.frmMainMenu.LabelItemStatus.Text = "Saving Batch As..."
            Else
                My.Forms.frmMainMenu.LabelItemStatus.Text = "Opening Batch..."
            End If

            My.Forms.frmMainMenu.jnOpenFile(Me)
        Catch ex As Exception
            jnLogError("Unable to Open Batch")
        End Try

        ' The table is replaced with an empty one before reading, so if jnReadInputFile throws, no
        ' rows from the previous batch remain in it.
        dtCentral.jnThis().jnResetCurrentBatch()
        XMLCurrentDataTable = New DataTable
        dtCentral.jnThis().jnResetCurrentBatch()
        XMLCurrentDataTable = jnReadInputFile(strFile)
        Me.Cursor = Cursors.Default
        DataGridViewX1.DataSource = XMLCurrentDataTable
        jnDisplayXMLDataTable(XMLCurrentDataTable)
        jnUpdateStatusBar(strFile)
        ' Buttons are enabled only once a batch has been read and displayed.
        jnEnableDisableButtons(True)
        My.Forms.frmMainMenu.jnRefreshBatchStatus()
        My.Forms.frmMainMenu.jnRefreshRecentBatches()

    End Sub

    ''' <summary>
    ''' Each help button opens one fixed support page through jnOpenURLInDefaultInternetBrowser.
    ''' </summary>
    Private Sub ButtonItemAllKBs_Click(sender As System.Object, e As System.EventArgs) Handles ButtonItemAllKBs.Click

        jnOpenURLInDefaultInternetBrowser("https://support.example/wiki.ashx", True)

    End Sub

    Private Sub ButtonItemHelpDesk_Click(sender As System.Object, e As System.EventArgs) Handles ButtonItemHelpDesk.Click
        jnOpenURLInDefaultInternetBrowser("https://support.example/Unit.ashx?t=330988ce935d01993a83ef74e53602c2", True)
    End Sub

    ''' <summary>
    ''' Its Handles clause wires this handler to ButtonItemJNRRB.
    ''' </summary>
    Private Sub ButtonItemTALNOVO_Click(sender As System.Object, e As System.EventArgs) Handles ButtonItemJNRRB.Click
        jnOpenURLInDefaultInternetBrowser("https://support.example/Unit.ashx?t=175c8db0fc4553d02c339fcb3e351e75", True)
    End Sub

    Private Sub ButtonItemTwitterUpdates_Click(sender As System.Object, e As System.EventArgs) Handles ButtonItemTwitterUpdates.Click
        jnOpenURLInDefaultInternetBrowser("https://support.example/wiki_article.ashx?t=88557482c347187f144eadf839018d82&article_id=267", True)
    End Sub

    ''' <summary>
    ''' Its Handles clause wires this handler to ButtonItemOrderJNRRB.
    ''' </summary>
    Private Sub ButtonItemOrderTALNOVO_Click(sender As System.Object, e As System.EventArgs) Handles ButtonItemOrderJNRRB.Click
        jnOpenURLInDefaultInternetBrowser("https://support.example/unit.ashx?t=d5905d339d894979295d04b9bc1c0129", True)
    End Sub

    Private Sub ButtonItemDownloads_Click(sender As System.Object, e As System.EventArgs) Handles ButtonItemDownloads.Click
        jnOpenURLInDefaultInternetBrowser("https://support.example/Unit.ashx?t=e48eef59d36b19e5d88d7502165b2f36", True)
    End Sub


End Class
