' Partial form class for the admin dashboard: it fills the controls on load and reacts to button
' clicks in its grids. Load runs a fixed sequence of loaders, all keyed on the UserUUID in the
' first row of the current user's details table. Clicks in the report grid run a report. Clicks in
' the batch grid are routed by the clicked column: they start a batch, flag it as removed from the
' list, or open the batch log folder. Each grid action writes a dated security-log entry after its
' work call returns.
Imports DevComponents.DotNetBar.Controls
Imports System.ServiceProcess

Partial Public Class frmMireNiaAdminGMDashboard
    Inherits DevComponents.DotNetBar.Office2007Form

    Dim oCurrentReportsRunningDataTable As DataTable
    Dim oCurrentBatchesRunningDataTable As DataTable

    Private Sub frmMireNiaAdminGMDashboard_Load(sender As Object, e As EventArgs)
        ' Layout stays suspended until ResumeLayout(True) at the end, so the many control updates
        ' below are laid out once instead of after each one.
        Me.SuspendLayout()

        ' Rows(0) is read here and in later loaders, so the current user's details table must hold
        ' at least one row or Load throws before any control is filled.
        Call jnAuditAccountLogin(gCurrentUserDetailsDataSet.Tables(0).Rows(0), "frmMireNiaAdminGMDashboard.vb - Load", "View")

        Call jnFormFormatting(Me)

        Call Me.jnLoadHomePageBackgroundAndLogo()

        ' The brand selector is shown and filled only for users who can administer all brands; for
        ' everyone else it stays hidden and empty.
        If jnMyUserCanAdministerAllBrands() Then
            ComboBoxExBrand.Visible = True
            LabelXComboBoxExBrand.Visible = True
            Call jnLoadComboBoxExBrandFromBrandTable(ComboBoxExBrand, "Select Brand", False, False, gblankString)
        Else
            ComboBoxExBrand.Visible = False
            LabelXComboBoxExBrand.Visible = False
        End If

        Call Me.jnLoadDTGM()

        Call jnLoadDataGridVLAdministrationUsersWithUserUUID(gCurrentUserDetailsDataSet.Tables(0).Rows(0)("UserUUID"), DataGridViewXUsers, False, gblankString)

        ' The category combo must be equipped before the next call, because that call filters the
        ' report list by the combo's SelectedItem.
        Call jnEquipReportListPanelComboBoxCategory(ComboBoxExReportListCategory)

        Call jnLoadDataGridStandardReportListWithReportCategoryAndUserUUID(ComboBoxExReportListCategory.SelectedItem, gCurrentUserDetailsDataSet.Tables(0).Rows(0)("UserUUID"), DataGridViewXReportList, "User")

        Call jnLoadDataGridBatchListWithCurrentUserUUID(gCurrentUserDetailsDataSet.Tables(0).Rows(0)("UserUUID"), DataGridViewXBatchList, gblankString)

        ' The running-reports and running-batches grids are each filled from a freshly fetched
        ' table, and their loaders catch their own errors so Load continues.
        Call jnLoadDataTableToReportsDataGrid(jnGetOpenReportsDataTable())

        Call jnLoadDataTableToBatchesDataGrid(jnGetOpenBatchesDataTable())

        Call Me.CheckAndStartGMService()

        Call jnLoadComboBoxExModeWithTestAndLive(CurrentEnvironmentComboBoxExtractAndSend, "Running Mode", "Test")  'Load the Current Running Mode

        Call jnLoadLabelWithTestLiveProductionServer(LabelXCurrentRunningWebServer, "Current Web Server : ") ' Load the Current Running Web Server


#If DEBUG Then
        ' Conditional compilation shows the refresh button only in Debug builds; Release builds
        ' hide it.
        JnButtonRefresh.Visible = True
#Else
            JnButtonRefresh.Visible = False
