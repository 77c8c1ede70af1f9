' The progress window that the Documentor (refresh of a folder, deleting entries), the batch run, the find and
' replace and the Enterprise viewer's logon show while they work: an activity line, two progress bars, a progress
' label and a status line, and a Cancel button the caller may offer (bShowCancelButton); Cancel sets
' ReportRunner.bCancelButtonPressed, which their loops test.
Public Class frmProgress
    Inherits System.Windows.Forms.Form

    Friend WithEvents barActivity As DevComponents.DotNetBar.Bar
    Friend WithEvents LabelItemActivity As DevComponents.DotNetBar.LabelItem
    Friend WithEvents ProgressBarItem1 As DevComponents.DotNetBar.Controls.ProgressBarX
    Friend WithEvents LabelXProgress As DevComponents.DotNetBar.LabelX
    Friend WithEvents lblStatus As System.Windows.Forms.Label
    Friend WithEvents ProgressBarX1 As DevComponents.DotNetBar.Controls.ProgressBarX
    Friend WithEvents ButtonCancel As jnWindowsControlsLibrary.jnButtonControl

    ''' <summary>
    ''' Starts False to match the Cancel button, which InitializeComponent creates hidden.
    ''' </summary>
    Private _bShowCancelButton As Boolean = False

    Public Sub New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Setting this also shows or hides the Cancel button, so the flag and the button's visibility
    ''' always agree.
    ''' </summary>
    Friend Property bShowCancelButton As Boolean
        Get
            Return _bShowCancelButton
        End Get
        Set(value As Boolean)
            _bShowCancelButton = value
            ButtonCancel.Visible = value
        End Set
    End Property

    Private Sub InitializeComponent()
        Me.barActivity = New DevComponents.DotNetBar.Bar()
        Me.LabelItemActivity = New DevComponents.DotNetBar.LabelItem()
        Me.ProgressBarItem1 = New DevComponents.DotNetBar.Controls.ProgressBarX()
        Me.LabelXProgress = New DevComponents.DotNetBar.LabelX()
        Me.lblStatus = New System.Windows.Forms.Label()
        Me.ProgressBarX1 = New DevComponents.DotNetBar.Controls.ProgressBarX()
        Me.ButtonCancel = New jnWindowsControlsLibrary.jnButtonControl()
        Me.barActivity.Name = "barActivity"
        Me.barActivity.Dock = DockStyle.Top
        Me.barActivity.Height = 26
        Me.barActivity.Items.Add(Me.LabelItemActivity)
        Me.LabelItemActivity.Name = "LabelItemActivity"
        Me.ProgressBarItem1.Name = "ProgressBarItem1"
        Me.ProgressBarItem1.Dock = DockStyle.Top
        Me.LabelXProgress.Name = "LabelXProgress"
        Me.LabelXProgress.Dock = DockStyle.Top
        Me.lblStatus.Name = "lblStatus"
        Me.lblStatus.Dock = DockStyle.Top
        Me.ProgressBarX1.Name = "ProgressBarX1"
        Me.ProgressBarX1.Dock = DockStyle.Top
        Me.ProgressBarX1.Visible = False
        Me.ButtonCancel.Name = "ButtonCancel"
        Me.ButtonCancel.Text = "Cancel"
        Me.ButtonCancel.Dock = DockStyle.Bottom
        Me.ButtonCancel.Visible = False
        Me.ClientSize = New Size(420, 150)
        Me.Controls.Add(Me.ProgressBarX1)
        Me.Controls.Add(Me.lblStatus)
        Me.Controls.Add(Me.LabelXProgress)
        Me.Controls.Add(Me.ProgressBarItem1)
        Me.Controls.Add(Me.barActivity)
        Me.Controls.Add(Me.ButtonCancel)
        Me.FormBorderStyle = FormBorderStyle.FixedDialog
        Me.ControlBox = False
        Me.ShowInTaskbar = False
        Me.StartPosition = FormStartPosition.CenterScreen
        Me.Name = "frmProgress"
        Me.Text = "Progress"
    End Sub

    ''' <summary>
    ''' Only raises the shared flag; the window stays open and the work continues until the caller's
    ''' loop checks the flag and stops.
    ''' </summary>
    Private Sub ButtonCancel_Click(sender As Object, e As EventArgs) Handles ButtonCancel.Click
        ReportRunner.bCancelButtonPressed = True
    End Sub

End Class
