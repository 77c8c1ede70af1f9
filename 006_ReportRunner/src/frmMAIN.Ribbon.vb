' Handles ribbon and context-menu clicks on the documentor form. Two handlers document report
' files under a folder and its subfolders, and three copy parts of the current grid row's file
' path to the clipboard. Both documenting handlers follow the same sequence: show the progress
' form, create a jnClassReportRunnerDocumentor, check IsValid, call
' LoopDirectoryAndDocumentReports before SaveDocumentation, dispose the object, save settings,
' then optionally reload the grid. One handler gets its folder from a browse dialog and the other
' from the current row's file path. Column indexes, dialog-result values and option flags come
' from IntConstants, and message text comes from StringResources.
Imports System.ServiceProcess
Imports System.Data.SqlClient
Imports System.io
Imports System.Text
Imports System.Security
Imports System.Security.Cryptography
Imports System.Net.Mail
Imports Singletons

Partial Public Class frmMAINDocumentor
    Inherits DevComponents.DotNetBar.Office2007RibbonForm

#Region " Event Handler(s) "

    ''' <summary>
    ''' Fires for ClickEvent of Add Directory And Sub Directories Recursively Button
    ''' </summary>
    Private Sub ButtonItemAddDirectoryAndSubDirectoriesRecursively_Click(sender As Object, e As System.EventArgs)

        ' Closes any progress form still open from an earlier run before the folder dialog is
        ' shown.
        My.Forms.frmProgress.Close()
        ' The root folder, new-folder button and prompt text all come from the flag and string
        ' tables, and the flag value is cast directly to Environment.SpecialFolder.
        Me.FolderBrowserDialog1.RootFolder = CType(IntConstants.GetFlag(37280), Environment.SpecialFolder)
        Me.FolderBrowserDialog1.ShowNewFolderButton = IntConstants.GetFlag(37284) <> 0
        Me.FolderBrowserDialog1.Description = StringResources.GetString(209080)

        ' Work goes ahead only when the dialog result differs from the flag value it is compared
        ' with; any other result ends the handler with nothing changed.
        If CInt(Me.FolderBrowserDialog1.ShowDialog()) <> IntConstants.GetFlag(37288) Then
            Dim sPath As String = Me.FolderBrowserDialog1.SelectedPath
            ' DoEvents lets the form repaint after the dialog closes and before the long directory
            ' walk starts.
            My.Application.DoEvents()

            ' A non-empty path is required; CompareString returns 0 when sPath equals the empty
            ' string, and its third argument picks text or binary comparison from a flag.
            If CompilerServices.Operators.CompareString(sPath, "", IntConstants.GetFlag(37292) <> 0) <> 0 Then
                Me.Cursor = Cursors.WaitCursor
                My.Forms.frmProgress.LabelXProgress.Text = StringResources.GetString(209131) & sPath
                My.Forms.frmProgress.Show()
                My.Application.DoEvents()

                ' The documentor must report IsValid before use; otherwise its _LastErrorMessage
                ' is shown and nothing is loaded or saved.
                Dim oRDP As jnClassReportRunnerDocumentor = New jnClassReportRunnerDocumentor()
                If oRDP.IsValid() Then

                    'Call Load Method
                    oRDP.LoopDirectoryAndDocumentReports(sPath, IntConstants.GetFlag(37296) <> 0)
                    ' A nonzero _LastReturnCode after the directory walk is only reported;
                    ' SaveDocumentation still runs, so whatever was collected gets saved.
                    If oRDP._LastReturnCode <> 0 Then
                        jnFunctions.jnMsgBoxOKInformation(oRDP._LastErrorMessage)
                    End If

                    'Call Save Method
                    If Not oRDP.SaveDocumentation() Then
                        ' SaveDocumentation returns False on failure and leaves the reason in
                        ' _LastErrorMessage.
                        jnFunctions.jnMsgBoxOKInformation(oRDP._LastErrorMessage)
                    End If
                Else
                    'Log Error
                    jnFunctions.jnMsgBoxOKInformation(oRDP._LastErrorMessage)
                End If

                'Dispose of Object
                oRDP.Dispose()
                oRDP = Nothing

                My.Forms.frmProgress.Hide()
                ' After Dispose, the next access to My.Forms.frmProgress creates a new default
                ' instance, which is why the form can be shown again below.
                My.Forms.frmProgress.Dispose()
                SettingsSaver.SaveSettings(Me)
                jnMedia.jnPlayWAV(jnMedia.Sound_Batch_Complete)

                ' The grid is reloaded only if the user's answer matches the flag value; otherwise
                ' the new documentation stays saved but the grid keeps its old rows.
                If CInt(jnFunctions.jnMsgBoxYesOrNoWarningExclamation(StringResources.GetString(207927))) = IntConstants.GetFlag(37300) Then
                    My.Forms.frmProgress.LabelXProgress.Text = StringResources.GetString(108984)
                    My.Forms.frmProgress.Show(Me)
                    My.Application.DoEvents()
                    Me.Cursor = Cursors.WaitCursor
                    ' Clearing DataSource first detaches the old binding before LoadGrid fills the
                    ' grid again.
                    Me.jnDataGridView.DataSource = Nothing
                    DocumentorListRefresher.LoadGrid(Me)
                    EditDialogLauncher.Launch(Me, Me, Nothing)
                    Me.jnDataGridView.Refresh()
                    My.Forms.frmProgress.Close()
                    My.Forms.frmProgress.Dispose()
                    jnMedia.jnPlayWAV(jnMedia.Sound_Batch_Complete)
                    SettingsSaver.SaveSettings(Me)
                End If
            End If
        End If

    End Sub

    ''' <summary>
    ''' Fires for ClickEvent of Refresh Directory And Sub Directories Recursively Button
    ''' </summary>
    Private Sub ButtonItemRefreshDirectoryAndSubDirectoriesRecursively_Click(sender As Object, e As System.EventArgs)
        Try
            Dim bRowDataAvailable As Boolean = Me.jnDataGridView.Focus()

            ' If no row is current, oRow is Nothing, and reading its Index throws into the Catch
            ' block below.
            Dim oRow As DataGridViewRow = Me.jnDataGridView.CurrentRow

            ' The folder is the directory part of the path in the current row's configured column:
            ' a cell holding C:\Reports\Sales\Monthly.rpt gives C:\Reports\Sales, and that folder
            ' and its subfolders are processed.
            Dim sPath As String = IO.Path.GetDirectoryName(Convert.ToString(Me.jnDataGridView.Rows(oRow.Index).Cells(IntConstants.GetFlag(37304)).Value))
            ' The confirmation prompt puts the folder path between two string resources, and work
            ' goes ahead only when the answer matches the flag value.
            If CInt(jnFunctions.jnMsgBoxYesOrNoWarningExclamation(StringResources.GetString(210518) & sPath & StringResources.GetString(110980))) = IntConstants.GetFlag(37308) Then
                Me.Cursor = Cursors.WaitCursor
                My.Forms.frmProgress.LabelXProgress.Text = StringResources.GetString(209317) & sPath
                My.Forms.frmProgress.Show()
                My.Application.DoEvents()

                Dim oRDP As jnClassReportRunnerDocumentor = New jnClassReportRunnerDocumentor()
                If oRDP.IsValid() Then

                    'Call Load Method
                    oRDP.LoopDirectoryAndDocumentReports(sPath, IntConstants.GetFlag(37312) <> 0)
                    ' This is the same load-then-save sequence as the add handler: a load error is
                    ' shown but does not prevent the save.
                    If oRDP._LastReturnCode <> 0 Then
                        jnFunctions.jnMsgBoxOKInformation(oRDP._LastErrorMessage)
                    End If

                    'Call Save Method
                    If Not oRDP.SaveDocumentation() Then
                        jnFunctions.jnMsgBoxOKInformation(oRDP._LastErrorMessage)
                    End If
                Else
                    'Log Error
                    jnFunctions.jnMsgBoxOKInformation(oRDP._LastErrorMessage)
                End If

                'Dispose of Object
                oRDP.Dispose()
                oRDP = Nothing

                My.Forms.frmProgress.Hide()
                My.Forms.frmProgress.Dispose()
                SettingsSaver.SaveSettings(Me)
                jnMedia.jnPlayWAV(jnMedia.Sound_Batch_Complete)

                ' This is the same optional grid reload as in the add handler.
                If CInt(jnFunctions.jnMsgBoxYesOrNoWarningExclamation(StringResources.GetString(207927))) = IntConstants.GetFlag(37316) Then
                    My.Forms.frmProgress.LabelXProgress.Text = StringResources.GetString(108984)
                    My.Forms.frmProgress.Show(Me)
                    My.Application.DoEvents()
                    Me.Cursor = Cursors.WaitCursor
                    Me.jnDataGridView.DataSource = Nothing
                    DocumentorListRefresher.LoadGrid(Me)
                    EditDialogLauncher.Launch(Me, Me, Nothing)
                    Me.jnDataGridView.Refresh()
                    My.Forms.frmProgress.Close()
                    My.Forms.frmProgress.Dispose()
                    jnMedia.jnPlayWAV(jnMedia.Sound_Batch_Complete)
                    SettingsSaver.SaveSettings(Me)
                End If
            End If

        Catch ex As Exception
            ' Any failure, including a missing current row, is logged in full, the progress form
            ' is closed and disposed, and only ex.Message is shown to the user before
            ' Cursor.Current is reset.
            ReportRunner.jnJNRRLogFileUpdate(ex.ToString())
            My.Forms.frmProgress.Close()
            My.Forms.frmProgress.Dispose()
            jnFunctions.jnMsgBoxOKInformation(StringResources.GetString(6198) & ex.Message)
            Cursor.Current = Cursors.Default
        End Try
    End Sub


    ''' <summary>
    ''' Fires for ClickEvent of Copy Path And File Name
    ''' </summary>
    Private Sub CopyPathAndFileToolStripMenuItem_Click(sender As Object, e As System.EventArgs)
        Try
            Me.jnDataGridView.Focus()
            Dim oRow As DataGridViewRow = Me.jnDataGridView.CurrentRow
            ' Trim removes surrounding spaces from the stored full path, and the whole path is
            ' copied.
            Dim sDocumentFullyQualifiedFileName As String = Trim(Convert.ToString(Me.jnDataGridView.Rows(oRow.Index).Cells(IntConstants.GetFlag(37320)).Value))
            ClipboardTextWriter.CopyToClipboard(Me, sDocumentFullyQualifiedFileName)

        Catch ex As Exception
            ' The error is logged twice, once with the full exception and once as a prefixed
            ' message; no message box appears, so a failed copy is not reported on screen.
            ReportRunner.jnJNRRLogFileUpdate(ex.ToString())
            Dim bLogged As Boolean = ReportRunner.jnJNRRLogFileUpdate(StringResources.GetString(111184) & ex.Message)
            Cursor.Current = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Fires for ClickEvent of Copy Path Only
    ''' </summary>
    Private Sub CopyPathOnlyToolStripMenuItem_Click(sender As Object, e As System.EventArgs)
        Try
            Dim bRowDataAvailable As Boolean = Me.jnDataGridView.Focus()
            Dim oRow As DataGridViewRow = Me.jnDataGridView.CurrentRow
            ' GetDirectoryName drops the file name, so C:\Reports\Sales\Monthly.rpt is copied as
            ' C:\Reports\Sales; no Trim is applied here.
            Dim sDocumentFullyQualifiedFileName As String = IO.Path.GetDirectoryName(Convert.ToString(Me.jnDataGridView.Rows(oRow.Index).Cells(IntConstants.GetFlag(37324)).Value))
            ClipboardTextWriter.CopyToClipboard(Me, sDocumentFullyQualifiedFileName)

        Catch ex As Exception
            ReportRunner.jnJNRRLogFileUpdate(ex.ToString())
            Dim bLogged As Boolean = ReportRunner.jnJNRRLogFileUpdate(StringResources.GetString(111184) & ex.Message)
            Cursor.Current = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Fires for ClickEvent of Copy File Name Only
    ''' </summary>
    Private Sub CopyFileNameOnlyToolStripMenuItem_Click(sender As Object, e As System.EventArgs)
        Try
            Me.jnDataGridView.Focus()
            Dim oRow As DataGridViewRow = Me.jnDataGridView.CurrentRow
            ' GetFileName keeps only the last segment, so C:\Reports\Sales\Monthly.rpt is copied
            ' as Monthly.rpt.
            Dim sDocumentFullyQualifiedFileName As String = IO.Path.GetFileName(Convert.ToString(Me.jnDataGridView.Rows(oRow.Index).Cells(IntConstants.GetFlag(37328)).Value))
            ClipboardTextWriter.CopyToClipboard(Me, sDocumentFullyQualifiedFileName)

        Catch ex As Exception
            ReportRunner.jnJNRRLogFileUpdate(ex.ToString())
            ' Logging works as in the other copy handlers: the full exception, then a prefixed
            ' message, with nothing shown to the user.
            ReportRunner.jnJNRRLogFileUpdate(StringResources.GetString(111184) & ex.Message)
            Cursor.Current = Cursors.Default
        End Try
    End Sub

#End Region

End Class