#End If

        Me.ResumeLayout(True)
    End Sub

    Private Sub DataGridViewXReportList_CellContentClick(sender As Object, e As DataGridViewCellEventArgs)
        Call jnLog("frmMireNiaAdminGMDashboard.vb - jnReportListCellContentClick - Running")

        Dim xClickedButtonCell As DataGridViewButtonXCell
        ' TryCast returns Nothing when the current cell is not a button cell, so clicks on
        ' ordinary cells do nothing except write the start and finish log lines.
        xClickedButtonCell = TryCast(DataGridViewXReportList.CurrentCell, DataGridViewButtonXCell)
        If xClickedButtonCell IsNot Nothing Then
            Dim xClickedButtonCellColumn As DataGridViewButtonXColumn = TryCast(DataGridViewXReportList.Columns(e.ColumnIndex), DataGridViewButtonXColumn)

            Dim sUserUUID = jnToString(xClickedButtonCell.Value)

            ' Only the run column triggers a report; the report UUID and name are read from the
            ' current row by column name rather than by fixed index.
            If jnDoesEquipColumnNameExistInDataGridView(xClickedButtonCellColumn, "jnReportRunColumn") Then
                Dim oCurrentDataGridViewRow As DataGridViewRow = DataGridViewXReportList.CurrentRow

                Dim sReportUUID = jnToString(oCurrentDataGridViewRow.Cells(jnColumnNameToColumnIndex(DataGridViewXReportList, "ReportUUID")).Value)

                Dim sAuditTrialDescription As String = "Run Report Button Clicked for :" & oCurrentDataGridViewRow.Cells(jnColumnNameToColumnIndex(DataGridViewXReportList, "Name")).Value
                Dim sLogMessage As String = jnFormatDateForLogFile(sAuditTrialDescription)


                ' The security entry is written after this call returns, so it records a run that
                ' has already been started.
                Call jnRunReportForAReportUUID(sReportUUID)

                Call jnUserSecurityLog(sLogMessage)

            End If

        End If

        Call jnLog("frmMireNiaAdminGMDashboard.vb - jnReportListCellContentClick - Finished")
    End Sub

    Private Sub DataGridViewXBatchList_CellContentClick(sender As Object, e As DataGridViewCellEventArgs)
        Call jnLog("frmMireNiaAdminGMDashboard.vb - jnBatchListCellContentClick - Running")


        Dim xClickedButtonCell As DataGridViewButtonXCell
        xClickedButtonCell = TryCast(DataGridViewXBatchList.CurrentCell, DataGridViewButtonXCell)
        If xClickedButtonCell IsNot Nothing Then
            Dim xClickedButtonCellColumn As DataGridViewButtonXColumn = TryCast(DataGridViewXBatchList.Columns(e.ColumnIndex), DataGridViewButtonXColumn)

            Dim sUserUUID = jnToString(xClickedButtonCell.Value)

            Dim sClickedButtonCell = jnToString(xClickedButtonCellColumn.Name)


            Dim ShowStatusColumnName As String = "ShowStatus"
            ' Any button column other than ShowStatus and RemoveFromListColumn starts a batch.
            ' RemoveFromListColumn flags the batch as removed. ShowStatus falls through to the
            ' final branch, which opens the log folder.
            If Not jnDoesEquipColumnNameExistInDataGridView(xClickedButtonCellColumn, ShowStatusColumnName) AndAlso Not jnDoesEquipColumnNameExistInDataGridView(xClickedButtonCellColumn, "RemoveFromListColumn") Then
                Dim oCurrentDataGridViewRow As DataGridViewRow = DataGridViewXBatchList.CurrentRow

                Dim sBatchUUID = jnToString(oCurrentDataGridViewRow.Cells(jnColumnNameToColumnIndex(DataGridViewXBatchList, "BatchUUID")).Value)

                Dim sAuditTrialDescription As String = "Run Batch Button Clicked for :" & oCurrentDataGridViewRow.Cells(jnColumnNameToColumnIndex(DataGridViewXBatchList, "Name")).Value
                Dim sLogMessage As String = jnFormatDateForLogFile(sAuditTrialDescription)


                ' The batch UUID from the current row is passed on to build the batch and create
                ' its tasks.
                Dim Result As Boolean = jnCreateBatchBuildAndCreateTasksForBatchRunning(sBatchUUID, False, False)

                Call jnUserSecurityLog(sLogMessage)
            ElseIf jnDoesEquipColumnNameExistInDataGridView(xClickedButtonCellColumn, "RemoveFromListColumn") Then
                Dim oCurrentDataGridViewRow As DataGridViewRow = DataGridViewXBatchList.CurrentRow

                Dim sBatchUUID = jnToString(oCurrentDataGridViewRow.Cells(jnColumnNameToColumnIndex(DataGridViewXBatchList, "BatchUUID")).Value)

                Dim sAuditTrialDescription As String = "Remove From List Button Clicked for :" & oCurrentDataGridViewRow.Cells(jnColumnNameToColumnIndex(DataGridViewXBatchList, "Name")).Value
                Dim sLogMessage As String = jnFormatDateForLogFile(sAuditTrialDescription)


                ' Sets RemoveFromList to True on the matching Batch row. Single quotes in the UUID
                ' are doubled so the N'…' literal stays closed; for example, a'b becomes a''b.
                Dim Result As Boolean = jnUpdateTableBatchDataColumnWithColumnValueWhereExpression("Batch", "RemoveFromList", "True", "BatchUUID = N'" & Replace(sBatchUUID, "'", "''") & "'", False, False)

                Call jnUserSecurityLog(sLogMessage)

            Else

                ' This relative path is searched for under the user profile directories; if no
                ' match is found, the returned string is empty and nothing is opened.
                Dim txtLookForDirectory As String = "Documents\ReportRunner\Batch Running Logs"

                Dim PossibleLogFilesDirectory As String = jnLookForAllUsersDirectoriesUserProfileDirectoryWithSubDirectory(txtLookForDirectory)

                If jnStringIsNotNothingOrEmptyString(PossibleLogFilesDirectory) Then
                    jnShellProcess(PossibleLogFilesDirectory)
                End If

            End If

        End If
        Call jnLog("frmMireNiaAdminGMDashboard.vb - jnBatchListCellContentClick - Finished")
    End Sub

    ''' <summary>
    ''' Fills the grid and then turns sorting on; any exception is shown in a modal message box
    ''' instead of being passed to the caller.
    ''' </summary>
    Private Sub jnLoadDataTableToReportsDataGrid(oCurrentReportsRunningDataTable As DataTable)
        Call jnLog("jnLoadDataTableToReportsDataGrid - Running")

        Try
            Call jnLoadDataTableIntoDataGridView(DataGridViewXCurrentReportsRunning, oCurrentReportsRunningDataTable)

            Call jnDataGridViewShowingSorting(DataGridViewXCurrentReportsRunning, True)
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.ApplicationModal)
        End Try
        Call jnLog("jnLoadDataTableToReportsDataGrid - Finished  ")
    End Sub

    ''' <summary>
    ''' Same steps as the reports loader, applied to the running-batches grid.
    ''' </summary>
    Private Sub jnLoadDataTableToBatchesDataGrid(oCurrentBatchesRunningDataTable As DataTable)
        Call jnLog("jnLoadDataTableToBatchesDataGrid - Running")

        Try
            Call jnLoadDataTableIntoDataGridView(DataGridViewXCurrentBatchesRunning, oCurrentBatchesRunningDataTable)

            Call jnDataGridViewShowingSorting(DataGridViewXCurrentBatchesRunning, True)
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.ApplicationModal)

        End Try

        Call jnLog("jnLoadDataTableToBatchesDataGrid - Finished  ")
    End Sub

    Private Sub SliderYellow_ValueChanged(sender As Object, e As EventArgs)
        ' Copies the slider's integer value into its label as text; for example, a value of 75
        ' shows "75".
        Call jnLabelSetTextWithString(LabelXSliderYellow, jnConvertIntegerToString(SliderYellow.Value) & "")

    End Sub

    Private Sub SliderRed_ValueChanged(sender As Object, e As EventArgs)
        ' Mirrors the red slider's value into its label in the same way as the yellow one.
        Call jnLabelSetTextWithString(LabelXSliderRed, jnConvertIntegerToString(SliderRed.Value) & "")
    End Sub

    Private Sub JnButtonRefresh_Click(sender As Object, e As EventArgs)
        ' Suppress-popups is checked for the duration of the refresh and unchecked afterwards. The
        ' logoff button text is set both before and after jnFormRefresh, so it ends as "Force
        ' Logoff All Users" whatever the refresh sets.
        Call jnCheckBoxSetCheckedState(jnCheckBoxSuppressPopups, True)

        Call jnButtonSetText(jnButtonForceLogoffUsers, "Force Logoff All Users")

        Call jnFormRefresh()

        Call jnButtonSetText(jnButtonForceLogoffUsers, "Force Logoff All Users")

        Call jnCheckBoxSetCheckedState(jnCheckBoxSuppressPopups, False)
    End Sub


End Class
