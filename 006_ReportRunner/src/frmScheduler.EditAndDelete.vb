' Handles editing, deleting and searching of the scheduled tasks shown in DataGridViewScheduler,
' where the current row is always read as jnDataView at jnBindingSource.Position. The grid's
' Delete key is sent to the same confirmed delete path as the Delete button. That path removes the
' "RR_" scheduler task, deletes the row from the view, and rewrites the whole unfiltered table to
' the XML schedule file with retries. It then reloads GlobalScheduleData and restores the user's
' row filter. Two helpers switch the edit controls between an active and a restricted state, and
' the search box turns its text into a RowFilter when Enter is pressed.
Partial Class frmScheduler
    Inherits DevComponents.DotNetBar.Office2007Form

    Private Sub DataGridViewScheduler_KeyDown(sender As Object, e As KeyEventArgs)
        '-- do not allow the Delete button to delete a row !!!
        If e.KeyCode = Keys.Delete Then
            e.Handled = True
            ' The delete handler never reads its EventArgs, so passing Nothing is enough to reuse
            ' it here.
            JnButtonDelete_Click(Me, Nothing)
        End If
    End Sub

    ''' <summary>
    ''' The Refresh calls run after the blanket enabling, so any Enabled or Visible values they
    ''' assign take precedence.
    ''' </summary>
    Private Sub SetEditButtonsOn()
        JnButtonNewSchedule.Visible = True
        JnButtonEdit.Visible = True
        ButtonMoveTask.Visible = True
        ButtonCopyTask.Visible = True
        JnButtonDelete.Visible = True
        EditMemory_BtnMoveTask.Visible = True
        EditMemory_BtnCopyTask.Visible = True
        EditMemory_BtnPaste.Enabled = True
        JnButtonSchedTaskUp.Enabled = True
        JnButtonSchedTaskDown.Enabled = True
        btnImportExport.Enabled = True
        ButtonRunNow.Enabled = True
        ButtonTaskHistory.Enabled = True
        EditMemory_BtnMoveTask.Enabled = True
        DataGridViewScheduler.Enabled = True
        RefreshMoveTaskButtons(Me, Nothing)
        RefreshCopyTaskButtons(Me, Nothing)
        RefreshPasteButton(Me, Nothing)
        RefreshTaskOrderButtons(Me, Nothing)
        RefreshImportExportButton(Me, Nothing)
    End Sub

    ''' <summary>
    ''' All buttons stay visible and import/export stays enabled, but paste, reordering, run-now,
    ''' history and move-to-memory are disabled. The task ID and description boxes are blanked only
    ''' when the flag is True, and the grid takes focus last.
    ''' </summary>
    Private Sub SetEditButtonsOff(bClearTaskIDandDescription As Boolean)
        JnButtonNewSchedule.Visible = True
        JnButtonEdit.Visible = True
        ButtonMoveTask.Visible = True
        ButtonCopyTask.Visible = True
        JnButtonDelete.Visible = True
        EditMemory_BtnMoveTask.Visible = True
        EditMemory_BtnCopyTask.Visible = True
        If bClearTaskIDandDescription Then
            TextBoxTaskID.Text = ""
            TextBoxDescription.Text = ""
        End If
        DataGridViewScheduler.Enabled = True
        EditMemory_BtnPaste.Enabled = False
        JnButtonSchedTaskUp.Enabled = False
        JnButtonSchedTaskDown.Enabled = False
        btnImportExport.Enabled = True
        ButtonRunNow.Enabled = False
        ButtonTaskHistory.Enabled = False
        EditMemory_BtnMoveTask.Enabled = False
        DataGridViewScheduler.Focus()
    End Sub

    Private Sub JnButtonEdit_Click(sender As Object, e As EventArgs)
        If jnDataView.Count = 0 Then
            jnMessageBox.Show("There are no scheduled tasks to edit.")
            Exit Sub
        End If
        ' Both the empty-view check and the task name check must pass before OpenScheduleTask
        ' runs.
        If Not ValidateTaskID() Then
            jnMessageBox.Show("Invalid Task Name")
            Exit Sub
        End If
        OpenScheduleTask()
        Dim bFocused As Boolean = TextBoxDescription.Focus()
    End Sub

    Private Sub JnButtonDelete_Click(sender As Object, e As EventArgs)
        If jnDataView.Count = 0 Then
            jnMessageBox.Show("There are no scheduled tasks to delete.")
            Exit Sub
        End If
        ' DataImport tasks are refused before any confirmation or deletion happens.
        If Trim(CStr(jnDataView(jnBindingSource.Position)("TaskType"))) = "DataImport" Then
            jnMessageBox.Show("This task is a DataImport task and cannot be deleted from this interface.")
            Exit Sub
        End If

        ' Any answer other than No, not only Yes, goes ahead with the deletion.
        If jnMessageBox.ShowYesNo("Are you sure you want to delete this task?") <> DialogResult.No Then
            DebugInfo("Deleting the selected scheduled task")
            ' The scheduler task name is "RR_" plus the trimmed TaskID, so a TaskID of " Daily "
            ' gives "RR_Daily".
            Dim sScheduleTaskID As String = "RR_" & Trim(CStr(jnDataView(jnBindingSource.Position)("TaskID")))
            DebugInfo("Deleting task: " & sScheduleTaskID)
            Dim bDeleteFromSchedule As Boolean = DeleteScheduledTask(sScheduleTaskID)
            DebugInfo("Deleting task: " & sScheduleTaskID & " - done")
            Try
                Dim bLogStart As Boolean = DebugInfo("Removing the task from the schedule data file")
                ' The row is deleted while the filter is still in place, because Position indexes
                ' the filtered view.
                jnDataView(jnBindingSource.Position).Delete()
                Dim oDataTable As New DataTable
                ' The filter is cleared so that ToTable copies every remaining row and not only
                ' the visible ones. Otherwise tasks hidden by a search would be lost from the
                ' saved file.
                Dim sSavedRowFilter As String = jnDataView.RowFilter.ToString
                jnDataView.RowFilter = ""
                oDataTable = jnDataView.ToTable
                Dim nAttempts As Integer = 0
                ' The loop allows up to five write attempts, calling Wait(0.5) after each failure.
                ' After the fifth failure it shows a message, reloads the schedule data, restores
                ' the saved filter and exits.
                Do
                    nAttempts += 1
                    Try
                        Using oXmlWriter As New System.Xml.XmlTextWriter(XMLGlobalSchedulerDataFile, System.Text.Encoding.UTF8)
                            oXmlWriter.Formatting = System.Xml.Formatting.Indented
                            oXmlWriter.WriteStartDocument(True)
                            oDataTable.WriteXml(oXmlWriter)
                        End Using
                        Exit Do
                    Catch exWrite As Exception
                        DebugInfo("Error writing " & XMLGlobalSchedulerDataFile & ": " & exWrite.Message)
                        Wait(0.5)
                        If nAttempts >= 5 Then
                            Dim bLogFailed As Boolean = DebugInfo("Unable to save the schedule data file.")
                            MessageBox.Show("Unable to save the schedule data file.")
                            GlobalScheduleData.RefreshTheScheduleData()
                            jnDataView.RowFilter = sSavedRowFilter
                            Exit Sub
                        End If
                    End Try
                Loop
                Dim bLogSaved As Boolean = DebugInfo("Schedule data file saved, refreshing the schedule data")
                ' The schedule data is reloaded from the file before the user's saved filter is
                ' put back.
                GlobalScheduleData.RefreshTheScheduleData()
                jnDataView.RowFilter = sSavedRowFilter
                Dim bLogDone As Boolean = DebugInfo("Scheduled task deleted")
            Catch ex As Exception
                DebugInfo("Error deleting the scheduled task: " & ex.Message)
                MessageBox.Show("Error deleting the scheduled task: " & ex.Message)
            End Try
        End If
    End Sub

    ''' <summary>
    ''' The filter is built only when Enter (character 13) is pressed, and single quotes are doubled
    ''' so they stay valid inside the RowFilter string literal. When several boxes are checked, each
    ''' later assignment replaces the one before, so Report overrides Description, which overrides
    ''' TaskID.
    ''' </summary>
    Private Sub TextBoxSearchBox_KeyPress(sender As Object, e As KeyPressEventArgs)
        Dim sSearchText As String = Trim(TextBoxSearchBox.Text)
        sSearchText = Replace(sSearchText, "'", "''")
        If AscW(e.KeyChar) = 13 Then
            If CheckBoxSearchBoxTaskID.Checked Then
                jnDataView.RowFilter = "(TaskID like '*" & sSearchText & "*')"
            End If
            If CheckBoxSearchBoxDescription.Checked Then
                jnDataView.RowFilter = "(DescriptionDisplay like '*" & sSearchText & "*')"
            End If
            If CheckBoxSearchBoxReport.Checked Then
                ' The "RR_" prefix is removed from the search text before it is matched against
                ' BurstTokens.
                sSearchText = Replace(sSearchText, "RR_", "")
                jnDataView.RowFilter = "BurstTokens like '*" & sSearchText & "*'"
            End If
        End If
        ' This check runs on every keypress, not only on Enter. An empty result shows a message
        ' and clears the filter so that all tasks are listed again.
        If jnDataView.Count = 0 Then
            jnMessageBox.Show("There are no scheduled tasks matching this search criteria.")
            jnDataView.RowFilter = ""
        End If
    End Sub

End Class
