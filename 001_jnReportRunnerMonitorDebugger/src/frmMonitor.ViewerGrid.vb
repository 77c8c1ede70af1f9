' Fills the viewer grid from aArrayListGoodBadViewer, where each entry holds pipe-delimited
' fields: a time, a file path and a profile value. Each entry is graded into a criticality label,
' filtered by the non-zero checkbox and added as a row, and the grid is then sorted by its first
' column. Double-clicking a row opens that file from strViewerLogFileDirectory. The refresh button
' and the checkbox both call SuperTabItemViewer_Click with a Nothing event argument, and the
' slider sets the update timer's interval in seconds.
Imports System.ComponentModel
Imports System.IO
Imports DevComponents.DotNetBar


Partial Public Class frmMonitor
    Inherits Office2007Form


#Region "CLASSES"

#End Region

#Region "GLOBALS"
#End Region

#Region "SUBROUTINES"

#End Region

#Region " FUNCTIONS "

#End Region

#Region "PARA WINDOWS : VIEWER LOGS : LOAD AND DISPLAY"

    Private Sub LoadTheViewerGrid()

        'RESET PROGRESS AND HIDE THE GRID WHILE LOADING
        progressBarViewer.Value = 0
        jnDataGridViewer.Visible = False
        ' The grid stays hidden and its layout suspended until every row is added, so it does not
        ' repaint once per row.
        jnDataGridViewer.SuspendLayout()

        'CLEAR GRID
        jnDataGridViewer.Rows.Clear()

        Dim strGoodBad As String = ""
        Dim strMTime As String = ""
        Dim strCriticality As String = ""
        Dim strFileName As String = ""
        Dim bViewThisFile As Boolean = False

        progressBarViewer.Minimum = 0
        progressBarViewer.Value = 0
        ' Maximum equals the entry count, so Value set to ct + 1 reaches Maximum on the last
        ' entry; an empty list skips the loop and leaves the grid empty.
        progressBarViewer.Maximum = aArrayListGoodBadViewer.Count

        For ct As Int32 = 0 To aArrayListGoodBadViewer.Count - 1 Step 1

            'DISPLAY ENTRY NUMBER
            progressBarViewer.Value = ct + 1
            progressBarViewer.Refresh()

            labelAboveViewerProfileGrid.Text = "Report Viewer Log Directory - Entry # " & CStr(progressBarViewer.Value) & " " & CStr(progressBarViewer.Maximum)
            ' DoEvents lets the label and progress bar repaint while the loop runs on the UI
            ' thread.
            Application.DoEvents()

            'CLEAR VALUES FOR THIS ROW
            strMTime = ""
            strCriticality = ""
            strFileName = ""

            'GET LOG FIELDS
            strMTime = Helpers.ExtractField(CStr(aArrayListGoodBadViewer.Item(ct)), 0, "|")
            ' For an entry such as "t|C:\logs\a.log|p", field 1 is reduced to "a.log"; the
            ' double-click handler rebuilds the full path from this name.
            strFileName = Trim(Path.GetFileName(Helpers.ExtractField(CStr(aArrayListGoodBadViewer.Item(ct)), 1, "|")))
            strGoodBad = Path.GetFileName(Helpers.ExtractField(CStr(aArrayListGoodBadViewer.Item(ct)), 2, "|"))

#Region " CHECK FOR MATCH PROFILE AND EXLUSIONS  "

            If Helpers.HasProfileName(strGoodBad) Then
                ' Event # Bad is set when the ID contains Event_000 or Event_002, whether or not
                ' it also contains Event_001.
                If Helpers.ExtractProfileID(strGoodBad).Contains("Event_000") Or Helpers.ExtractProfileID(strGoodBad).Contains("Event_002") Then
                    strCriticality = "Event # Bad"
                ElseIf Helpers.ExtractProfileID(strGoodBad).Contains("Event_001") Then
                    strCriticality = "Event #001"
                Else
                    ' Reached when a profile name exists but its ID contains none of the three
                    ' event markers.
                    strCriticality = "No Profile ID Found"
                End If
            Else
                strCriticality = "No Profile Name Found"
            End If

#End Region


#Region " SET VIEW THIS FILE FLAG  "

            'WHEN NON ZERO ONLY IS CHECKED, DISPLAY ONLY THE PROBLEM ENTRIES
            If CheckBoxViewerShowNonZero.Checked Then
                ' With the box checked, only "Event # Bad" and "No Profile ID Found" rows are
                ' shown, so "Event #001" and "No Profile Name Found" rows are hidden.
                If strCriticality = "No Profile ID Found" Or strCriticality = "Event # Bad" Then
                    bViewThisFile = True
                Else
                    bViewThisFile = False
                End If
            Else
                bViewThisFile = True
            End If

#End Region

#Region "DISPLAY THE GOOD LINE "

            Dim strRow As String() = {strMTime, strCriticality, strFileName}

            If bViewThisFile Then

                'DISPLAY IN GRID
                jnDataGridViewer.Rows.Add(strRow)
            End If

            strRow = Nothing

#End Region


        Next ct

#Region "SORT THE LOG"

        ' The cells hold strings, so column 0 sorts as text, and newest-first order depends on how
        ' the time text compares.
        jnDataGridViewer.Sort(jnDataGridViewer.Columns.Item(0), ListSortDirection.Descending)

#End Region

        'FINISHED 
        jnDataGridViewer.ResumeLayout()

        jnDataGridViewer.Visible = True

        Me.labelAboveViewerProfileGrid.Text = "Report Viewer Log Directory"

    End Sub

    Private Sub DataGridViewX3Viewer_DoubleClick(sender As Object, e As EventArgs) Handles jnDataGridViewer.DoubleClick
        Dim drv As DataGridViewRow = jnDataGridViewer.CurrentRow

        ' CurrentRow is Nothing when the grid has no current cell, for example when it is empty.
        If drv Is Nothing Then
            Exit Sub
        End If

        ' Column 2 holds the file name.
        Process.Start(Path.Combine(strViewerLogFileDirectory, Path.GetFileName(CStr(jnDataGridViewer.Rows(drv.Index).Cells(2).Value))))
    End Sub

    Private Sub JnButtonRefreshViewer_Click(sender As Object, e As EventArgs) Handles JnButtonRefreshViewer.Click
        SuperTabItemViewer_Click(Me, Nothing)
    End Sub

    Private Sub CheckBoxViewerNonZeroOnly_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBoxViewerShowNonZero.CheckedChanged
        SuperTabItemViewer_Click(Me, Nothing)
    End Sub

    Private Sub Slider1TimerValue_ValueChanged(sender As Object, e As EventArgs) Handles Slider1TimerValue.ValueChanged

        Try
            ' The slider value is in seconds, so 5 gives 5000 ms; if the assignment throws, the
            ' interval falls back to one second and the slider is reset to 1 to match.
            TimerUpdate.Interval = slider1TimerValue.Value * 1000
        Catch ex As Exception
            TimerUpdate.Interval = 1000
            slider1TimerValue.Value = 1

        End Try

    End Sub

#End Region


End Class
