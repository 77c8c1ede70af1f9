' Saves and restores the report grid's column widths through My.Settings, and turns clicks,
' double-clicks and the Enter key on the grid into moves of BindingSourceReports and calls to the
' report details handler. jnSaveGridLayout and jnLoadGridLayout_2 match columns by name, so they
' work whatever order the columns are in. jnResetGridToCurrentRecord selects a row by report GUID.
' If that GUID is not found, it selects the first record instead.
Imports LogicNP.ShellObjects
Imports LogicNP.ShComboBox
Imports LogicNP.FileView
Imports LogicNP.FolderView
Imports jnFileList

Partial Public Class frmMireNiaAdminReportsList
    Inherits DevComponents.DotNetBar.Office2007Form

    Private Sub jnSaveGridLayout()
        ' Only indices 1 to Count-6 are checked, so column 0 and the last five columns keep no
        ' width. For example, with 12 columns only indices 1 to 6 are matched.
        Dim intColumnCount As Integer = Me.DataGridViewReports.Columns.Count - 6
        For intColumnIndex = 1 To intColumnCount
            Dim strColumnName As String = Me.DataGridViewReports.Columns.Item(intColumnIndex).Name
            If strColumnName = "Observer Name" Then
                My.Settings.observer_column_width = Me.DataGridViewReports.Columns.Item(intColumnIndex).Width
            ElseIf strColumnName = "Report Name" Then
                My.Settings.report_name_width = Me.DataGridViewReports.Columns.Item(intColumnIndex).Width
            ElseIf strColumnName = "Frequency" Then
                My.Settings.frequency_column_width = Me.DataGridViewReports.Columns.Item(intColumnIndex).Width
            ElseIf strColumnName = "Send Method" Then
                My.Settings.method_column_width = Me.DataGridViewReports.Columns.Item(intColumnIndex).Width
            ElseIf strColumnName = "Statutory Name" Then
                My.Settings.statutory_column_width = Me.DataGridViewReports.Columns.Item(intColumnIndex).Width
            End If
        Next
    End Sub

    Private Sub jnLoadGridLayout_2()
        ' Uses the same index range and names as jnSaveGridLayout, so each setting goes back to
        ' the column it was read from.
        Dim intColumnCount As Integer = Me.DataGridViewReports.Columns.Count - 6
        For intColumnIndex = 1 To intColumnCount
            Dim strColumnName As String = Me.DataGridViewReports.Columns.Item(intColumnIndex).Name
            If strColumnName = "Observer Name" Then
                Me.DataGridViewReports.Columns.Item(intColumnIndex).Width = My.Settings.observer_column_width
            ElseIf strColumnName = "Report Name" Then
                Me.DataGridViewReports.Columns.Item(intColumnIndex).Width = My.Settings.report_name_width
            ElseIf strColumnName = "Frequency" Then
                Me.DataGridViewReports.Columns.Item(intColumnIndex).Width = My.Settings.frequency_column_width
            ElseIf strColumnName = "Send Method" Then
                Me.DataGridViewReports.Columns.Item(intColumnIndex).Width = My.Settings.method_column_width
            ElseIf strColumnName = "Statutory Name" Then
                Me.DataGridViewReports.Columns.Item(intColumnIndex).Width = My.Settings.statutory_column_width
            End If
        Next
    End Sub

    Private Sub DataGridViewReports_Click(sender As Object, e As EventArgs)
        Try
            Dim row As DataGridViewRow = Me.DataGridViewReports.CurrentRow
            ' Keeps the binding source on the clicked grid row. If CurrentRow is Nothing, the
            ' exception path resets the position to 0.
            Me.BindingSourceReports.Position = row.Index
        Catch ex As Exception
            Me.BindingSourceReports.Position = 0
        End Try
    End Sub

    Private Sub DataGridViewReports_DoubleClick(sender As Object, e As EventArgs)
        Dim Row As DataGridViewRow = Me.DataGridViewReports.CurrentRow
        ' The observer name is read at the binding source's position before that position is moved
        ' to the clicked row on the next line.
        strSaveDirectory = jnGetMyDocumentsDirectory(Me.jnDataView.Item(Me.BindingSourceReports.Position).Item("observer_name"))
        Me.BindingSourceReports.Position = Row.Index
        ButtonReportDetails_Click(Me, Nothing)

    End Sub

    Private Sub DataGridViewReports_KeyDown(sender As Object, e As KeyEventArgs)
        ' Key code 13 is Enter. Setting Handled stops the grid's own Enter handling, so the key
        ' only opens the report details.
        If e.KeyCode = 13 Then
            e.Handled = True
            ButtonReportDetails_Click(Me, New EventArgs)
        End If
    End Sub

    Private Sub jnResetGridToCurrentRecord(ByVal strSearchGUID As String)
        Dim intRecordIndex As Integer = 0
        Dim found As Boolean = Boolean.FalseString
        For intRecordIndex = 0 To Me.DataGridViewReports.RowCount - 1
            ' Each grid row index is used to look up jnDataView, so grid rows and view records
            ' must stay in the same order.
            If (Trim(Me.jnDataView.Item(Me.DataGridViewReports.Rows(intRecordIndex).Index).Item("report_id_guid")) = strSearchGUID) Then
                found = Boolean.TrueString
                Exit For
            End If
        Next
        If found = True Then
            Me.DataGridViewReports.Rows(intRecordIndex).Selected = True
        Else
            ' Falls back to the first record's GUID. The recursion stops after one extra pass,
            ' because a second miss on that same GUID calls nothing more and leaves no row
            ' selected.
            Dim strFirstGUID As String = Trim(Me.jnDataView.Item(0).Item("report_id_guid"))
            If strFirstGUID <> strSearchGUID Then
                jnResetGridToCurrentRecord(strFirstGUID)
            End If
        End If

    End Sub


End Class
