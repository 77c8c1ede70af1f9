' Two grid button handlers for the reports list. Edit copies the selected row's cells into
' variables shared with the add/edit form and then opens that form, so those variables are set
' before it is shown. Delete reads the selected row's ID, deletes that report, optionally
' refreshes the tree items and then reloads the grid.
Imports DevComponents.DotNetBar
Imports System.Windows.Forms
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports System.Data.SqlClient
Imports DevComponents.DotNetBar.Controls
Imports Microsoft.Win32
Imports System.Management

Partial Public Class frmMireNiaAdminReportsList
    Inherits Office2007Form

    ''' <summary>
    ''' Nothing is read or shown unless the grid's row count passes the comparison and the access
    ''' check succeeds.
    ''' </summary>
    Private Sub JnButtonEdit_Click(sender As Object, e As EventArgs)

        MakeActiveForm(Me)

        If GetControlPropertyThreadSafe(JnGridReports, "Rows") >= Translate(66376) Then
            If CheckAccessLevelUnsecured(Me, Translate(66376), False, True) Then

                strFileName = ""
                strDescription = ""
                strType = ""
                strName = ""
                strReportTags = ""
                ' Every lookup uses the same grid property to pick the row, so all six values come
                ' from one selected row; dtDateAndTime is not cleared above and is simply
                ' overwritten.
                strFileName = ReturnDataTableCell(JnGridReports.DataSource, GetControlPropertyThreadSafe(JnGridReports, Translate(66380)), Translate(66381))
                strDescription = ReturnDataTableCell(JnGridReports.DataSource, GetControlPropertyThreadSafe(JnGridReports, Translate(66380)), Translate(66398))
                strType = ReturnDataTableCell(JnGridReports.DataSource, GetControlPropertyThreadSafe(JnGridReports, Translate(66380)), Translate(66415))
                strName = ReturnDataTableCell(JnGridReports.DataSource, GetControlPropertyThreadSafe(JnGridReports, Translate(66380)), Translate(66440))
                strReportTags = ReturnDataTableCell(JnGridReports.DataSource, GetControlPropertyThreadSafe(JnGridReports, Translate(66380)), Translate(66499))
                dtDateAndTime = ReturnDataTableCell(JnGridReports.DataSource, GetControlPropertyThreadSafe(JnGridReports, Translate(66380)), Translate(66511))

                'show this form
                ShowFormNoParent(frmMireNiaAdminReportsAddEdit)

            End If
        End If

    End Sub

    Private Sub JnButtonDelete_Click(sender As Object, e As EventArgs)

        MakeActiveForm(Me)

        ' The tree-refresh flag starts from one translated value and changes only when the smart
        ' counter button's property matches another value.
        Dim blnUpdateTreeItems As Boolean = CType(Translate(66392), Boolean)
        If GetControlPropertyThreadSafe(ButtonSmartCounter, Translate(66409)) = Translate(178579) Then
            blnUpdateTreeItems = CType(Translate(66400), Boolean)
        End If

        ' A row whose file-name cell equals this value is refused with a message before anything
        ' is deleted.
        If ReturnDataTableCell(JnGridReports.DataSource, GetControlPropertyThreadSafe(JnGridReports, Translate(66380)), Translate(66381)) = Translate(66404) Then
            ShowMessageBoxForm(Translate(5172), JNAPPNAME, Me, mdlmessage.MessageBoxButtons.OK, mdlmessage.MessageBoxIcon.Info, False)
            Exit Sub
        End If

        Dim strID As String

        strID = ""
        ' If the ID lookup throws, the handler activates the application window and restores the
        ' arrow cursor, then retries the lookup once; a second failure escapes the handler.
        Try
            strID = ReturnDataTableCell(JnGridReports.DataSource, GetControlPropertyThreadSafe(JnGridReports, Translate(66380)), Translate(111163))
        Catch ex As Exception
            AppActivate(Application.ProductName)
            SetControlPropertyThreadSafe(Me, Me, "Cursor", System.Windows.Forms.Cursors.Arrow)
            strID = ReturnDataTableCell(JnGridReports.DataSource, GetControlPropertyThreadSafe(JnGridReports, Translate(66380)), Translate(111163))
        End Try
        DeleteReports(Me, strID)

        If blnUpdateTreeItems = CType(Translate(176435), Boolean) Then
            UpdateTreeItems(Me, Translate(109778))
        End If

        ' The grid reloads last, whether or not the tree was refreshed, so it reflects the
        ' deletion.
        FillGridJnGridReports(Me)

    End Sub

End Class
