Partial Public Class frmMAINDocumentor
    Inherits DevComponents.DotNetBar.Office2007RibbonForm

# Region "Variables - Declarations"

    'save an additional projecet level property separate from the ones storred in gridview

    'store the current status message and the current progress bar max/value to restore when live batch job completes
    'SO THE USER DOES NOT LOOSE THEIR EXISTING STAUS/PROGRESS WHILE A BATCH IS RUNNING ITS OWN MONITOR

#End Region

# Region "Subs - Configuration"

    Private Sub ButtonItemConfigureSettings_Click(sender As Object, e As EventArgs)
        Dim strCurrentUserGUID As String

        Dim mutexCurrentUserSetup As New jnClassMutex
        mutexCurrentUserSetup._MutexName = "Mutex for Bridge User Setup"
        mutexCurrentUserSetup._WaitTimeInSeconds = 30

        ' Waits up to 30 seconds for the user-setup lock. The dialog and all user changes run only
        ' while the lock is held, and it is released only on this path.
        If jnClassMutexes.jnMutexWaitOne(mutexCurrentUserSetup) Then
            'Initialize record set- for current user- this procedure will test if the current user has been set up and enter data if not
            strCurrentUserGUID = jnDataSetup.SetUpCurrentUser_GetCurrentUserGUID()

            jnDataSetupUIFormatting._LoginDetails(strCurrentUserGUID, "Init LoginDetails variable for current user on Dashboard.")
            jnDataSetupUIFormatting._CopyFormInfoToTextBox(strCurrentUserGUID, Me)

            ' The returned DialogResult is not checked. Cancel is detected only through
            ' strLastButton, so the grid refresh below runs after both OK and Cancel.
            Dim dialogresultEditUserRecord As DialogResult = frmUserEdit3.ShowDialog()
            'If the lastbuttonclick is the "Cancel" then just return-> Otherwise it's OK to Set Up the current user along with the GUI and People Picker
            If frmUserEdit3.strLastButton = "Cancel" Then
            Else

                'Do any data cleanup first
                jnTables._CoreTable_RepairCoreUserTableDataAnamolies(strCurrentUserGUID, Me)

                'Initialize People Picker with current user's details
                jnPeoplePicker.InitializePeoplePicker_CopyObjectList2Table()
                jnPeoplePicker.ClearAllControls(Me)

                'Resetting Error Timer
                jnProjectError.ErrorTimeSubSequentBegin()
                'Set UI to default state - As if starting the program
                jnStatusBar._SetTo_Default(Me)
                'Set Up the GUI UI
                jnDataSetupUIFormatting.SetUpUIBasedONDataNew(Me, strCurrentUserGUID)

                'Refresh the current user record
                jnDataSetupUIFormatting._CopyFormInfoToTextBox(strCurrentUserGUID, Me)

                'Re-initialize all form control datasources to initial status
                jnDataSetup.InitializeFormControlsToEmptyDataSource(Me)

                jnSound.jnPlay(jnMedia.Sound_Batch_Complete)

                'so timer and status bar works
                jnFormQOL.FormCurrentlyBeingUsed(Me)
            End If

            'Update the transaction Batch Grid View
            jnReportConfiguration.DataGridViewReportConfiguration(Me)

            'Release the mute
            jnClassMutexes.jnMutexReleaseMutex(mutexCurrentUserSetup)
        Else
            ' If the lock was not obtained in time, nothing is edited and the form is only marked
            ' as in use.
            jnFormQOL.FormCurrentlyBeingUsed(Me)
        End If

        'dispose of the mutex
        mutexCurrentUserSetup.Dispose()
        ' Disposed on both paths; release happened above only if the wait succeeded.
        mutexCurrentUserSetup = Nothing
    End Sub

#End Region

# Region "Close and Release"
    Private Sub jnCloseAndReleaseRecordsetAndResources()

    End Sub

#End Region

