' Handles the main documentor form's ribbon and grid events: resetting and re-searching the main
' grid, opening the log file or its folder when debug logging is on, opening the licensing dialog
' under a named mutex, sorting the batch job list by header clicks, preparing the reports
' assistant from the main grid, and filtering oCurrentDataTable's default view as the find text
' changes. The sort handler keeps intJNRRDIsSortedColumn, strJNRRDIsSortedDirection and
' bJNRRDIsSorted between clicks. With Option Compare Text, string comparisons such as the "H"
' direction check ignore case.
Option Compare Text
Option Explicit On

Imports DevComponents.DotNetBar


Partial Public Class frmMAINDocumentor
    Inherits DevComponents.DotNetBar.Office2007RibbonForm

#Region "Public Class Level Variables"

#End Region

#Region "jnDataGridViewXButtons"

#Region "Reset"
#Region "Reset Click"
    ''' <summary>
    ''' Clears the main grid first, then reruns the search across all versions for this form.
    ''' </summary>
    Private Sub Reset_Click(sender As Object, e As System.EventArgs)
        Call ResetJNDataGridViewXMainGrid()
        Call jnProcessMAINDocumentorSearchAllVersions(Me)
    End Sub

#End Region

#End Region

#End Region

#Region "jnRibbonBar"

#Region "jnHideStyleAndColorCustomization"

    ''' <summary>
    ''' Hides the three ribbon controls that change the form's style and color scheme.
    ''' </summary>
    Private Sub jnHideStyleAndColorCustomization()
        jnHideControl(ribbonStyleCustomization, True)
        jnHideControl(ButtonItemStyleManager, True)
        jnHideControl(ColorSchemeSelectorItem, True)
    End Sub

#End Region

#Region "ButtonItemViewLogFile"

    ''' <summary>
    ''' View Log File
    ''' </summary>

    Friend Sub ButtonItemViewLogFile_Click(sender As Object, e As EventArgs)
        'VERSION
        If ReportRunner.bDebugLogOn = True Then
            ' The log file opens only while debug logging is on; otherwise message 3000-191 is
            ' raised instead.
            Call OpenTextFileInNotepad(ReportRunner.strProductLogFileName)
        Else
            Call jnRaiseApplicationErrorMessage(GetTextForDisplay("3000-191"))
        End If
    End Sub

    Private Sub SaveFileDialog1_FileOk(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs)

    End Sub

#End Region

#Region "ButtonItemLicensingManager"
    Private Sub ButtonItemLicensingManager_Click(sender As Object, e As EventArgs)
        ' The licensing dialog is offered only when a directory named by gCustomerName exists;
        ' otherwise the combined error text below is raised.
        If IO.Directory.Exists(gCustomerName) Then
            Dim bFileExist As Boolean = IO.File.Exists(gReportRunner2030LicensingFileName)
            Dim oMutexLicensingManager As New jnClassMutex()
            ' The "Global\" prefix makes the named mutex visible across all sessions on the
            ' machine, and the zero wait means a mutex already held elsewhere sends control to the
            ' GetAcquireMutexError branch rather than waiting.
            oMutexLicensingManager._MutexName = "Global\" & jnm.LicensingManager_UniqueLicensingKey
            oMutexLicensingManager._WaitTimeInSeconds = 0
            If oMutexLicensingManager.AcquireMutex = True Then
                Dim ofrmDocumentLicensing As New jnReportRunner_20XX.frmDocumentLicensing()
                ofrmDocumentLicensing.ShowSearchDialog(gCustomerName)
                ' Lets pending window messages be processed before the modal dialog takes over.
                System.Windows.Forms.Application.DoEvents()
                Dim odialogDocumentLicensing_DialogResult As System.Windows.Forms.DialogResult = ofrmDocumentLicensing.ShowDialog(Me)
                ' A form shown with ShowDialog is not disposed when it closes, so it is disposed
                ' here; the mutex is released only after this, so it is held for the dialog's
                ' whole lifetime.
                ofrmDocumentLicensing.Dispose()
                System.Windows.Forms.Application.DoEvents()
                oMutexLicensingManager.ReleaseMutex(True) 'You must release the localMutex that YOU created.
            Else
                Call jnRaiseApplicationErrorMessage(oMutexLicensingManager.GetAcquireMutexError)
            End If
            ' Runs on both branches, so the mutex object is disposed whether or not it was
            ' acquired.
            oMutexLicensingManager.Dispose()
            oMutexLicensingManager = Nothing
        Else
            Call jnRaiseApplicationErrorMessage("3000-199 " & "4000-225" & GetTextForDisplay("4000-60"))
        End If
    End Sub
#End Region

#Region "ButtonItemCompanyInfo"

    ''' <summary>
    ''' Show CompanyInfo
    ''' </summary>

    Private Sub ButtonItemCompanyInfo_Click(sender As Object, e As EventArgs)
        'KEEP THIS ONE!
        jnRaiseApplicationMessage("4000-230", False)

    End Sub

