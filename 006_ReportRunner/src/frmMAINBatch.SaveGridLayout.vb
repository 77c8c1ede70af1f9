' Saves the batch window's layout. It first stores the last news record number. It then walks the
' main grid's columns and stores the width of each column whose header matches one of eight
' resource captions, using that header text as the key. Option Compare Text makes those Select
' Case header matches ignore letter case.
Option Compare Text

Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports DevComponents.DotNetBar
Imports System.Data.SqlClient
Imports System.Math
Imports System.Text
Imports System.Web
Imports TQMS
Imports Singletons
Partial Public Class frmMAINBatch

    Private Sub jnSaveGridLayout()

        Dim S As String
        ' The news record number is written before any column is examined, so it is saved even
        ' when the grid has no matching columns.
        Call SingletonMarker027.SaveValue(StringResources.GetString(202180), StringResources.GetString(202199), CStr(jnNews.intLastJNReportRunnerNewsRecord))

        Dim TotalColumns As Integer = grdMain.Columns.Count
        Dim Counter As Integer

        ' With zero columns the loop body never runs, and only the news value is saved.
        For Counter = 0 To TotalColumns - 1
            S = grdMain.Columns(Counter).HeaderText

            ' Every matching case performs the same save. A header that matches none of them is
            ' skipped, and its width is not stored.
            Select Case S
                Case My.Resources.BATCH_ID
                    ' For example, a column headed with the Report ID caption and 120 pixels wide
                    ' is saved as the text "120", keyed by its header.
                    Call SingletonMarker027.SaveValue(StringResources.GetString(203772), grdMain.Columns(Counter).HeaderText, CStr(grdMain.Columns(Counter).Width))
                Case My.Resources.Report_ID
                    Call SingletonMarker027.SaveValue(StringResources.GetString(203772), grdMain.Columns(Counter).HeaderText, CStr(grdMain.Columns(Counter).Width))
                Case My.Resources.Report_Name
                    Call SingletonMarker027.SaveValue(StringResources.GetString(203772), grdMain.Columns(Counter).HeaderText, CStr(grdMain.Columns(Counter).Width))
                Case My.Resources.REPORT_RUNNERS_Date_Time_Last_Sent
                    Call SingletonMarker027.SaveValue(StringResources.GetString(203772), grdMain.Columns(Counter).HeaderText, CStr(grdMain.Columns(Counter).Width))
                Case My.Resources.lblBatch_ID
                    Call SingletonMarker027.SaveValue(StringResources.GetString(203772), grdMain.Columns(Counter).HeaderText, CStr(grdMain.Columns(Counter).Width))
                Case My.Resources.ReportTypeName
                    Call SingletonMarker027.SaveValue(StringResources.GetString(203772), grdMain.Columns(Counter).HeaderText, CStr(grdMain.Columns(Counter).Width))
                Case My.Resources.ProductCodeText
                    Call SingletonMarker027.SaveValue(StringResources.GetString(203772), grdMain.Columns(Counter).HeaderText, CStr(grdMain.Columns(Counter).Width))
                Case My.Resources.Project
                    Call SingletonMarker027.SaveValue(StringResources.GetString(203772), grdMain.Columns(Counter).HeaderText, CStr(grdMain.Columns(Counter).Width))
            End Select
        Next
    End Sub
End Class
