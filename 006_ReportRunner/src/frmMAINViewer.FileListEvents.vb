' Handles events on the report file list. Double-click goes to the scheduler or the report action,
' depending on which tab is visible and enabled. Enter goes straight to the report action.
' Resizing recomputes the comments column width.
Imports CrystalDecisions.CrystalReports.Engine
Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports System.Threading.Thread
Imports System.Drawing.Printing
Imports System.IO
Imports System.Net.Mime.MediaTypeNames
Imports System.Security.Permissions
Imports CrystalDecisions.ReportSource
Imports DevComponents.DotNetBar.TabStrip
Imports DevComponents.DotNetBar
Imports DevComponents.DotNetBar.Command
Imports System.Runtime.CompilerServices
Imports System.Deployment.Application
Imports Microsoft.Win32.TaskScheduler
Imports DevComponents.DotNetBar.Schedule
Imports System.ServiceProcess
Imports System.Security.AccessControl
Imports System.Windows.Forms.VisualStyles.VisualStyleElement
Imports System.Web

Partial Public Class frmMAINViewer
    Inherits DevComponents.DotNetBar.Office2007RibbonForm

#Region "  'File List '"
    Private Sub ListViewExReportFileList_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListViewExReportFileList.DoubleClick
        ' Logging only runs when extra debug logging is on in the user settings, and the returned
        ' flag is discarded.
        If _SharedFunctions.GetUserSettings().gExtraDebugLogging Then
            Dim toto As Boolean = LogEvent("dblclick")
        End If
        ' The scheduler tab is checked first. If neither tab is both visible and enabled, the
        ' double-click does nothing apart from the optional logging.
        If (Me.tabcontrolSched.Visible And Me.tabcontrolSched.Enabled) Then
            SchedulerDoubleClick(Me, Me, Nothing)
        ElseIf (Me.SuperTabscheduledReports.Visible And Me.SuperTabscheduledReports.Enabled) Then
            ReportDoubleClick(Me, Me, Nothing)
        End If
        If _SharedFunctions.GetUserSettings().gExtraDebugLogging Then
            Dim toto2 As Boolean = LogEvent("dblclickcomplete")
        End If

    End Sub

    Private Sub ListViewExReportFileList_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ListViewExReportFileList.KeyUp
        ' Unlike double-click, Enter does not check which tab is showing and always calls the
        ' report action.
        If e.KeyCode = Keys.Enter Then
            ReportDoubleClick(Me, Me, Nothing)
        End If
    End Sub

    Private Sub ListViewExReportFileList_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListViewExReportFileList.Resize

        ' The new width is a base column's width plus 40% of the list width split across every
        ' column but one. For example, a 1000-pixel list with 5 columns adds 400/4 = 100 to the
        ' base width.
        If Not IsNothing(strCommentsColumnOn) Then
            If IsNumeric(strCommentsColumnOn) Then
                ' A numeric setting other than -1 picks the base column by index. A value of -1 or
                ' a non-numeric value falls back to column 0.
                If Not strCommentsColumnOn = -1 Then
                    Me.ColumnHeaderFileListComments.Width = CInt(((Me.ListViewExReportFileList.Columns(CInt(strCommentsColumnOn)).Width)) + ((Me.ListViewExReportFileList.Width * 0.4) / (Me.ListViewExReportFileList.Columns.Count - 1)))
                    Me.ColumnHeaderFileListComments.Width = CInt(((Me.ListViewExReportFileList.Columns(CInt(strCommentsColumnOn)).Width)) + ((Me.ListViewExReportFileList.Width * 0.4) / (Me.ListViewExReportFileList.Columns.Count - 1)))
                Else
                    Me.ColumnHeaderFileListComments.Width = CInt(((Me.ListViewExReportFileList.Columns(0).Width)) + ((Me.ListViewExReportFileList.Width * 0.4) / (Me.ListViewExReportFileList.Columns.Count - 1)))
                End If
            Else
                Me.ColumnHeaderFileListComments.Width = CInt(Me.ListViewExReportFileList.Columns(0).Width + ((Me.ListViewExReportFileList.Width * 0.4) / (Me.ListViewExReportFileList.Columns.Count - 1)))
            End If
        Else
            ' With no setting at all, column 0's width is doubled before the share is added.
            Me.ColumnHeaderFileListComments.Width = CInt(((Me.ListViewExReportFileList.Columns(0).Width * 2)) + ((Me.ListViewExReportFileList.Width * 0.4) / (Me.ListViewExReportFileList.Columns.Count - 1)))
        End If

    End Sub
#End Region


End Class