#End Region

#Region "DisplayStatusMessageToolStripMenuItem"
    ''' <summary>
    ''' ' add the email status to the form
    ''' </summary>

    Private Sub DisplayStatusMessageToolStripMenuItem_Click(sender As Object, e As EventArgs)
        jnShowStatusMessageForm(Me, Me, Nothing, "")

    End Sub

#End Region

#Region "ButtonItemViewLogFileDirectory"

    ''' <summary>
    ''' View Log File Directory
    ''' </summary>

    Private Sub ButtonItemViewLogFileDirectory_Click(sender As Object, e As EventArgs)
        'VERSION
        If ReportRunner.bDebugLogOn = True Then
            Dim strDirectoryName As String = ""
            strDirectoryName = IO.Path.GetFullPath(AppLogFileName)
            ' Falls back to gAppLogFileFolder when the resolved path is empty or is not an
            ' existing directory.
            If jnIsNullOrEmpty(strDirectoryName, "") = True Or IO.Directory.Exists(strDirectoryName) = False Then

                strDirectoryName = gAppLogFileFolder
            End If
            OpenDirectoryOrFolder(strDirectoryName)
        Else
            Call jnRaiseApplicationErrorMessage(GetTextForDisplay("3000-201"))
        End If
    End Sub

#End Region

#End Region

#Region "JNCellClickEvents"

#Region "jnDataGridViewXBatchJobList_ColumnHeaderMouseClick"
#Region "ColumnHeaderMouseClick Click"

    Private Sub jnDataGridViewXBatchJobList_ColumnHeaderMouseClick(sender As System.Object, e As System.Windows.Forms.DataGridViewCellMouseEventArgs)
        If e.ColumnIndex = intJNRRDIsSortedColumn Then
            ' The stored direction is the one the next click on the same column uses: "H" sorts
            ' ascending and stores "D", and "D" sorts descending and stores "H".
            If strJNRRDIsSortedDirection = "H" Then
                Call jnSortArray(jnDataGridViewXBatchJobList, jnDataGridViewXBatchJobList.Columns(e.ColumnIndex), JNSortArrayUsingNewComparer.JNDataGridViewSortComparer(), System.ComponentModel.ListSortDirection.Ascending)
                strJNRRDIsSortedDirection = "D"
            Else
                Call jnSortArray(jnDataGridViewXBatchJobList, jnDataGridViewXBatchJobList.Columns(e.ColumnIndex), JNSortArrayUsingNewComparer.JNDataGridViewSortComparer(), System.ComponentModel.ListSortDirection.Descending)
                strJNRRDIsSortedDirection = "H"
            End If
        Else
            ' A click on a different column always sorts ascending and stores "H".
            Call jnSortArray(jnDataGridViewXBatchJobList, jnDataGridViewXBatchJobList.Columns(e.ColumnIndex), JNSortArrayUsingNewComparer.JNDataGridViewSortComparer(), System.ComponentModel.ListSortDirection.Ascending)
            strJNRRDIsSortedDirection = "H"
        End If
        ' The column is recorded so the next header click can tell whether it hit the same column.
        bJNRRDIsSorted = True
        intJNRRDIsSortedColumn = e.ColumnIndex
    End Sub

#End Region

#End Region

#Region "ItemContainer5_DoubleClick"

    Private Sub ItemContainer5_DoubleClick(sender As Object, e As EventArgs)


        jnOpenJNLinksForm("https://www.terms.law/2021/12/13/birds-eye-view-white-paper/", "")

    End Sub
#End Region

