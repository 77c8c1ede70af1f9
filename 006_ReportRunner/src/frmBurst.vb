' Lets the user choose which groups of the burst layout at index DBSearches.iBurstSearchID are
' burst, by moving each row's value between a "Groups Available" and a "Groups Selected" grid
' column. On load, jnSetBurstLayouts fills the text boxes, finds the three working columns by
' name, and reapplies the stored ALL or NONE mode by calling the Send All or Remove All handler.
' Every move rewrites the mode text box and recolours the grid. OK stamps each row with the mode
' and writes it back to row 0's GROUP_BREAK; Cancel only sets bCancelled.
Imports jTool = jnWindowsControlsLibrary.jTools

Public Class frmBurst

    ''' <summary>
    ''' Default column indexes, replaced in jnSetBurstLayouts when columns named BREAK, NO BREAK or
    ''' GROUP_BREAK exist; otherwise these defaults stay in use.
    ''' </summary>
    Private intGroupsAvailableColumn As Integer = 1
    Private intGroupsSelectedColumn As Integer = 2
    Private intSelectionModeColumn As Integer = 3

    Public bCancelled As Boolean = False
    Private Sub JnButtonCancel_Click(sender As Object, e As EventArgs) Handles JnButtonCancel.Click
        ' The message box is shown with only an OK button, so dismissing it reaches the Else
        ' branch, which flags the cancel and closes without writing settings.
        If MessageBox.Show("The Burst Settings Were Not Changed.") = DialogResult.Cancel Then
        Else
            bCancelled = True
            Me.Close()
        End If


    End Sub

    Private Sub JnButtonOK_Click(sender As Object, e As EventArgs) Handles JnButtonOK.Click

        ' Rows with a non-blank Selected cell get the upper-cased mode text, for example "ALL",
        ' and every other row gets "NOT SELECTED", so the hidden column records each row's state.
        For intX As Integer = 0 To Me.DataGridViewBurst.Rows.Count - 1
            If Trim(CStr(Me.DataGridViewBurst(intGroupsSelectedColumn, intX).Value)) <> "" Then
                Me.DataGridViewBurst(intSelectionModeColumn, intX).Value = UCase(Trim(Me.TextBoxModeAllSelectedOrNone.Text))
            Else
                Me.DataGridViewBurst(intSelectionModeColumn, intX).Value = "NOT SELECTED"
            End If
        Next

        ' The mode is kept once, in row 0, which is where jnSetBurstLayouts reads it back on the
        ' next load.
        jnR.myLayout(DBSearches.iBurstSearchID).jnBurstDataView(0)("GROUP_BREAK") = UCase(Trim(Me.TextBoxModeAllSelectedOrNone.Text))

        jnR.myLayout(DBSearches.iBurstSearchID).bBurstSettingsSet = True
        bCancelled = False
        Me.Close()

    End Sub

    Private Sub frmBurst_Activated(sender As Object, e As EventArgs) Handles MyBase.Activated
        Me.Opacity = 1.0R
    End Sub




    Private Sub frmBurst_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim bLogged As Boolean = jTool.jnWriteLog("frmBurst_Load Start")

        Call jnSetBurstLayouts()

        jData.jnGetLayoutData(jnR.myLayout(DBSearches.iBurstSearchID).jnBurstDataView)
        jData.jnGetLayoutData(jnR.myLayout(DBSearches.iBurstSearchID).jnBurstDataView)

        jTool.jnWriteLog("frmBurst_Load End")

    End Sub

    Private Sub jnSetBurstLayouts()

        Dim bLogStart As Boolean = jTool.jnWriteLog("jnSetBurstLayouts Start")

        TextBoxBurstFileName.Text = jTool.jnRetrieveTagString(jnR.myLayout(DBSearches.iBurstSearchID).strBurstRSFile)
        TextBoxEmailField.Text = ""
        ' The group field is read at the binding source's current position, before that position
        ' is reset to 0 further down.
        TextBoxGroupField.Text = CStr(jnR.myLayout(DBSearches.iBurstSearchID).jnBurstDataView(jnR.myLayout(DBSearches.iBurstSearchID).jnBurstBindingSource.Position)("GROUP_FIELD"))
        TextBoxModeAllSelectedOrNone.Text = UCase(CStr(jnR.myLayout(DBSearches.iBurstSearchID).jnBurstDataView(0)("GROUP_BREAK")))
        If ReportRunner.vBurstEmailFound Then
            TextBoxEmailField.Text = "email_address"
            JnLabelControlGH.Text = "Groups That Will Be Burst And Sent Based On Database Email Address"
        Else
            TextBoxEmailField.Text = ""
            JnLabelControlGH.Text = "Groups That Will Be Burst And Sent"
        End If

        ' Splits 90% of the grid width between the two visible columns, e.g. a 500-pixel grid
        ' gives 500 * 0.9 / 2 = 225 each.
        Dim intColumnWidth As Integer = CInt(Me.DataGridViewBurst.Width * 0.9 / 2.0)

        Dim bLogColumns As Boolean = jTool.jnWriteLog("jnSetBurstLayouts Columns")

        Dim X As Integer
        Dim strXdata As String

        ' Only the BREAK and NO BREAK columns stay visible; GROUP_BREAK and all unmatched columns
        ' are hidden but still hold data.
        For X = 0 To Me.DataGridViewBurst.Columns.Count - 1
            strXdata = Me.DataGridViewBurst.Columns(X).Name
            If strXdata = "BREAK" Then
                Me.DataGridViewBurst.Columns(X).HeaderText = "Groups Available"
                Me.DataGridViewBurst.Columns(X).Width = intColumnWidth
                intGroupsAvailableColumn = X
            ElseIf strXdata = "NO BREAK" Then
                Me.DataGridViewBurst.Columns(X).HeaderText = "Groups Selected"
                Me.DataGridViewBurst.Columns(X).Width = intColumnWidth
                intGroupsSelectedColumn = X
            ElseIf strXdata = "GROUP_BREAK" Then
                intSelectionModeColumn = X
                Me.DataGridViewBurst.Columns(X).Visible = False
            Else
                Me.DataGridViewBurst.Columns(X).Visible = False
            End If

        Next
        Dim bLogPosition As Boolean = jTool.jnWriteLog("jnSetBurstLayouts Position")

        ' The group field above was read at the old position. From here on, row 0
        ' is used.
        jnR.myLayout(DBSearches.iBurstSearchID).jnBurstBindingSource.Position = 0

        Dim bLogMode As Boolean = jTool.jnWriteLog("jnSetBurstLayouts Mode")

        ' ALL and NONE reuse the button handlers to move the values and rewrite the mode text.
        ' SELECTED keeps the grid as loaded. On an empty grid the handlers do nothing, and the
        ' text keeps the value set above.
        Dim strMode As String = UCase(CStr(jnR.myLayout(DBSearches.iBurstSearchID).jnBurstDataView(0)("GROUP_BREAK")))
        If strMode = "ALL" Then
            JnButtonSendAll_Click(Me, Nothing)
        ElseIf strMode = "NONE" Then
            JnButtonRemoveAll_Click(Me, Nothing)
        ElseIf strMode = "SELECTED" Then
        End If

        Dim bLogColors As Boolean = jTool.jnWriteLog("jnSetBurstLayouts Colors")

        Dim bColored As Boolean = jTool.ChangeDataGridViewCellColorByKeyValue(Me.DataGridViewBurst)

        Dim bLogEnd As Boolean = jTool.jnWriteLog("jnSetBurstLayouts End")

    End Sub

    Private Sub DataGridViewBurst_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridViewBurst.CellDoubleClick

        ' Header clicks report index -1, so only real cells move values.
        If e.RowIndex >= 0 Then
            If e.ColumnIndex >= 0 Then

                ' Moves the clicked cell's value across the same row. For example, "East" in
                ' Available becomes "East" in Selected and leaves Available blank. Blank cells are
                ' left alone.
                If e.ColumnIndex = intGroupsAvailableColumn And Trim(CStr(Me.DataGridViewBurst(intGroupsAvailableColumn, e.RowIndex).Value)) <> "" Then
                    Me.DataGridViewBurst(intGroupsSelectedColumn, e.RowIndex).Value = Me.DataGridViewBurst(intGroupsAvailableColumn, e.RowIndex).Value
                    Me.DataGridViewBurst(intGroupsAvailableColumn, e.RowIndex).Value = ""
                ElseIf e.ColumnIndex = intGroupsSelectedColumn And Trim(CStr(Me.DataGridViewBurst(intGroupsSelectedColumn, e.RowIndex).Value)) <> "" Then
                    Me.DataGridViewBurst(intGroupsAvailableColumn, e.RowIndex).Value = Me.DataGridViewBurst(intGroupsSelectedColumn, e.RowIndex).Value
                    Me.DataGridViewBurst(intGroupsSelectedColumn, e.RowIndex).Value = ""
                End If
                ' The mode becomes SELECTED on any cell double-click, even one that moved nothing.
                TextBoxModeAllSelectedOrNone.Text = "SELECTED"
                Dim bColored As Boolean = jTool.ChangeDataGridViewCellColorByKeyValue(Me.DataGridViewBurst)
            End If
        End If
    End Sub


    Private Sub JnButtonSendAll_Click(sender As Object, e As EventArgs) Handles JnButtonSendAll.Click
        If Me.DataGridViewBurst.RowCount <> 0 Then
            For X As Integer = 0 To Me.DataGridViewBurst.RowCount - 1
                If Trim(CStr(Me.DataGridViewBurst(intGroupsAvailableColumn, X).Value)) <> "" Then
                    ' A non-blank Selected value in the same row is overwritten by the Available
                    ' value.
                    Me.DataGridViewBurst(intGroupsSelectedColumn, X).Value = Me.DataGridViewBurst(intGroupsAvailableColumn, X).Value
                    Me.DataGridViewBurst(intGroupsAvailableColumn, X).Value = ""
                End If
            Next
            ' The mode and colours change only when the grid has rows.
            TextBoxModeAllSelectedOrNone.Text = "ALL"
            Dim bColored As Boolean = jTool.ChangeDataGridViewCellColorByKeyValue(Me.DataGridViewBurst)
        End If

    End Sub


    Private Sub JnButtonRemoveAll_Click(sender As Object, e As EventArgs) Handles JnButtonRemoveAll.Click
        If Me.DataGridViewBurst.RowCount <> 0 Then
            For X As Integer = 0 To Me.DataGridViewBurst.RowCount - 1
                ' Mirror of Send All: Selected values return to Available, overwriting any value
                ' already there.
                If Trim(CStr(Me.DataGridViewBurst(intGroupsSelectedColumn, X).Value)) <> "" Then
                    Me.DataGridViewBurst(intGroupsAvailableColumn, X).Value = Me.DataGridViewBurst(intGroupsSelectedColumn, X).Value
                    Me.DataGridViewBurst(intGroupsSelectedColumn, X).Value = ""
                End If
            Next
            TextBoxModeAllSelectedOrNone.Text = "NONE"
            Dim bColored As Boolean = jTool.ChangeDataGridViewCellColorByKeyValue(Me.DataGridViewBurst)
        End If

    End Sub
End Class
