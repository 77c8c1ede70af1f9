' Reacts to a change in the job form's output-format dropdown by updating related controls. It
' enables the Excel sheet name box only for the Excel format, copies the format's code into
' ReportFormat and clears Append. Depending on the current report type, it may open a
' CSV-delimiter or RTF dialog and sets whether output can be embedded. Option Compare Text makes
' the string comparisons here case-insensitive.
Option Compare Text

Imports System.ServiceProcess
Imports CrystalDecisions.CrystalReports.Engine
Imports DevComponents.DotNetBar
Imports DevComponents.DotNetBar.Controls
Imports DevComponents.DotNetBar.Schedule
Imports Microsoft.Win32.TaskScheduler
Imports DevComponents.Editors
Imports DevComponents.Schedule.Model
Imports System.Data.SqlClient
Imports DevComponents.Tree
Imports System.Security.Principal
Imports System.Security.AccessControl
Imports System.Data.OleDb
Imports Chilkat
Imports System.DirectoryServices.AccountManagement
Imports System.Media
Imports System.Runtime.InteropServices.ComTypes
Imports sxDriver
Imports CrystalDecisions.ReportSource
Imports CrystalDecisions.Shared
Imports System.Web

Partial Public Class frmJob
    Inherits Office2007Form


    Private Sub ComboBoxOutputFormat_SelectedValueChanged(sender As Object, e As EventArgs)
        ' Ignores changes made while the dropdowns are being filled, so loading does not open
        ' dialogs or reset Append.
        If bIsLoadingDropDowns Then Exit Sub
        ' Index 0 leaves every control unchanged.
        If ComboBoxOutputFormat.SelectedIndex = 0 Then

        Else

            ' The dropdown index is used directly to look up jnCrystalFormatTypes, so the list
            ' order must match that table's order.
            TextBoxExcelSheetName.Enabled = "Excel" = ReportRunner.jnCrystalFormatTypes(ComboBoxOutputFormat.SelectedIndex).Name
            LabelExcelSheet.Enabled = TextBoxExcelSheetName.Enabled

            Me.ReportFormat.Text = ReportRunner.jnCrystalFormatTypes(ComboBoxOutputFormat.SelectedIndex).Code

            ' Append is cleared on every real format change.
            CheckBoxAppend.Checked = (False)

            Select Case SelectedReportType
                Case sReportType.PDF
                    If ReportRunner.jnCrystalFormatTypes(ComboBoxOutputFormat.SelectedIndex).Name = "Comma Separated Values (CSV)" Then
                        CSVDelimitedDialog()
                    Else
                        If cSelectedReportType <> "PDF" Then
                            cSelectedReportType = sReportType.PDF
                        End If
                    End If
                    ' Only the PDF report type enables embedding, and it still starts unchecked.
                    CheckBoxEmbedOutput.Enabled = True
                    CheckBoxEmbedOutput.Checked = False
                Case sReportType.HTML
                    If ReportRunner.jnCrystalFormatTypes(ComboBoxOutputFormat.SelectedIndex).Name = "Rich Text (RTF)" Then
                        RTFDialog()
                    End If
                    CheckBoxEmbedOutput.Enabled = False
                    CheckBoxEmbedOutput.Checked = False
                Case sReportType.Excel
                    CheckBoxEmbedOutput.Enabled = False
                    CheckBoxEmbedOutput.Checked = False
            End Select

        End If
    End Sub

End Class