#Region "ButtonItemReports_Click"

    Private Sub ButtonItemReports_Click(sender As Object, e As EventArgs)
        Try
            Dim blnRetrunFromJNRRDCellClick As Boolean = jnRRDCellClick(jnDataGridViewXMainGrid)

            Dim dgvr As System.Windows.Forms.DataGridViewRow = jnDataGridViewXMainGrid.CurrentRow
            ' The current row's AbsOutFileName becomes the single-report key on the assistant's
            ' default instance.
            My.Forms.frmJNRRDReportsAssistant.strSingleReportKey = CStr(jnDataGridViewXMainGrid.Rows(dgvr.Index).Cells(jnDataGridViewHeaderedDocumentor.AbsOutFileName).Value)

            Dim strFilteredReportsKeys As String = CStr(jnDataGridViewXMainGrid.Rows(0).Cells(jnDataGridViewHeaderedDocumentor.AbsOutFileName).Value)

            For idx As Integer = 0 To jnDataGridViewXMainGrid.RowCount - 1

                ' AbsOutFileName keys from the grid rows are joined with jnSpace(10) as the
                ' separator.
                strFilteredReportsKeys = strFilteredReportsKeys & jnSpace(10) & CStr(jnDataGridViewXMainGrid.Rows(idx).Cells(jnDataGridViewHeaderedDocumentor.AbsOutFileName).Value)

            Next idx


            Dim rbReportPassThroughSql As System.Windows.Forms.RadioButton = My.Forms.frmJNRRDReportsAssistant.rbReportPassThroughSql
            Dim strPassThroughSqlStatement As String = GetTextForDisplay("3000-210")
            Dim DX As Integer = jnDataGridViewXMainGrid.RowCount
            ' The label is text 3000-210 followed by the grid's row count; with 25 rows it ends in
            ' "25".
            rbReportPassThroughSql.Text = strPassThroughSqlStatement & DX.ToString() & ""

            My.Forms.frmJNRRDReportsAssistant.strFilteredReportsKeys = strFilteredReportsKeys
            Dim rbReportPassThroughSqlFilteredByFilterValuesInListOfPrimaryKeys As System.Windows.Forms.RadioButton = My.Forms.frmJNRRDReportsAssistant.rbReportPassThroughSqlFilteredByFilterValuesInListOfPrimaryKeys
            Dim strPassThroughSqlStatementFilteredByFilterValuesInListOfPrimaryKeys As String = GetTextForDisplay("3000-210")
            ' DataTable.Rows.Count counts every row of the table, including rows the DefaultView
            ' RowFilter hides, so this count can differ from the grid's.
            DX = oCurrentDataTable.Rows.Count

            rbReportPassThroughSqlFilteredByFilterValuesInListOfPrimaryKeys.Text = strPassThroughSqlStatementFilteredByFilterValuesInListOfPrimaryKeys & DX.ToString() & ""

            Dim odialogResult As System.Windows.Forms.DialogResult = My.Forms.frmJNRRDReportsAssistant.ShowDialog()

            ' Disposing the My.Forms default instance means the next access to
            ' frmJNRRDReportsAssistant creates a fresh form.
            My.Forms.frmJNRRDReportsAssistant.Dispose()

        Catch ex As Exception

            ' On any failure, the frmMainAccess default instance is closed and disposed before
            ' message 4000-6 is shown with the exception text.
            My.Forms.frmMainAccess.Close()
            My.Forms.frmMainAccess.Dispose()
            Call jnRaiseApplicationErrorMessage(GetTextForDisplay("4000-6") & ex.Message)
        End Try


    End Sub

#End Region

#End Region

#Region "ButtonReset"

    Private Sub ButtonReset_Click(sender As Object, e As EventArgs)
        ' Restores the find box text, the option check and an empty column list before resetting
        ' the grid.
        TextBoxXFilterFindValue.Text = GetTextForDisplay("3000-163")
        TextBoxXFilterFindValueOption.CheckState = CheckState.Checked
        TextBoxXFilterColumns.Text = ""
        Call ResetJNDataGridViewXMainGrid(jnDataGridViewXMainGrid)
    End Sub

#End Region

#Region "Filter"
#Region "TextBoxXFilterFindValue"
    Private Sub TextBoxXFilterFindValue_TextChanged(sender As Object, e As EventArgs)

        Dim strFilterOperator As String = ""
        ' When checked, the filter is joined by SQLAND to the list's own filter (sub-reports hidden), where it has one;
        ' otherwise it has no prefix.
        If TextBoxXFilterFindValueOption.CheckState = System.Windows.Forms.CheckState.Checked Then

            strFilterOperator = If(CheckBoxHideSubReports.Checked, "rmIsASubReport = '0' " & SQLAND, "")
        Else

            strFilterOperator = ""
        End If
        Try
            If TextBoxXFilterFindValue.Text.GetType() = Type.GetType("System.String") Then

                ' Single quotes are doubled to escape them inside the filter literal; unchecked,
                ' "ab'c" gives " Convert(X,'System.String') like '%ab''c%'", where X is
                ' CreateColumnNamesForFilter's output.
                oCurrentDataTable.DefaultView.RowFilter = strFilterOperator & " Convert(" & CreateColumnNamesForFilter(TextBoxXFilterColumns.Text) & ",'System.String') like '%" & Replace(TextBoxXFilterFindValue.Text, "'", "''") & "%'"
            Else

                oCurrentDataTable.DefaultView.RowFilter = strFilterOperator & " Convert(" & TextBoxXFilterFindValue.Text & ",'System.String') like '" & CreateColumnNamesForFilter(TextBoxXFilterColumns.Text) & "%'"

            End If
        Catch ex As Exception

            ' An expression the DataView rejects throws when assigned; the exception is answered
            ' with a beep rather than a message, and the count below is still refreshed.
            Beep()
        End Try

        ' The label shows text 4000-71 followed by the grid's row count after filtering.
        LabelXRecordCount.Text = GetTextForDisplay("4000-71") & jnDataGridViewXMainGrid.RowCount.ToString()
    End Sub


#End Region

#End Region

End Class
