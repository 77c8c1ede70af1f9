' Sets the pending-jobs grid's column visibility, picks which saved layout to apply, and reloads
' the grid's job data when F5 is pressed. jnLoadGridLayout walks every column, showing or hiding a
' fixed set of names and noting whether any column falls outside that set. That flag decides
' between the per-user layout and the default one.
Imports System.Net.Http
Imports System.Net.Security
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports DevComponents.DotNetBar
Imports System.Data.SqlClient
Imports System.Xml
Imports System.ServiceProcess
Imports System.Speech.Synthesis
Imports CrystalDecisions.Windows.Forms
Imports Microsoft.Win32.TaskScheduler
Imports DevComponents.DotNetBar.Schedule
Imports Chilkat
Imports Twilio
Imports Newtonsoft.Json
Imports System.Security.Cryptography

Partial Public Class frmMAINBatch
    Inherits Office2007RibbonForm

    Private Sub jnLoadGridLayout()
        ' Starts True and turns False the first time an unlisted column name appears. It never
        ' turns back, so one unknown column sends the whole grid to the default layout.
        Dim loadCurrentLayout As Boolean = SQLTrue

        'Check the Visible Field, set all fields invisible except those loaded from SQL
        For Col = 0 To dgv_PendingJobsView.Columns.Count - 1
            ' Matches on the column's exact Name, not its header, so renaming a header does not
            ' affect the match.
            Select Case dgv_PendingJobsView.Columns.Item(Col).Name
                ' Besides showing this column, it replaces its header caption.
                Case "LogDateScheduled" : dgv_PendingJobsView.Columns(Col).Visible = SQLTrue : dgv_PendingJobsView.Columns(Col).HeaderText = "Run Requested"
                Case "ScheduleName" : dgv_PendingJobsView.Columns(Col).Visible = SQLTrue
                Case "ScheduleGroup" : dgv_PendingJobsView.Columns(Col).Visible = SQLTrue
                Case "JobTypeID" : dgv_PendingJobsView.Columns(Col).Visible = SQLTrue
                Case "JobTypeName" : dgv_PendingJobsView.Columns(Col).Visible = SQLTrue
                Case "JobStatus" : dgv_PendingJobsView.Columns(Col).Visible = SQLTrue
                Case "LogDTCreated" : dgv_PendingJobsView.Columns(Col).Visible = SQLTrue
                Case "LogDTStarted" : dgv_PendingJobsView.Columns(Col).Visible = SQLTrue
                Case "LogDTCompleted" : dgv_PendingJobsView.Columns(Col).Visible = SQLTrue
                Case "RetryAttempts" : dgv_PendingJobsView.Columns(Col).Visible = SQLTrue
                Case "MaxRetryAttempts" : dgv_PendingJobsView.Columns(Col).Visible = SQLTrue
                Case "RetryDelay_min" : dgv_PendingJobsView.Columns(Col).Visible = SQLTrue
                Case "RetryNotBefore" : dgv_PendingJobsView.Columns(Col).Visible = SQLTrue
                Case "RetryNotAfter" : dgv_PendingJobsView.Columns(Col).Visible = SQLTrue
                    'Fields not in the default scenario below aren't loaded from SQL, ergo they are not present in the GridLayout_PendingJobs_Default table
                    'But then when we reset the view here we're unable to turn off some previously available columns, add 'em here
                Case "ErrorDescription" : dgv_PendingJobsView.Columns(Col).Visible = SQLFalse
                Case "PackageLocation" : dgv_PendingJobsView.Columns(Col).Visible = SQLFalse
                Case "PackageName" : dgv_PendingJobsView.Columns(Col).Visible = SQLFalse
                Case "ProcessBeingTracked" : dgv_PendingJobsView.Columns(Col).Visible = SQLFalse
                ' With the eighteen listed names plus one extra column, the loop ends with
                ' loadCurrentLayout False.
                Case Else : loadCurrentLayout = SQLFalse
            End Select
        Next

        'Select which layout to use
        If loadCurrentLayout Then
            ' Runs only when every column was recognised. The layout is looked up by grid name and
            ' user ID.
            Call jnLoadGridLayout_From_PCData(dgv_PendingJobsView, GridName_dgv_PendingJobsView, LocalUserID)
        Else
            ' The default path also passes the client ID, unlike the per-user path.
            Call jnLoadGridLayout_From_Default(dgv_PendingJobsView, GridName_dgv_PendingJobsView, LocalClientID, LocalUserID)
        End If
    End Sub
#Region "Grid Formatting"
    Private Sub frmMAINBatch_KeyDown(sender As Object, e As KeyEventArgs)
        Try
            Select Case e.KeyCode
                Case Keys.F5
                    ' F5 is the only key handled; every other key falls through with no effect.
                    Call LoadGridData_AllJobs(dgv_PendingJobsView)
            End Select
        Catch ex As Exception
            ' The exception is logged and swallowed; a message box appears only in debug mode.
            Call MyGateway.Logging(ex, MaximumExceptionLevel)
            If DebugMode Then MessageBox.Show(ex.Message)
        End Try
    End Sub

#End Region

End Class
