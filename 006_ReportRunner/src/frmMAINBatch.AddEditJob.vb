' Handles the Add and Edit actions for jobs on the batch editor's job grid. Both handlers find the
' current DataRow in XMLCurrentDataTable from the grid's selected row index. They then set
' form-level state (bBatchEditActive, intOption and frmJob fields), show frmJob modally, dispose
' it, and reselect a job through jnSelectJobRecord by strCurrentRecordGUID. Adding creates a GUID,
' appends a grid row unless bNewBatchStarted is set, and stamps the GUID and row index into that
' row. It removes the row again when frmJob reports a particular last button. intOption is set
' only around the dialog and reset once frmJob is disposed.
Imports Singletons

Partial Public Class frmMAINBatch
    Inherits DevComponents.DotNetBar.Office2007RibbonForm

    Private Sub ButtonItemAddJob_Click(sender As Object, e As EventArgs) Handles ButtonItemAddJob.Click
        '-----------------------------------------------------------------------------------------------------------------------
        '   Add button on the Batch Editor Jobs TAB
        '-----------------------------------------------------------------------------------------------------------------------
        bBatchEditActive = IntConstants.GetFlag(112528) <> 0
        ' CompareString returns 0 on equal text, so bRowMatches is true only when the comparison
        ' of the selected row's column with the resource string gives the value of flag 112536.
        Dim bRowMatches As Boolean = CompilerServices.Operators.CompareString(Convert.ToString(DataRowLookup.GetRow(XMLCurrentDataTable.Rows, GridRowAndFilterReader.GetRowIndex(Me.jnDataGridViewXBatchJobList))(StringResources.GetString(456467))), StringResources.GetString(296225), IntConstants.GetFlag(112532) <> 0) = IntConstants.GetFlag(112536)
        ' Commits any pending cell edit so the grid and table agree before rows are read or added.
        Me.jnDataGridViewXBatchJobList.EndEdit()
        ' The inner If gives 1 when the grid has fewer rows than a flag threshold, else 0. When
        ' that matches flag 112544 in a burst batch or on a matching row, the add is refused: a
        ' message is shown, the Add button's visibility is set, and nothing else changes.
        If (If(Me.jnDataGridViewXBatchJobList.Rows.Count < IntConstants.GetFlag(112540), 1, 0) = IntConstants.GetFlag(112544)) And (bThisIsABurstBatch Or bRowMatches) Then
            jnFunctions.jnMsgBoxOKInformation(StringResources.GetString(461507))
            Me.ButtonItemAddJob.Visible = IntConstants.GetFlag(112548) <> 0
            Exit Sub
        End If

        ' This fresh id is written into the row below and later used to reselect the job.
        strCurrentRecordGUID = Guid.NewGuid().ToString()

        ' After a new batch has started, no row is appended and the currently selected row is
        ' filled in instead.
        If Not bNewBatchStarted Then
            NewJobRowAdder.Invoke(Me.jnDataGridViewXBatchJobList)
            GridLastRowSelector.Invoke(Me.jnDataGridViewXBatchJobList)
        End If

        ' Each field write looks the row up again from the grid's selected index, so it hits the
        ' row chosen by GridLastRowSelector. The next line stores that index itself in a column.
        RowFieldSetter.SetField(DataRowLookup.GetRow(XMLCurrentDataTable.Rows, GridRowAndFilterReader.GetRowIndex(Me.jnDataGridViewXBatchJobList)), StringResources.GetString(111163), strCurrentRecordGUID)
        RowFieldSetter.SetField(DataRowLookup.GetRow(XMLCurrentDataTable.Rows, GridRowAndFilterReader.GetRowIndex(Me.jnDataGridViewXBatchJobList)), StringResources.GetString(233949), GridRowAndFilterReader.GetRowIndex(Me.jnDataGridViewXBatchJobList))

        Me.jnSelectJobRecord(strCurrentRecordGUID, True)
        ' For this option value, frmJob gets a burst file name made of two resource strings around
        ' a date-time stamp.
        If intOption = IntConstants.GetFlag(112552) Then
            My.Forms.frmJob.strBurstRSFile = StringResources.GetString(461803) & jnFunctions.jnGetDTStamp(StringResources.GetString(6647)) & StringResources.GetString(461816)
        End If

        ' Rows in PDF board batches get two columns preset before the dialog opens.
        If bThisIsAPDFBoardBatch Then
            RowFieldSetter.SetField(DataRowLookup.GetRow(XMLCurrentDataTable.Rows, GridRowAndFilterReader.GetRowIndex(Me.jnDataGridViewXBatchJobList)), StringResources.GetString(247594), StringResources.GetString(431453))
            RowFieldSetter.SetField(DataRowLookup.GetRow(XMLCurrentDataTable.Rows, GridRowAndFilterReader.GetRowIndex(Me.jnDataGridViewXBatchJobList)), StringResources.GetString(212367), StringResources.GetString(434965))
        End If

        My.Forms.frmJob.Text = StringResources.GetString(461825)
        My.Forms.frmJob.Icon = Icon.ExtractAssociatedIcon(Application.ExecutablePath)
        My.Forms.frmJob.ReflectionImage1.Image = Me.ButtonItemAddJob.Image

        bBatchEditActive = IntConstants.GetFlag(112556) <> 0
        My.Forms.frmJob.bIsNew = IntConstants.GetFlag(112560) <> 0
        ' Only true when the batch is a burst or the row matched, and the grid has more rows than
        ' a flag threshold.
        My.Forms.frmJob.bMustSelectNotificationReportOnly = (bThisIsABurstBatch Or bRowMatches) And Me.jnDataGridViewXBatchJobList.Rows.Count > IntConstants.GetFlag(112564)

        ' The DialogResult is not used; what happens next depends on frmJob.strLastButton.
        Dim dgr As DialogResult = My.Forms.frmJob.ShowDialog(Me)

        ' When the last button matches this resource string, the new job is discarded. If the row
        ' count equals a flag value, the grid's visibility is set and a message shown; otherwise
        ' the row is removed.
        If CompilerServices.Operators.CompareString(My.Forms.frmJob.strLastButton, StringResources.GetString(139511), IntConstants.GetFlag(112568) <> 0) = 0 Then
            If Me.jnDataGridViewXBatchJobList.Rows.Count = IntConstants.GetFlag(112572) Then
                Me.jnDataGridViewXBatchJobList.Visible = IntConstants.GetFlag(112576) <> 0
                jnFunctions.jnMsgBoxOKInformation(StringResources.GetString(461858))
            Else
                ' The current row is removed, the last row selected, then AcceptChanges commits
                ' the removal in the table before the first row is selected.
                CurrentJobRemover.Invoke(Me.jnDataGridViewXBatchJobList)
                GridLastRowSelector.Invoke(Me.jnDataGridViewXBatchJobList)
                XMLCurrentDataTable.AcceptChanges()
                GridFirstRowSelector.Invoke(Me.jnDataGridViewXBatchJobList)
                ' After the grid is rebuilt and the table's changes accepted, the id is read again from the
                ' newly selected row so the final reload targets that row and not the discarded
                ' new id.
                strCurrentRecordGUID = Convert.ToString(DataRowLookup.GetRow(XMLCurrentDataTable.Rows, GridRowAndFilterReader.GetRowIndex(Me.jnDataGridViewXBatchJobList))(StringResources.GetString(111163)))
            End If
        End If

        ' Any other last button resets bNewBatchStarted to a flag value once a new batch has
        ' started.
        If bNewBatchStarted And CompilerServices.Operators.CompareString(My.Forms.frmJob.strLastButton, StringResources.GetString(139511), IntConstants.GetFlag(112580) <> 0) <> IntConstants.GetFlag(112584) Then
            bNewBatchStarted = IntConstants.GetFlag(112588) <> 0
        End If

        ' Pending messages run before disposal. The next My.Forms.frmJob access then builds a new
        ' form, so no field values carry over to the next dialog.
        My.Application.DoEvents()
        My.Forms.frmJob.Dispose()
        intOption = IntConstants.GetFlag(112592)

        ' Reloads either the new id or the id read back after a discard.
        Me.jnSelectJobRecord(strCurrentRecordGUID, True)

    End Sub

    ''' <summary>
    ''' Handles the Edit button, the menu item and a cell double-click. It only runs when the grid's
    ''' selected index is at least a flag value.
    ''' </summary>
    Private Sub ButtonItemEditJob_Click(sender As Object, e As EventArgs) Handles ButtonItemEditJob.Click, EditToolStripMenuItem.Click, jnDataGridViewXBatchJobList.CellDoubleClick
        '-----------------------------------------------------------------------------------------------------------------------
        '   Edit button on the Batch Editor Jobs TAB
        '-----------------------------------------------------------------------------------------------------------------------
        If GridRowAndFilterReader.GetRowIndex(Me.jnDataGridViewXBatchJobList) >= IntConstants.GetFlag(112596) Then
            Me.jnDataGridViewXBatchJobList.EndEdit()

            bBatchEditActive = IntConstants.GetFlag(112600) <> 0
            My.Forms.frmJob.bIsNew = IntConstants.GetFlag(112604) <> 0

            My.Forms.frmJob.Text = StringResources.GetString(418005)
            My.Forms.frmJob.Icon = Icon.ExtractAssociatedIcon(Application.ExecutablePath)
            My.Forms.frmJob.ReflectionImage1.Image = Me.ButtonItemEditJob.Image

            ' When the leading characters of this column (count from a flag) equal a resource
            ' string, ButtonLogon shows the column text with a resource substring removed.
            If CompilerServices.Operators.CompareString(Strings.Left(Convert.ToString(DataRowLookup.GetRow(XMLCurrentDataTable.Rows, GridRowAndFilterReader.GetRowIndex(Me.jnDataGridViewXBatchJobList))(StringResources.GetString(455967))), IntConstants.GetFlag(112608)), StringResources.GetString(455988), IntConstants.GetFlag(112612) <> 0) = 0 Then
                Me.ButtonLogon.ColorTable = IntConstants.GetFlag(112616)
                Me.ButtonLogon.Text = Replace(Convert.ToString(DataRowLookup.GetRow(XMLCurrentDataTable.Rows, GridRowAndFilterReader.GetRowIndex(Me.jnDataGridViewXBatchJobList))(StringResources.GetString(455967))), StringResources.GetString(461919), "")
                Me.ButtonLogon.Tooltip = StringResources.GetString(461932)
                Me.ButtonLogon.ColorTable = IntConstants.GetFlag(112620)
            End If

            ' A burst file column longer than a flag length sets intOption and hands the file to
            ' frmJob. An existing file is announced and replaced by a new stamped name built as in
            ' the Add handler.
            If Len(Convert.ToString(DataRowLookup.GetRow(XMLCurrentDataTable.Rows, GridRowAndFilterReader.GetRowIndex(Me.jnDataGridViewXBatchJobList))(StringResources.GetString(456209)))) > IntConstants.GetFlag(112624) Then
                intOption = IntConstants.GetFlag(112628)

                My.Forms.frmJob.strBurstRSFile = Convert.ToString(DataRowLookup.GetRow(XMLCurrentDataTable.Rows, GridRowAndFilterReader.GetRowIndex(Me.jnDataGridViewXBatchJobList))(StringResources.GetString(456209)))

                If IO.File.Exists(My.Forms.frmJob.strBurstRSFile) Then
                    jnFunctions.jnMsgBoxOKInformation(StringResources.GetString(461949))
                    My.Forms.frmJob.strBurstRSFile = StringResources.GetString(461803) & jnFunctions.jnGetDTStamp(StringResources.GetString(6647)) & StringResources.GetString(461816)
                End If
            Else
                My.Forms.frmJob.strBurstRSFile = ""
            End If

            ' This is the same column test as bRowMatches in the Add handler. On a match it
            ' overrides the intOption set above.
            If CompilerServices.Operators.CompareString(Convert.ToString(DataRowLookup.GetRow(XMLCurrentDataTable.Rows, GridRowAndFilterReader.GetRowIndex(Me.jnDataGridViewXBatchJobList))(StringResources.GetString(456467))), StringResources.GetString(296225), IntConstants.GetFlag(112632) <> 0) = 0 Then
                intOption = IntConstants.GetFlag(112636)
            End If

            Dim dgr As DialogResult = My.Forms.frmJob.ShowDialog(Me)

            My.Application.DoEvents()
            My.Forms.frmJob.Dispose()
            intOption = IntConstants.GetFlag(112640)

            ' strCurrentRecordGUID is not changed here, so the job current before editing is
            ' reselected.
            Me.jnSelectJobRecord(strCurrentRecordGUID, True)
        End If

    End Sub
End Class
