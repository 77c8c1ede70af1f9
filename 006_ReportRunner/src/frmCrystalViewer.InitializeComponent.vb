' The report viewer window's designer code, which its designer file declares but does not hold: the report viewer
' control filling the window, the logo and button bar at the bottom (close, e-mail, print, export, copy, alerts, auto
' close) and the timers; each handler is wired by the Handles clause on its Sub.
Partial Public Class frmCrystalViewer

    ' The same controls under the other names the window's code and jnCrystal read them by.
    Friend WithEvents theCrViewer As CrystalDecisions.Windows.Forms.CrystalReportViewer
    ''' <summary>
    ''' InitializeComponent points this at the same control as CrystalReportViewer, so both names
    ''' reach one viewer. It stays Nothing until that runs.
    ''' </summary>
    Friend WithEvents CrystalReportViewer1 As CrystalDecisions.Windows.Forms.CrystalReportViewer
    ''' <summary>
    ''' Aliases TimerAutoCloseReport, which ticks every 1000 ms.
    ''' </summary>
    Friend WithEvents tmrAutoClose As System.Windows.Forms.Timer
    Friend WithEvents pnlCrystalViewer As System.Windows.Forms.Panel

    ' Controls the code uses that the designer file did not declare.
    Friend WithEvents pictureboxCrystalLogo As System.Windows.Forms.PictureBox
    Friend WithEvents btnSaveAlerts As jnWindowsControlsLibrary.jnButtonControl
    ''' <summary>
    ''' Labelled Export. Its Click handler opens the export dialog for the current report.
    ''' </summary>
    Friend WithEvents JnButtonControl1 As jnWindowsControlsLibrary.jnButtonControl
    Friend WithEvents JnButtonPrint As jnWindowsControlsLibrary.jnButtonControl

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.CrystalReportViewer = New CrystalDecisions.Windows.Forms.CrystalReportViewer()
        Me.Panel1Bottom = New System.Windows.Forms.Panel()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.JnButtonCloseViewer = New jnWindowsControlsLibrary.jnButtonControl()
        Me.JnButtonEmail = New jnWindowsControlsLibrary.jnButtonControl()
        Me.JnButtonPrint = New jnWindowsControlsLibrary.jnButtonControl()
        Me.JnButtonControl1 = New jnWindowsControlsLibrary.jnButtonControl()
        Me.JnButtonAlternateExport = New jnWindowsControlsLibrary.jnButtonControl()
        Me.JnButtonCopyToClipboard = New jnWindowsControlsLibrary.jnButtonControl()
        Me.JnButtonCopyReportData = New jnWindowsControlsLibrary.jnButtonControl()
        Me.JnButtonEZPrint = New jnWindowsControlsLibrary.jnButtonControl()
        Me.JnButtonAlerts = New jnWindowsControlsLibrary.jnButtonControl()
        Me.btnSaveAlerts = New jnWindowsControlsLibrary.jnButtonControl()
        Me.CheckBoxAutoClose = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.lblStatus = New DevComponents.DotNetBar.LabelX()
        Me.LabelWindowSpecs = New System.Windows.Forms.Label()
        Me.ReflectionImage1 = New DevComponents.DotNetBar.Controls.ReflectionImage()
        Me.pictureboxCrystalLogo = New System.Windows.Forms.PictureBox()
        Me.TimerAutoCloseReport = New System.Windows.Forms.Timer(Me.components)
        Me.TimerAutoRefreshReport = New System.Windows.Forms.Timer(Me.components)

        ' The other names of the same controls.
        Me.theCrViewer = Me.CrystalReportViewer
        Me.CrystalReportViewer1 = Me.CrystalReportViewer
        Me.tmrAutoClose = Me.TimerAutoCloseReport
        Me.pnlCrystalViewer = Me.Panel2

        Me.SuspendLayout()

        ' The report, filling the window above the button bar.
        Me.CrystalReportViewer.Dock = DockStyle.Fill
        Me.CrystalReportViewer.Name = "CrystalReportViewer"
        Me.Panel2.Dock = DockStyle.Fill
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Controls.Add(Me.CrystalReportViewer)

        ' The button bar: logo, status and auto close on the left, the buttons on the right.
        Me.JnButtonCloseViewer.Text = "Close"
        Me.JnButtonEmail.Text = "E-mail"
        Me.JnButtonPrint.Text = "Print"
        Me.JnButtonControl1.Text = "Export"
        Me.JnButtonAlternateExport.Text = "Export (alternate)"
        Me.JnButtonCopyToClipboard.Text = "Copy"
        Me.JnButtonCopyReportData.Text = "Copy Data"
        Me.JnButtonEZPrint.Text = "EZ Print"
        Me.JnButtonAlerts.Text = "Alerts"
        Me.btnSaveAlerts.Text = "Save Alerts"
        Me.btnSaveAlerts.Visible = False
        Me.CheckBoxAutoClose.Text = "Auto close"
        Me.CheckBoxAutoClose.AutoSize = True
        Me.lblStatus.Text = ""
        Me.lblStatus.AutoSize = True
        Me.LabelWindowSpecs.Text = ""
        Me.LabelWindowSpecs.AutoSize = True
        Me.ReflectionImage1.Visible = False
        Me.pictureboxCrystalLogo.SizeMode = PictureBoxSizeMode.Zoom
        Me.pictureboxCrystalLogo.Size = New System.Drawing.Size(80, 36)
        Dim oButtons As New FlowLayoutPanel()
        oButtons.Dock = DockStyle.Right
        oButtons.AutoSize = True
        oButtons.WrapContents = False
        oButtons.FlowDirection = FlowDirection.RightToLeft
        For Each oButton As jnWindowsControlsLibrary.jnButtonControl In New jnWindowsControlsLibrary.jnButtonControl() {Me.JnButtonCloseViewer, Me.JnButtonControl1, Me.JnButtonPrint, Me.JnButtonEmail, Me.JnButtonAlternateExport, Me.JnButtonEZPrint, Me.JnButtonCopyReportData, Me.JnButtonCopyToClipboard, Me.JnButtonAlerts, Me.btnSaveAlerts}
            oButton.Size = New System.Drawing.Size(84, 30)
            oButtons.Controls.Add(oButton)
        Next
        Me.JnButtonCloseViewer.Name = "JnButtonCloseViewer"
        Me.JnButtonControl1.Name = "JnButtonControl1"
        Me.JnButtonPrint.Name = "JnButtonPrint"
        Me.JnButtonEmail.Name = "JnButtonEmail"
        Dim oLeft As New FlowLayoutPanel()
        oLeft.Dock = DockStyle.Fill
        oLeft.WrapContents = False
        oLeft.Controls.AddRange(New Control() {Me.pictureboxCrystalLogo, Me.CheckBoxAutoClose, Me.lblStatus, Me.LabelWindowSpecs, Me.ReflectionImage1})
        Me.Panel1Bottom.Dock = DockStyle.Bottom
        Me.Panel1Bottom.Height = 40
        Me.Panel1Bottom.Name = "Panel1Bottom"
        Me.Panel1Bottom.Controls.Add(oLeft)
        Me.Panel1Bottom.Controls.Add(oButtons)

        Me.TimerAutoCloseReport.Interval = 1000
        Me.TimerAutoRefreshReport.Interval = 60000

        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.Panel1Bottom)
        Me.ClientSize = New System.Drawing.Size(1000, 720)
        Me.KeyPreview = True
        Me.Name = "frmCrystalViewer"
        Me.Text = "Report Viewer"
        Me.StartPosition = FormStartPosition.CenterScreen
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub

End Class
