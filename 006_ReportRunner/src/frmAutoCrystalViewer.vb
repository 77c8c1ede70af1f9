' Shows a report viewer sized to 90% of the primary screen, with its toolbar and status bar
' hidden, then ends the whole process. Loading the form starts the timer. Its first tick, and the
' close button or the Escape key, each hide the form, close it and kill the current process.
Option Strict Off
Option Explicit On

Imports System.ServiceProcess
Imports DevComponents.DotNetBar

Public Class frmAutoCrystalViewer

    Friend bESCButtonPressed As Boolean = CBool(0)
    Dim intZoomValue As Integer = 0

    ''' <summary>
    ''' Stopping the timer here keeps a tick from firing while the form is closing.
    ''' </summary>
    Private Sub frmAutoCrystalViewer_FormClosing(sender As Object, e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Me.TimerAutoRefreshReport.Stop()
    End Sub

    Private Sub frmAutoCrystalViewer_KeyUp(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyUp
        If e.KeyCode = Keys.Escape Then
            ' Passing Nothing is harmless because btnClose_Click never reads its event arguments.
            btnClose_Click(Me, Nothing)
        End If
    End Sub

    Private Sub frmAutoCrystalViewer_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        Me.Width = CInt(Screen.PrimaryScreen.Bounds.Width * 0.9) 'set form at 90% of screen width
        Me.Height = CInt(Screen.PrimaryScreen.Bounds.Height * 0.9) 'set form at 90% of screen height

        jnLoadViewerINIConfigurationSettings()
    End Sub

    Private Sub jnLoadViewerINIConfigurationSettings()
        Dim bEnableViewer As Boolean = modBase.jnLoadReportINIIntegerSetting("FormLoad_EnableReportViewer")
        Me.CrystalReportViewer.DisplayToolbar = CBool(0)
        Me.CrystalReportViewer.DisplayStatusBar = CBool(0)
        ' The first Tick ends the process, so the report stays up for only one timer interval.
        Me.TimerAutoRefreshReport.Start()
        modBase.jnLoadReportINIIntegerSetting("Job_Running_Status")
    End Sub

    Private Sub TimerAutoRefreshReport_Tick(sender As Object, e As System.EventArgs) Handles TimerAutoRefreshReport.Tick
        Me.Visible = CBool(0)
        Me.Close()
        ' Kill ends the process at once, so nothing queued after Close runs.
        Process.GetCurrentProcess().Kill()
    End Sub

    Private Sub btnClose_Click(sender As Object, e As System.EventArgs) Handles btnClose.Click
        Me.Visible = CBool(0)
        ' The timer stops before Close so a pending tick cannot run the same shutdown twice.
        Me.TimerAutoRefreshReport.Stop()
        bESCButtonPressed = CBool(0)
        Me.Close()
        Process.GetCurrentProcess().Kill()
    End Sub

End Class
