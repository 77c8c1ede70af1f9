' Shows the licensing activation history in a read-only grid, lets the user narrow it by viewer
' type and machine, and exports it. Load fetches the history list, turns it into a DataTable kept
' in oTempDataTable, binds it and swaps the generated columns for a fixed set. Every checkbox or
' radio change calls kkSetFilter, which rebuilds the row filter on that table's DefaultView from
' the current control states, so Load must run before filtering has any effect. Export buttons and
' menu items hand the form and a format to LicensingHistory_DownloadBindingSourceButtons.
Option Compare Text
Imports System.Net.Http
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports DevComponents
Imports Newtonsoft.Json

Partial Public Class frmLicensing2030History
    Inherits DevComponents.DotNetBar.Office2007Form

    Private Sub frmLicensing2030History_Load(sender As Object, e As EventArgs)
        ' The machine ID box stays visible only when the form title carries the development
        ' prefix.
        If Not gsFrmTitle.Contains(gTitle_PrefixForDEV) Then TextBoxMachineID.Visible = False

        ' Available and maximum licences are packed as "{available}AVAILABLE|{max}", so 3 and 10
        ' give "3AVAILABLE|10".
        Me.Text = LicensingHISTORY_TITLE & "  -  " & gControlPanel_ActivationKey & " " & String.Format("{0}AVAILABLE|{1}", gControlPanel_ActivationLicensesAvailable, gControlPanel_ActivationLicensesMax) & " MaxMachines, " & gControlPanel_ActivationMachinesAvailable & " MachinesAvailable, " & " " & gsFrmTitle

        ' The table is kept in a field because kkSetFilter later filters its DefaultView, which is
        ' the view the grid shows once the table is bound.
        oTempDataTable = gsCamelCaseStringToDataTable(Me, goGetLicensingHistoryDataTable().oLicensingHISTORY.oRRGetAllActivationsResponseToAppList)

        dgrvLicensing2030_LicensingHistory_DataGridView.DataSource = oTempDataTable

        dgrvLicensing2030_LicensingHistory_DataGridView.ReadOnly = True

        dgrvLicensing2030_LicensingHistory_DataGridView.Columns.Clear()

        dgrvLicensing2030_LicensingHistory_DataGridView.Columns.Add(New DataGridViewTextBoxColumn With {
            .DataPropertyName = "gActivationDateShort_aaaa_MM_dd",
            .Name = "colActivated",
            .HeaderText = "Activated",
            .AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCells,
            .SortMode = DataGridViewColumnSortMode.Automatic})

        ' Hidden, so ActivateCount stays bound to the grid without being displayed.
        dgrvLicensing2030_LicensingHistory_DataGridView.Columns.Add(New DataGridViewTextBoxColumn With {
            .Visible = False,
            .DataPropertyName = "ActivateCount",
            .Name = "colActivated",
            .HeaderText = "Activated",
            .SortMode = DataGridViewColumnSortMode.Automatic})

        dgrvLicensing2030_LicensingHistory_DataGridView.Columns.Add(New DataGridViewTextBoxColumn With {
            .DataPropertyName = "ActivatedBy",
            .Name = "colActivatedBy",
            .HeaderText = "By",
            .AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCells,
            .SortMode = DataGridViewColumnSortMode.Automatic})

        dgrvLicensing2030_LicensingHistory_DataGridView.Columns.Add(New DataGridViewTextBoxColumn With {
            .DataPropertyName = "MachineID",
            .Name = "colMachine",
            .HeaderText = "Machine",
            .AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCells,
            .SortMode = DataGridViewColumnSortMode.Automatic})

        dgrvLicensing2030_LicensingHistory_DataGridView.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.AllCells
        dgrvLicensing2030_LicensingHistory_DataGridView.Refresh()
        dgrvLicensing2030_LicensingHistory_DataGridView.Update()
        dgrvLicensing2030_LicensingHistory_DataGridView.SelectionMode = DataGridViewSelectionMode.FullRowSelect

    End Sub

    Private Sub DataGridViewX1_DoubleClick(sender As Object, e As EventArgs)
    End Sub

    Private Sub CheckBoxViewerDesktops_CheckedChanged(sender As Object, e As EventArgs)
        kkSetFilter()
    End Sub

    Private Sub CheckBoxViewerTerminalServer_CheckedChanged(sender As Object, e As EventArgs)
        kkSetFilter()
    End Sub

    Private Sub CheckBoxBatch_CheckedChanged(sender As Object, e As EventArgs)
        kkSetFilter()
    End Sub

    Private Sub RadioButtonAllMachines_CheckedChanged(sender As Object, e As EventArgs)
        kkSetFilter()
    End Sub

    Private Sub RadioButtonExceptThisMachine_CheckedChanged(sender As Object, e As EventArgs)
        kkSetFilter()
    End Sub

    Private Sub RadioButtonOnlyThisMachine_CheckedChanged(sender As Object, e As EventArgs)
        kkSetFilter()
    End Sub

    ''' <summary>
    ''' When the table is missing or has no rows, the current filter is left alone. Viewer
    ''' checkboxes are OR-ed together, and the machine radio adds one condition joined with AND.
    ''' With Desktop and Batch checked and only this machine selected, the result is
    ''' "(ViewerApplication LIKE '*Desktop*' OR ViewerApplication LIKE '*Batch*') AND MachineID
    ''' LIKE'&lt;id&gt;'". With no viewer box checked, no viewer condition is added, so every viewer
    ''' type passes.
    ''' </summary>
    Private Sub kkSetFilter()

        If Not oTempDataTable Is Nothing Then
            If oTempDataTable.Rows.Count <> 0 Then

                ' The filter is reset first because it is only reassigned when the new expression
                ' is non-empty. Without this reset, an old filter would stay after all options are
                ' cleared.
                oTempDataTable.DefaultView.RowFilter = ""

                Dim sFilterViewer As String = ""
                Dim sFilterMachine As String = ""
                Dim sFilterResult As String = ""

                'build the viewer filter
                If CheckBoxViewerDesktops.Checked Then
                    sFilterViewer = "ViewerApplication LIKE '*Desktop*'"
                End If
                If CheckBoxViewerTerminalServer.Checked Then
                    If Trim(sFilterViewer) <> "" Then
                        sFilterViewer = sFilterViewer & " OR ViewerApplication LIKE '*Terminal Server*'"
                    Else
                        sFilterViewer = "ViewerApplication LIKE '*Terminal Server*'"
                    End If
                End If
                If CheckBoxBatch.Checked Then
                    If Trim(sFilterViewer) <> "" Then
                        sFilterViewer = sFilterViewer & " OR ViewerApplication LIKE '*Batch*'"
                    Else
                        sFilterViewer = "ViewerApplication LIKE '*Batch*'"
                    End If
                End If

                'build machine filter
                If RadioButtonAllMachines.Checked Then
                    sFilterMachine = ""
                End If
                If RadioButtonExceptThisMachine.Checked Then
                    ' Doubling single quotes keeps an ID that contains a quote from ending the
                    ' string literal in the DataView expression. With no wildcards, LIKE compares
                    ' against the whole ID.
                    sFilterMachine = "MachineID NOT LIKE'" & Replace(gMachineIDUnencrypted, "'", "''") & "'"
                End If
                If RadioButtonOnlyThisMachine.Checked Then
                    sFilterMachine = "MachineID LIKE'" & Replace(gMachineIDUnencrypted, "'", "''") & "'"
                End If

                If Trim(sFilterViewer) <> "" Then sFilterResult = sFilterViewer
                If Trim(sFilterMachine) <> "" Then
                    If Trim(sFilterResult) <> "" Then
                        ' The parentheses keep the OR-ed viewer terms together, so the machine
                        ' condition applies to all of them rather than only to the last one.
                        sFilterResult = "(" & sFilterResult & ") AND " & sFilterMachine
                    Else
                        sFilterResult = sFilterMachine
                    End If
                End If

                If Trim(sFilterResult) <> "" Then
                    oTempDataTable.DefaultView.RowFilter = sFilterResult
                End If

            End If
        End If

    End Sub

    ''' <summary>
    ''' Each assignment that changes a control fires its CheckedChanged handler, so kkSetFilter can
    ''' run up to four times. The last run reflects all viewers and all machines. Each empty Try
    ''' swallows its own exception so one failure does not stop the remaining resets.
    ''' </summary>
    Private Sub JnButtonControlRESET_Click(sender As Object, e As EventArgs)
        Try : RadioButtonAllMachines.Checked = True : Catch ex As Exception : End Try
        Try : CheckBoxViewerDesktops.Checked = True : Catch ex As Exception : End Try
        Try : CheckBoxViewerTerminalServer.Checked = True : Catch ex As Exception : End Try
        Try : CheckBoxBatch.Checked = True : Catch ex As Exception : End Try
    End Sub

    Private Sub QuickExportToolStripMenuItem_Click(sender As Object, e As EventArgs)
        ' The menu item gives the same PDF export as the report button below.
        LicensingHistory_DownloadBindingSourceButtons(Me, LicensingHistoryExportFormat.CrystalReportExportFormatPDF)
    End Sub

    Private Sub QuickReportListExportToTextDetailedDataDelimitedByPipeToolStripMenuItem_Click(sender As Object, e As EventArgs)
        ' The menu item gives the same REPORTVIEW export as the file button below.
        LicensingHistory_DownloadBindingSourceButtons(Me, LicensingHistoryExportFormat.CrystalReportExportFormatREPORTVIEW)
    End Sub

    Private Sub DEACTIVATEToolStripMenuItem_Click(sender As Object, e As EventArgs)

    End Sub

    Private Sub JnButtonControlExportReport_Click(sender As Object, e As EventArgs)
        ' The report button passes the PDF format.
        LicensingHistory_DownloadBindingSourceButtons(Me, LicensingHistoryExportFormat.CrystalReportExportFormatPDF)
    End Sub

    Private Sub JnButtonControlExportFile_Click(sender As Object, e As EventArgs)
        ' The file button passes the REPORTVIEW format.
        LicensingHistory_DownloadBindingSourceButtons(Me, LicensingHistoryExportFormat.CrystalReportExportFormatREPORTVIEW)
    End Sub

End Class
