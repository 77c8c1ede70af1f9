' Part of the main documentor form. A menu action lets the user pick a folder, starting from the
' selected grid row's output path, and confirm it. It then reads the documentor output table and
' deletes every stored path that lies in that folder or below it, showing progress on the shared
' progress form. After the batch, the user can choose to reload the documentor list and grid. Two
' small handlers re-run the grid refresh when the field-name combo or the hide-subreports checkbox
' changes.
Imports jnWindowsControlsLibrary46
Imports System.Data.SqlClient
Imports DevComponents.DotNetBar
Imports DevComponents.DotNetBar.Controls
Imports Report_Runner.ReportParameters
Imports Microsoft.Win32

Partial Public Class frmMAINDocumentor
    Inherits DevComponents.DotNetBar.Office2007RibbonForm

#Region "Report Parameters"



    Private Sub ButtonItemDeleteDirectoryAndSubDirectoriesWithPrompt_Click(sender As System.Object, e As System.EventArgs)
        Try


            Dim bolGridHasRows As Boolean = prirarel.GridHasRows(Me.DataGridViewHeaderedDocumentor)
            Dim MyDocumentorRow As DataGridViewRow = Me.DataGridViewHeaderedDocumentor.CurrentRow


            ' The folder dialog opens at the current row's output file name with any trailing
            ' slash removed.
            Dim strCutoffString As String = prirarel.StripTrailingSlash(CStr(Me.DataGridViewHeaderedDocumentor.Rows(MyDocumentorRow.Index).Cells(jnDataGridViewHeaderedDocumentor.AbsOutFileName).Value))

            Dim strDestinationFolder As String = ""

            FolderBrowserDialog1.SelectedPath = strCutoffString
            FolderBrowserDialog1.ShowNewFolderButton = False
            FolderBrowserDialog1.Description = ""

            ' Cancelling the dialog leaves before anything is read or deleted.
            If FolderBrowserDialog1.ShowDialog() = Windows.Forms.DialogResult.Cancel Then
                Exit Sub

            End If

            strDestinationFolder = FolderBrowserDialog1.SelectedPath
            ' Lets the form repaint after the dialog closes and before the confirmation box
            ' appears.
            My.Application.DoEvents()

            If strDestinationFolder = "" Then
                Exit Sub
            End If

            ' Only Yes goes on; answering No skips the deletion and the refresh prompt alike.
            If MsgBox("Are you sure you want to delete the Following Files and All Subdirectories? " & NL & strDestinationFolder & NL, MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then

                WaitCursor(True)
                My.Forms.frmProgress.LabelItemActivity.Text = "Collecting entries for " & strDestinationFolder
                My.Forms.frmProgress.Show()
                My.Application.DoEvents()

                Dim DictFilesAndSheets As New ArrayList
                Dim MyDatatable As New DataTable

                Dim strDatabaseName As String = "ReportRunner" & "Documentor"
                Dim strTableName As String = "ReportRunner" & "DocumentorOutput"

                ' The names join to ReportRunnerDocumentor and ReportRunnerDocumentorOutput. Rows
                ' come back sorted by their first column, so deletions run in that order.
                MyDatatable = prirarel.GetDataTable(GetConnectionString(), strDatabaseName, "SELECT * FROM " & strTableName & " ORDER BY 1")

                Dim strRootFolder As String = prirarel.StripTrailingSlash(strDestinationFolder)
                For Each MyRow As DataRow In MyDatatable.Rows

                    ' Stored paths are matched ignoring case and trailing slash, and entries in
                    ' subfolders of the chosen folder are included. Each matching row adds its
                    ' stored path.
                    Dim strStoredPath As String = prirarel.StripTrailingSlash(CStr(MyRow(DeleteFileOrSubdirectoryField)))
                    ' Example: choosing C:\Out\ gives root C:\Out. The stored values C:\out and
                    ' C:\OUT\Sub\ both match, while C:\Outer does not, because of the required
                    ' backslash after the root.
                    If String.Equals(strStoredPath, strRootFolder, StringComparison.OrdinalIgnoreCase) OrElse strStoredPath.StartsWith(strRootFolder & "\", StringComparison.OrdinalIgnoreCase) Then


                        ' The list holds the stored value as written, trailing slash included, not
                        ' the stripped form used for matching.
                        DictFilesAndSheets.Add(CStr(MyRow(DeleteFileOrSubdirectoryField)))

                    End If

                Next
                MyDatatable.Dispose()
                MyDatatable = Nothing


                Dim MyHelper As jnClassReportRunnerDocumentor

                MyHelper = New jnClassReportRunnerDocumentor

                If IsGood(MyHelper) Then

                    My.Forms.frmProgress.ProgressBarItem1.TextVisible = True
                    My.Forms.frmProgress.ProgressBarItem1.Text = "Deleting"
                    My.Forms.frmProgress.ProgressBarItem1.Minimum = 0
                    My.Forms.frmProgress.ProgressBarItem1.Value = 0
                    ' With no matching rows the maximum is zero and the loop does not run, but
                    ' temp files are still cleaned up.
                    My.Forms.frmProgress.ProgressBarItem1.Maximum = DictFilesAndSheets.Count

                    For intIndex As Integer = 0 To DictFilesAndSheets.Count - 1
                        My.Forms.frmProgress.LabelItemActivity.Text = "Deleting " & CStr(DictFilesAndSheets(intIndex))
                        ' Shows text such as "Item 3 of 10" while the bar advances one step per
                        ' entry.
                        My.Forms.frmProgress.ProgressBarItem1.Text = "Item " & (intIndex + 1).ToString & " of " & My.Forms.frmProgress.ProgressBarItem1.Maximum.ToString
                        My.Forms.frmProgress.ProgressBarItem1.Value = intIndex + 1
                        My.Forms.frmProgress.Refresh()
                        My.Application.DoEvents()
                        ' An exception from any single deletion ends the whole batch at that entry
                        ' and goes to the Catch block.
                        MyHelper.DeleteDirectoryAndSubDirectories(CStr(DictFilesAndSheets(intIndex)))
                    Next

                    ' Temp-file cleanup runs once, after all entries; if it reports failure, the
                    ' helper's last error message is shown.
                    If Not MyHelper.DeleteTempFiles() Then
                        MsgBox(MyHelper._LastErrorMessage)

                    End If

                Else
                    MsgBox(MyHelper._LastErrorMessage)

                End If


                ' Runs whether or not the helper passed the IsGood check.
                prirarel.Dispose(MyHelper)
                MyHelper = Nothing


                My.Forms.frmProgress.Hide()
                ' The progress form is disposed here, so the later use of My.Forms.frmProgress
                ' gets a fresh default instance.
                My.Forms.frmProgress.Dispose()
                WaitCursor(False)
                PlaySoundMaybe(jnMedia.Sound_Batch_Complete)

                If MsgBox("Batch Complete", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then

                    My.Forms.frmProgress.LabelItemActivity.Text = "Refreshing"
                    My.Forms.frmProgress.Show(Me)
                    My.Application.DoEvents()
                    WaitCursor(True)
                    ' Layout is suspended while the list and grid reload, then resumed.
                    Me.DataGridViewHeaderedDocumentor.SuspendLayout()
                    Me.RefreshDocumentorList()
                    ButtonItemRefresh_Click(Me, Nothing)
                    Me.DataGridViewHeaderedDocumentor.ResumeLayout()
                    My.Forms.frmProgress.Close()
                    My.Forms.frmProgress.Dispose()
                    PlaySoundMaybe(jnMedia.Sound_Batch_Complete)
                    WaitCursor(False)

                End If

            End If


        Catch ex As Exception

            ' Closes the progress window whether the failure happened before or during the batch.
            My.Forms.frmProgress.Close()
            My.Forms.frmProgress.Dispose()
            MsgBox("Error: " & ex.Message)

        End Try
    End Sub
    ''' <summary>
    ''' Passes Nothing as the event arguments, so the refresh handler must not rely on e.
    ''' </summary>
    Private Sub ComboBoxExFieldNames_SelectedIndexChanged(sender As System.Object, e As System.EventArgs)
        ButtonItemRefresh_Click(Me, Nothing)
    End Sub

    ''' <summary>
    ''' Same refresh as the field-name combo, run again whenever the sub-report filter is toggled.
    ''' </summary>
    Private Sub CheckBoxHideSubReports_CheckedChanged(sender As System.Object, e As System.EventArgs)
        ButtonItemRefresh_Click(Me, Nothing)
    End Sub
#End Region

End Class