# Region "Subs - Helper"

    Private Sub jnSaveCurrentProgressBarSettings()
        'store the current status message and the current progress bar max/value to restore when live batch job completes
        'SO THE USER DOES NOT LOOSE THEIR EXISTING STAUS/PROGRESS WHILE A BATCH IS RUNNING ITS OWN MONITOR
        intProgressBarMaxSAVE = jnCodeProjectSecurity2.jnProgressBarGetForm(Me).Maximum
        intProgressBarCurrentValueSAVE = jnCodeProjectSecurity2.jnProgressBarGetForm(Me).Value
        strStatusBarMessageSAVE = Me.LabelItemStatusBar.Text
        strStatusBarTagSAVE = CStr(Me.LabelItemStatusBar.Tag)
        imageStatusBarSAVE = Me.LabelItemStatusBar.Image
        Me.LabelItemStatusBar.Tag = ""
        Me.LabelItemStatusBar.Refresh()
        ' The saved values above must be read before the bar is switched to marquee, or the old
        ' max and value would be lost.
        jnProgressBar.jnSetProgressBarToMarquee(jnCodeProjectSecurity2.jnProgressBarGetForm(Me))
    End Sub

    Private Sub jnRestoreCurrentProgressBarSettings()
        ' Maximum is restored before Value so the saved value falls within range when it is
        ' assigned.
        jnCodeProjectSecurity2.jnProgressBarGetForm(Me).Maximum = intProgressBarMaxSAVE
        jnCodeProjectSecurity2.jnProgressBarGetForm(Me).Value = intProgressBarCurrentValueSAVE
        Me.LabelItemStatusBar.Text = strStatusBarMessageSAVE
        Me.LabelItemStatusBar.Tag = strStatusBarTagSAVE
        Me.LabelItemStatusBar.Image = imageStatusBarSAVE
        Me.LabelItemStatusBar.Refresh()
        jnProgressBar.jnSetProgressBarToMarquee(jnCodeProjectSecurity2.jnProgressBarGetForm(Me))
    End Sub


    Private Sub jnBatchResetAfterLiveRun()

        Dim strStatusMessage As String = ""
        ' The table is reloaded first, then bound and formatted, then selected, because each later
        ' step reads what the earlier one produced.
        oCurrentDataTable = jnDataSetupUIFormatting._GetDataTableForDataGridView(oCurrentDataTable, "ReportConfiguration")

        jnDataSetupUIFormatting._CopyDataTableToDatagridView(Me, oCurrentDataTable)

        jnReportConfiguration.DataGridViewReportConfiguration(Me)

        ' The row must be selected before CurrentRow is read below, otherwise the status is set
        ' from whichever row was current before the reload.
        jnDataSetupUIFormatting._SelectRowForRecordID(oCurrentDataTable, "Batch_GUID")


        ' Needs a current row, and uses the grid row index directly as the oCurrentDataTable row
        ' index, so it assumes the grid shows the table's rows in the same order. The Batch_ID
        ' found there becomes the status message.
        strStatusMessage = CStr(oCurrentDataTable.Rows(Me.DataGridViewReportConfiguration.CurrentRow.Index)("Batch_ID"))


        jnTransaction.SetStatusForBatchJobUserCanSelect(Me, strStatusMessage)

    End Sub

    Private Sub jnDataGridViewX1_Click(sender As Object, e As EventArgs)
        Dim boolRecordExists As Boolean
        Dim selectedRow As DataGridViewRow

        boolRecordExists = jnTransaction.RecordExists(Me.DataGridViewReportConfiguration)
        selectedRow = Me.DataGridViewReportConfiguration.CurrentRow
        If Not boolRecordExists OrElse selectedRow Is Nothing Then Return
        ' Needs a current row; column 0 of the bound row is stored as the record GUID.
        strCurrentRecordGUID = CStr(CType(Me.DataGridViewReportConfiguration.Rows(selectedRow.Index).DataBoundItem, DataRowView).Row(0))
        jnDataGridView._setTag(Me, strCurrentRecordGUID)


        jnTransaction.SetStatusForBatchJobUserCanSelect(Me, strCurrentRecordGUID)
    End Sub

    Private Sub jnDataGridViewX1_DoubleClick(sender As Object, e As EventArgs, Optional ByVal strRunOrOfforEdit As String = "EDIT")
        Dim boolRecordExists As Boolean
        Dim selectedRow As DataGridViewRow

        boolRecordExists = jnTransaction.RecordExists(Me.DataGridViewReportConfiguration)
        selectedRow = Me.DataGridViewReportConfiguration.CurrentRow
        If Not boolRecordExists OrElse selectedRow Is Nothing Then Return
        strCurrentRecordGUID = CStr(CType(Me.DataGridViewReportConfiguration.Rows(selectedRow.Index).DataBoundItem, DataRowView).Row(0))
        jnDataGridView._setTag(Me, strCurrentRecordGUID)
        jnTransaction.SetStatusForBatchJobUserCanSelect(Me, strCurrentRecordGUID)

        jnReportConfiguration._selectReportForRunOrEdit(Me, strRunOrOfforEdit)

    End Sub

    Private Sub jnDataGridViewX1_MouseDown(sender As Object, e As System.Windows.Forms.MouseEventArgs)
        ' The keyup event does fire whether the menu action is chosen or not
        ' also , take care of multirecord selection in datagrid view menu
        Dim dataGridTMP As DataGridView.HitTestInfo

        If e.Button = System.Windows.Forms.MouseButtons.Right Then
            ' This should check if the actions taken has re-selected anoter cell or cleared any selected cells
            ' If it has updates all menu item availability, etc (not the same as selecting something and then removign focus
            ' , the later must maintain cell tags, etc
            dataGridTMP = DataGridViewReportConfiguration.HitTest(e.X, e.Y)
            If dataGridTMP.Type = DataGridViewHitTestType.Cell Then


                'Automatically change the currently selected single record to inviate the user clicked something outside the current selection

                If DataGridViewReportConfiguration.Rows(dataGridTMP.RowIndex).Selected = False Then
                    DataGridViewReportConfiguration.ClearSelection()
                    DataGridViewReportConfiguration.Rows(dataGridTMP.RowIndex).Selected = True

                End If


                ' Column 0 of the bound row is taken as the record GUID. It is read from the
                ' clicked row even when the selection did not change.
                strCurrentRecordGUID = CStr(CType(DataGridViewReportConfiguration.Rows(dataGridTMP.RowIndex).DataBoundItem, DataRowView).Row(0))
                jnTransaction.SetStatusForBatchJobUserCanSelect(Me, strCurrentRecordGUID)

            End If
        End If

    End Sub

    Private Sub jnDataGridViewX1_Sorted(sender As Object, e As EventArgs)
        ' Sorting moves rows, so the status is reapplied by the stored GUID rather than by a row
        ' index.
        jnTransaction.SetStatusForBatchJobUserCanSelect(Me, strCurrentRecordGUID)

    End Sub

