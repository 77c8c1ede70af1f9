Imports DevComponents.DotNetBar

Partial Public Class frmMAINBatch
    Inherits Office2007RibbonForm

#Region "Form Control Buttons"

    Private Sub ButtonItemClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        'First lets see if there are any unsaved changes to the batch
        'If the batch is being edited lets ask the user before closing it. Otherwise the code will just close and eventually loose the changes
        If bBatchEditActive Then
            ' A blank or whitespace-only save time means the batch was never saved, so the prompt
            ' has no time to show.
            If strLastTimeBatchSaved.Trim = "" Then
                If mInc.clsMisc.gAskUserYesNo("This batch has unsaved changes!, Do you wish to close it now?" & vbNewLine & vbNewLine) = MsgBoxResult.No Then
                    Exit Sub
                End If
            ElseIf mInc.clsMisc.gAskUserYesNo("This batch was last saved at " & strLastTimeBatchSaved & " and has unsaved changes!, Do you wish to close it now?") = MsgBoxResult.No Then
                Exit Sub
            End If
        End If

        'Lock this batch so no more runs can happen during the close period
        Dim clsMutex As New jnClassMutex
        ' The lock is named after the batch file, so this must run before gCurrentXMLFileName is
        ' cleared below.
        clsMutex._MutexName = My.Application.gCurrentXMLFileName
        ' With a zero wait the close does not block if another holder already has this lock.
        clsMutex._WaitTimeInSeconds = 0 'So that we dont wait long if locked here
        clsMutex.mCreateMutex()
        clsMutex.mWaitForMutex()
        clsMutex.mLockMutex()

        ReportRunner.mSaveAnyReportFiltersThatHaveBeenActivated(Me)
        ReportRunner.mSaveGridConditions(Me)
        Me.DataGridBatch.Invalidate()
        XMLCurrentDataTable.Clear()

        ' The file name is cleared only after the lock is taken and the filters and grid
        ' conditions are saved.
        My.Application.gCurrentXMLFileName = ""

        mInc.clsForms.mActivateCorrectColumnHeadersForThisScreen(Me)
        mInc.clsToolbars.mSetToolbarsOnTheirPagesDependantOnLastRowSelected(Me)
        mInc.clsForms.mHandleSelectAllMenu(Me)
    End Sub

#End Region

