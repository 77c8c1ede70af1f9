' The members of the global monitoring dashboard that its code calls: the refresh (the monitoring tables read from SQL
' Server, jnLoadMonitorSQL), the window set-up routines, the SMS alert (PopUpWindow sends it), the settings it reads
' and the log.
Imports Singletons

Partial Public Class frmMireNiaAdminGMDashboard

    ''' <summary>The dashboard's settings: the second verification (an alert at start) is off.</summary>
    Private NotInheritable Class jnDashboardSettings
        Friend ReadOnly RenvoRio_SECONDARY_VERIFICATION As Boolean = False
    End Class

    Private Shared ReadOnly goSettings As New jnDashboardSettings()

    ' The dashboard stays above other windows only when asked; nothing asks for it.
    Private ReadOnly gGMDashboardStickOnTop As Boolean = False

    ''' <summary>True while the global monitoring set-up window is open (it changes the connection the dashboard reads).</summary>
    Private ReadOnly Property IsGlobalMonitoringOpened As Boolean
        Get
            Return Application.OpenForms.OfType(Of frmMireNiaAdminGlobalMonitoring)().Any()
        End Get
    End Property

    ''' <summary>
    ''' Reads the running reports and batches and the counts from the monitoring tables (not while the set-up window is
    ''' open), then sets the timer to the refresh interval of the slider.
    ''' </summary>
    Friend Sub RefreshDashboard(ByVal bGlobalMonitoringOpened As Boolean)
        If Not bGlobalMonitoringOpened Then
            Try
                jnLoadMonitorSQL()
            Catch ex As Exception
                LogMessage("RefreshDashboard - " & ex.Message)
            End Try
        End If
        Timer1.Interval = SliderRefreshInterval.Value * 60000
    End Sub

    Friend ReadOnly Property jnReportsBindingSource As BindingSource
        Get
            Return BindingSource1Reports
        End Get
    End Property

    Friend ReadOnly Property jnBatchesBindingSource As BindingSource
        Get
            Return BindingSource1Batches
        End Get
    End Property

    ''' <summary>The monitoring tables' rows shown in the grids.</summary>
    Friend Sub jnShowRunningReports(ByVal oTable As DataTable)
        DataGridViewXReportList.DataSource = BindingSource1Reports
    End Sub

    Friend Sub jnShowRunningBatches(ByVal oTable As DataTable)
        DataGridViewXBatchList.DataSource = BindingSource1Batches
    End Sub

    ''' <summary>Sends the SMS (the dashboard's alert and its test).</summary>
    Private Sub PopUpWindow(ByVal strPhoneNumber As String, ByVal strMessage As String, ByVal bIsTest As Boolean)
        SMSSendAdministratorAppOnly(strPhoneNumber, strMessage, bIsTest)
    End Sub

    Private Function ModTimeToStringExtended(ByVal intMinutes As Integer) As String
        Return intMinutes.ToString() & If(intMinutes = 1, " minute", " minutes")
    End Function

    Private Function LogMessage(ByVal strMessage As String) As Boolean
        Return ReportRunner.jnJNRRLogFileUpdate(strMessage)
    End Function

    Private Sub LogThisStackTrace(ByVal strStackTrace As String)
        ReportRunner.jnJNRRLogFileUpdate(strStackTrace)
    End Sub

#Region "Window set-up (X1_Initialize)"

    Private Sub SetDoubleBuffered()
        Me.DoubleBuffered = True
    End Sub

    Private Sub MaximizeThisWindow()
        Me.WindowState = FormWindowState.Maximized
    End Sub

    Private Sub CenterWindowInMiddleOfTheScreen()
        Me.StartPosition = FormStartPosition.CenterScreen
    End Sub

    Private Sub UpdateThisFormNameOnTitleBar()
        Me.Text = "Global Monitoring Dashboard - " & My.Application.gProductName
    End Sub

    ''' <summary>Closing the window stops its refresh.</summary>
    Private Sub ManageFormClosing()
        AddHandler Me.FormClosing, Sub() Timer1.Stop()
    End Sub

    ''' <summary>Ctrl+Minus and Ctrl+Plus make the grids' text smaller or larger.</summary>
    Private Sub EnableCtrlMinusToZoomWindow()
        Me.KeyPreview = True
        AddHandler Me.KeyDown, Sub(sender, e)
                                   If e.Control AndAlso (e.KeyCode = Keys.OemMinus OrElse e.KeyCode = Keys.Oemplus) Then
                                       Dim sngStep As Single = If(e.KeyCode = Keys.OemMinus, -1.0F, 1.0F)
                                       For Each oGrid As DataGridView In New DataGridView() {DataGridViewXReportList, DataGridViewXBatchList}
                                           oGrid.Font = New Font(oGrid.Font.FontFamily, Math.Max(6.0F, oGrid.Font.Size + sngStep))
                                       Next
                                   End If
                               End Sub
    End Sub

#End Region

End Class

''' <summary>The dashboard's close: the window closes.</summary>
Friend NotInheritable Class AdminFunctions
    Friend Shared Sub CloseThisForm(ByVal oForm As Form)
        oForm.Close()
    End Sub
End Class

''' <summary>The dashboard's refresh (its posting of the running batches) stops when it closes.</summary>
Friend NotInheritable Class SystemFunctions
    Friend Shared Sub ShutOffTheBatchPosting(ByVal oForm As frmMireNiaAdminGMDashboard, ByVal bShutOff As Boolean)
        If bShutOff Then oForm.Timer1.Stop()
    End Sub
End Class

''' <summary>The administration window the dashboard returns to (the running edition's main window) is shown again.</summary>
Friend NotInheritable Class frmExtractAdminSettings
    Friend Shared Sub UpdateThisForm()
        Dim oMain As Form = My.Application.ApplicationContext.MainForm
        If oMain IsNot Nothing Then oMain.Refresh()
    End Sub
End Class