#End Region

    Private Sub EditToolStripMenuItem_Click(sender As Object, e As EventArgs)

        jnEditHandler.jnEdit(Me, Me, Nothing, "Edit Object")


    End Sub


    Private Sub frmMAINDocumentor_Resize(sender As Object, e As EventArgs)
        ' Example: form width 1000 and grid width 600 give Left = 200. A grid wider than the form
        ' gives a negative Left.
        jnCodeProjectSecurity2.jnDataGridViewGetForm(Me).Left = CInt((Me.Width - jnCodeProjectSecurity2.jnDataGridViewGetForm(Me).Width) / 2)
        jnCodeProjectSecurity2.jnDataGridViewGetForm(Me).Top = CInt((Me.Height - jnCodeProjectSecurity2.jnDataGridViewGetForm(Me).Height) / 2)

        If jnCodeProjectSecurity2.jnDataGridViewJobList(Me).Visible Then
            ' The job list shares the grid's left edge but is centred vertically on its own
            ' height, and it is moved only while it is visible.
            jnCodeProjectSecurity2.jnDataGridViewJobList(Me).Left = jnCodeProjectSecurity2.jnDataGridViewGetForm(Me).Left
            jnCodeProjectSecurity2.jnDataGridViewJobList(Me).Top = CInt((Me.Height - jnCodeProjectSecurity2.jnDataGridViewJobList(Me).Height) / 2)
        End If


    End Sub

    Private Sub jnDataGridViewXBatchJobList_RowsAdded(sender As Object, e As System.Windows.Forms.DataGridViewRowsAddedEventArgs)

    End Sub

End Class