#Region "Data Grids"

    ''' <summary>
    ''' Any value other than gcTextRunOne, in any letter case, is handled as a run of all rows.
    ''' </summary>
    Private Sub jnBatchPrepareForLiveRun(strAllOrOne As String)
        'Meant to setup the batch for live reporting.
        'I need to prime the Functionality column from the selected row
        If strAllOrOne.ToUpper = gcTextRunOne Then
            ' CBool on the column text needs a value it can convert, such as "True", "False" or a
            ' number.
            If CBool(XMLCurrentDataTable.Rows(Me.DataGridBatch.CurrentRowIndex).Item("ParameterBurstAddQueryString").ToString) Then
                XMLCurrentDataTable = ReportRunner.gSetFunctionality(XMLCurrentDataTable, gcTextAddParameterValueToQueryString)
            Else
                XMLCurrentDataTable = ReportRunner.gSetFunctionality(XMLCurrentDataTable, gcTextDoNotAddParameterValueToQueryString)
            End If
        End If

        'Added to fix the width of the progress bars in the animation..make sure it goes to the full screen away when a job has completed
        Me.ProgressBarItemStatus.Maximum = XMLCurrentDataTable.Rows.Count + 1
        ' With a maximum of row count plus one, 10 rows give 11 steps, so the bar can reach its
        ' end.
        Me.ProgressBarItemStatus.Value = 0

        'The status bar is not getting reset to Ready after a reload of the batch so reset it here
        Me.LabelItemStatus.Text = "Ready" & gcPadString
        Me.LabelItemStatus.Image = My.Resources.StatusReady

        Me.Cursor = Nothing
        Me.Cursor = Cursors.Default
        Me.DataGridBatch.DataSource = XMLCurrentDataTable
        mSetBatchToRunTheseHighlightedRecordsAtThisFrequency(Me, XMLCurrentDataTable)

        Dim strThemeSelected As String
        'Now record selections
        If strAllOrOne.ToUpper <> gcTextRunOne Then
            For intRowCounter As Integer = 0 To XMLCurrentDataTable.Rows.Count - 1
                ' Rows already ticked keep their tick in a run of all rows.
                If XMLCurrentDataTable.Rows(intRowCounter).Item(clsBatch.gcTextHighlighted).ToString <> gcTextTick Then
                    ' Only rows after cintStartingIndexValueModuleLevel take a burst value, and
                    ' rows at or before it are unticked.
                    If ReportRunner.bIsAParameterBurst _
                        And intRowCounter > clsBatch.cintStartingIndexValueModuleLevel Then
                        'Now take the tick for this row from the parameter burst values
                        If Not mInc.clsMisc.bIsNothing(XMLCurrentDataTable.Rows(intRowCounter).Item(clsBatch.gcTextParameterValue).ToString) Then
                            ' The burst value is read by row index, so item 3 of
                            ' strParameterBurstValues goes to row 3; the list order must follow
                            ' the table rows.
                            XMLCurrentDataTable.Rows(intRowCounter).Item(clsBatch.gcTextHighlighted) = gcParameterBurstTickPrefix & mInc_String.gTrimCharacter(mInc_String.gGetDelimitedItem(ReportRunner.strParameterBurstValues, intRowCounter, gcParameterBurstDelimiter), gcParameterBurstTrimCharacter)
                        Else
                            XMLCurrentDataTable.Rows(intRowCounter).Item(clsBatch.gcTextHighlighted) = gcTextUnTick
                        End If
                    Else
                        XMLCurrentDataTable.Rows(intRowCounter).Item(clsBatch.gcTextHighlighted) = gcTextUnTick
                    End If
                End If
                ' DoEvents lets the form repaint and handle other events while the rows are
                ' marked.
                My.Application.DoEvents()
            Next
        Else
            For intRowCounter As Integer = 0 To XMLCurrentDataTable.Rows.Count - 1
                If XMLCurrentDataTable.Rows(intRowCounter).Item(clsBatch.gcTextHighlighted).ToString <> gcTextTick Then
                    ' In a run of one row, only rows marked gcTextSelectedForRun are cleared, and
                    ' every other mark is kept.
                    If XMLCurrentDataTable.Rows(intRowCounter).Item(clsBatch.gcTextHighlighted).ToString = gcTextSelectedForRun Then
                        XMLCurrentDataTable.Rows(intRowCounter).Item(clsBatch.gcTextHighlighted) = ""
                    End If
                End If
                My.Application.DoEvents()
            Next
        End If
        My.Application.DoEvents()

        Me.DataGridBatch.Refresh()
        Me.DataGridBatch.CurrentRowIndex = 0
        Me.TabStripCalibration.Tabs(0).Visible = True
        Dim bFocused As Boolean = Me.TabStripCalibration.Focus()

        ' Row 0 is made current above, and its calibration theme drives the row count, so the
        ' table needs at least one row.
        strThemeSelected = XMLCurrentDataTable.Rows(Me.DataGridBatch.CurrentRowIndex).Item(clsBatch.gcTextCalibrationTheme).ToString
        mCalculateRowsInBatchUsingCalibreThemeAtThisFrequency(Me, strThemeSelected)
    End Sub

    Private Sub jnSaveCurrentProgressBarSettings()
        intProgressBarMaxSAVE = Me.ProgressBarItemStatus.Maximum
        intProgressBarCurrentValueSAVE = Me.ProgressBarItemStatus.Value
        strStatusBarMessageSAVE = Me.LabelItemStatus.Text
        ' ToString needs the Tag to hold a value here.
        strStatusBarTagSAVE = Me.LabelItemStatus.Tag.ToString
        imageStatusBarSAVE = Me.LabelItemStatus.Image
        ' The Tag is blanked while the saved state is held, and
        ' jnRestoreCurrentProgressBarSettings puts it back.
        Me.LabelItemStatus.Tag = ""
        Me.LabelItemStatus.Refresh()
        Me.ProgressBarItemStatus.Refresh()
    End Sub

    Private Sub jnRestoreCurrentProgressBarSettings()
        ' Maximum is restored before Value so the saved value falls inside the bar's range.
        Me.ProgressBarItemStatus.Maximum = intProgressBarMaxSAVE
        Me.ProgressBarItemStatus.Value = intProgressBarCurrentValueSAVE
        Me.LabelItemStatus.Text = strStatusBarMessageSAVE
        Me.LabelItemStatus.Tag = strStatusBarTagSAVE
        Me.LabelItemStatus.Image = imageStatusBarSAVE
        Me.LabelItemStatus.Refresh()
        Me.ProgressBarItemStatus.Refresh()
    End Sub

    Private Sub jnBatchResetAfterLiveRun()
        Dim strThemeSelected As String = ""

        'Here we reset the batch after a live run
        XMLCurrentDataTable = ReportRunner.gSetFunctionality(XMLCurrentDataTable, gcTextReadyStatus)
        mSetBatchToRunTheseHighlightedRecordsAtThisFrequency(Me, XMLCurrentDataTable)

        Me.Cursor = Nothing
        Me.Cursor = Cursors.Default
        Me.DataGridBatch.DataSource = XMLCurrentDataTable
        Me.DataGridBatch.Refresh()
        Me.DataGridBatch.CurrentRowIndex = 0
        Me.TabStripCalibration.Tabs(0).Visible = True
        Dim bFocused As Boolean = Me.TabStripCalibration.Focus()

        strThemeSelected = XMLCurrentDataTable.Rows(Me.DataGridBatch.CurrentRowIndex).Item(clsBatch.gcTextCalibrationTheme).ToString
        mCalculateRowsInBatchUsingCalibreThemeAtThisFrequency(Me, strThemeSelected)
    End Sub

#End Region

End Class
