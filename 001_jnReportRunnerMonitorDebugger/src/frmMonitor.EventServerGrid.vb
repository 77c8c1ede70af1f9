' Fills and maintains the event-server and viewer grids on the monitor form from shared array
' lists of "~"-delimited status entries. LoadTheEventServerGrid turns each entry into a row with a
' zero or non-zero classification, and a checkbox can limit the grid to non-zero rows.
' Double-clicking a row opens the matching log file built from the row's cells. The refresh button
' and the checkbox both rerun the event-server tab's click handler. The viewer tab fills its list
' only while its loaded flag is False, then sorts it and loads its grid.
Imports System.ComponentModel

Partial Public Class frmMonitor
    Inherits DevComponents.DotNetBar.Office2007Form



    Private Sub LoadTheEventServerGrid()

        Me.ProgressBarXEventServer.Value = 0

        ' The grid is hidden and its layout suspended while rows are added, and both are restored
        ' after the sort.
        Me.DataGridViewX2EventServer.Visible = False

        Me.DataGridViewX2EventServer.SuspendLayout()

        Me.DataGridViewX2EventServer.Rows.Clear()

        Dim strEventCount As String = ""
        Dim strEventServerID As String = ""
        Dim strStatus As String = ""
        Dim strStatusDetail As String = ""

        Dim bAddRow As Boolean = False

        Me.ProgressBarXEventServer.Minimum = 0
        Me.ProgressBarXEventServer.Value = 0
        Me.ProgressBarXEventServer.Maximum = aArrayListGoodBadEventServer.Count()

        ' Only the entries at indices 0, 3, 6 and so on are read, and each is split on "~" into
        ' ID, detail and event count.
        For i As Integer = 0 To aArrayListGoodBadEventServer.Count() - 2 Step 3

            ' Since i never exceeds Count - 2, i + 1 stays within the bar's Maximum of Count.
            Me.ProgressBarXEventServer.Value = i + 1
            Me.ProgressBarXEventServer.Refresh()

            Me.LabelExtEventServerOutput.Text = "getting logs for: " & Me.ProgressBarXEventServer.Value.ToString() & " of " & Me.ProgressBarXEventServer.Maximum.ToString()
            ' DoEvents lets the label and progress bar repaint during the loop.
            Application.DoEvents()

            Dim strArray As String()

            strEventServerID = ""
            strStatus = ""
            strStatusDetail = ""

            strEventServerID = GetStringPart(CStr(aArrayListGoodBadEventServer(i)), 0, "~")
            ' The detail is upper-cased and stored in column 2, which the double-click handler
            ' uses as the log file name.
            strStatusDetail = UCase(Trim(GetStringPart(CStr(aArrayListGoodBadEventServer(i)), 1, "~")))
            strEventCount = Trim(GetStringPart(CStr(aArrayListGoodBadEventServer(i)), 2, "~"))

            ' A numeric count other than the exact text "0" counts as Non Zero, so "0.0" gives Non
            ' Zero.
            If IsNumeric(strEventCount) Then
                If strEventCount.Trim().Equals("0") Then
                    strStatus = "Zero"
                Else
                    strStatus = "Non Zero"
                End If
            Else
                strStatus = "Not Numeric"
            End If

            ' When the checkbox is checked, rows classed as Zero or Not Numeric are skipped.
            If Me.CheckBoxEventServerNonZeroOnly.Checked Then
                If strStatus = "Non Zero" Then
                    bAddRow = True
                Else
                    bAddRow = False
                End If
            Else
                bAddRow = True
            End If

            strArray = {strEventServerID, strStatus, strStatusDetail}

            If bAddRow Then
                Dim iNewRow As Integer = Me.DataGridViewX2EventServer.Rows.Add(strArray)
            End If

            strArray = Nothing

        Next

        Me.DataGridViewX2EventServer.Sort(Me.DataGridViewX2EventServer.Columns(0), ListSortDirection.Ascending)

        Me.DataGridViewX2EventServer.ResumeLayout()

        Me.DataGridViewX2EventServer.Visible = True

        Me.LabelExtEventServerOutput.Text = ""
    End Sub

    Private Sub DataGridViewX2EventServer_DoubleClick(sender As System.Object, e As System.EventArgs) Handles DataGridViewX2EventServer.DoubleClick



        Dim cRow As DataGridViewRow = Me.DataGridViewX2EventServer.CurrentRow
        If cRow Is Nothing Then Exit Sub

        ' The path is the batch log directory, then the part of column 0 before "|", then "\" and
        ' column 2. For example, "SRV1|x" and "A.LOG" give directory & "SRV1\A.LOG".
        ShowFileInNotepadPlusPlus(strBatchLogFileDirectory & Trim(GetStringPart(Trim(CStr(Me.DataGridViewX2EventServer.Rows(cRow.Index).Cells(0).Value)), 0, "|")) & "\" & Trim(CStr(Me.DataGridViewX2EventServer.Rows(cRow.Index).Cells(2).Value)))

    End Sub

    Private Sub JnButtonRefreshEventServer_Click(sender As System.Object, e As System.EventArgs) Handles JnButtonRefreshEventServer.Click

        Me.SuperTabItemEventServer_Click(Me, Nothing)

    End Sub

    Private Sub CheckBoxEventServerNonZeroOnly_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles CheckBoxEventServerNonZeroOnly.CheckedChanged

        Me.SuperTabItemEventServer_Click(Me, Nothing)

    End Sub

    Private Sub SuperTabItemViewer_Click(sender As System.Object, e As System.EventArgs) Handles SuperTabItemViewer.Click

        Me.GoodBadViewerToolStripMenuItem.Visible = False
        Me.JnButtonStopTheViewer.Visible = False

        Me.LabelExtViewerOutput.Text = "Nothing..."

        ' The list is rebuilt only when the loaded flag is False, and the Boolean result of
        ' GoodBadViewer is not checked.
        If bArrayListGoodBadViewerLoaded = False Then

            aArrayListGoodBadViewer.Clear()

            Dim bReturnValue As Boolean = GoodBadViewer(Me.strViewerLogFileDirectory, "viewer", aArrayListGoodBadViewer, True)

        End If

        ' The list is sorted before LoadTheViewerGrid reads it.
        aArrayListGoodBadViewer.Sort()

        Me.LoadTheViewerGrid()

        Me.JnButtonStopTheViewer.Visible = True

    End Sub

End Class
