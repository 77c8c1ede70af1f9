<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSplashScreenViewer
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSplashScreenViewer))
        Me.lblStatus = New System.Windows.Forms.Label()
        Me.PictureBox = New System.Windows.Forms.PictureBox()
        Me.Version = New System.Windows.Forms.Label()
        Me.ApplicationTitle = New System.Windows.Forms.Label()
        Me.Copyright = New System.Windows.Forms.Label()
        Me.TextBoxEnterpriseID = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.TextBoxEnterprisePassword = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.ButtonEnterpriseLogon = New DevComponents.DotNetBar.ButtonX()
        Me.ButtonCancelQuit = New DevComponents.DotNetBar.ButtonX()
        Me.ButtonChangePassword = New DevComponents.DotNetBar.ButtonX()
        Me.JnLabelCancel = New jnWindowsControlsLibrary.jnLabelControl()
        Me.ProgressBarX1 = New DevComponents.DotNetBar.Controls.ProgressBarX()
        Me.lblBarStatus = New System.Windows.Forms.Label()
        CType(Me.PictureBox, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblStatus
        '
        Me.lblStatus.BackColor = System.Drawing.Color.Transparent
        Me.lblStatus.Location = New System.Drawing.Point(0, 435)
        Me.lblStatus.Name = "lblStatus"
        Me.lblStatus.Size = New System.Drawing.Size(560, 16)
        Me.lblStatus.TabIndex = 0
        Me.lblStatus.Text = "Initializing"
        Me.lblStatus.Visible = False
        '
        'PictureBox
        '
        Me.PictureBox.BackColor = System.Drawing.Color.FromArgb(CType(CType(91, Byte), Integer), CType(CType(123, Byte), Integer), CType(CType(155, Byte), Integer))
        Me.PictureBox.Dock = System.Windows.Forms.DockStyle.Top
        Me.PictureBox.Image = Global.Report_Runner.My.Resources.Resources.report_runner_diamond_orange_small
        Me.PictureBox.Location = New System.Drawing.Point(0, 0)
        Me.PictureBox.Margin = New System.Windows.Forms.Padding(0, 0, 0, 0)
        Me.PictureBox.Name = "PictureBox"
        Me.PictureBox.Size = New System.Drawing.Size(560, 419)
        Me.PictureBox.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox.TabIndex = 1
        Me.PictureBox.TabStop = False
        Me.PictureBox.UseWaitCursor = True
        '
        'Version
        '
        Me.Version.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Version.BackColor = System.Drawing.Color.Transparent
        Me.Version.Font = New System.Drawing.Font("Arial", 21.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Version.Location = New System.Drawing.Point(0, 91)
        Me.Version.Name = "Version"
        Me.Version.Size = New System.Drawing.Size(560, 20)
        Me.Version.TabIndex = 2
        Me.Version.Text = "Version 100.00"
        Me.Version.Visible = False
        '
        'ApplicationTitle
        '
        Me.ApplicationTitle.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ApplicationTitle.BackColor = System.Drawing.Color.Transparent
        Me.ApplicationTitle.Font = New System.Drawing.Font("Arial", 21.0!)
        Me.ApplicationTitle.Location = New System.Drawing.Point(0, 65)
        Me.ApplicationTitle.Name = "ApplicationTitle"
        Me.ApplicationTitle.Size = New System.Drawing.Size(560, 26)
        Me.ApplicationTitle.TabIndex = 3
        Me.ApplicationTitle.Text = "Report Runner"
        Me.ApplicationTitle.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ApplicationTitle.Visible = False
        '
        'Copyright
        '
        Me.Copyright.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Copyright.BackColor = System.Drawing.Color.Transparent
        Me.Copyright.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Copyright.Location = New System.Drawing.Point(0, 402)
        Me.Copyright.Name = "Copyright"
        Me.Copyright.Size = New System.Drawing.Size(560, 33)
        Me.Copyright.TabIndex = 4
        Me.Copyright.Text = "Copyright"
        Me.Copyright.Visible = False
        '
        'TextBoxEnterpriseID
        '
        '
        '
        '
        Me.TextBoxEnterpriseID.Border.Class = "TextBoxBorder"
        Me.TextBoxEnterpriseID.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.TextBoxEnterpriseID.Location = New System.Drawing.Point(231, 141)
        Me.TextBoxEnterpriseID.Name = "TextBoxEnterpriseID"
        Me.TextBoxEnterpriseID.Size = New System.Drawing.Size(100, 22)
        Me.TextBoxEnterpriseID.TabIndex = 211
        Me.TextBoxEnterpriseID.Visible = False
        Me.TextBoxEnterpriseID.WatermarkBehavior = DevComponents.DotNetBar.eWatermarkBehavior.HideNonEmpty
        Me.TextBoxEnterpriseID.WatermarkText = ""
        '
        'TextBoxEnterprisePassword
        '
        '
        '
        '
        Me.TextBoxEnterprisePassword.Border.Class = "TextBoxBorder"
        Me.TextBoxEnterprisePassword.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.TextBoxEnterprisePassword.Location = New System.Drawing.Point(231, 168)
        Me.TextBoxEnterprisePassword.Name = "TextBoxEnterprisePassword"
        Me.TextBoxEnterprisePassword.PasswordChar = Global.Microsoft.VisualBasic.ChrW(108)
        Me.TextBoxEnterprisePassword.Size = New System.Drawing.Size(100, 22)
        Me.TextBoxEnterprisePassword.TabIndex = 212
        Me.TextBoxEnterprisePassword.Visible = False
        Me.TextBoxEnterprisePassword.WatermarkBehavior = DevComponents.DotNetBar.eWatermarkBehavior.HideNonEmpty
        Me.TextBoxEnterprisePassword.WatermarkText = ""
        '
        'ButtonEnterpriseLogon
        '
        Me.ButtonEnterpriseLogon.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.ButtonEnterpriseLogon.ColorTable = DevComponents.DotNetBar.eButtonColor.Office2007WithBackground
        Me.ButtonEnterpriseLogon.Location = New System.Drawing.Point(231, 208)
        Me.ButtonEnterpriseLogon.Name = "ButtonEnterpriseLogon"
        Me.ButtonEnterpriseLogon.Size = New System.Drawing.Size(100, 22)
        Me.ButtonEnterpriseLogon.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.ButtonEnterpriseLogon.TabIndex = 213
        Me.ButtonEnterpriseLogon.Text = "Logon"
        Me.ButtonEnterpriseLogon.Visible = False
        '
        'ButtonCancelQuit
        '
        Me.ButtonCancelQuit.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.ButtonCancelQuit.ColorTable = DevComponents.DotNetBar.eButtonColor.Office2007WithBackground
        Me.ButtonCancelQuit.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.ButtonCancelQuit.Location = New System.Drawing.Point(384, 208)
        Me.ButtonCancelQuit.Name = "ButtonCancelQuit"
        Me.ButtonCancelQuit.Size = New System.Drawing.Size(100, 22)
        Me.ButtonCancelQuit.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.ButtonCancelQuit.TabIndex = 214
        Me.ButtonCancelQuit.TabStop = False
        Me.ButtonCancelQuit.Text = "Quit"
        Me.ButtonCancelQuit.Visible = False
        '
        'ButtonChangePassword
        '
        Me.ButtonChangePassword.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.ButtonChangePassword.ColorTable = DevComponents.DotNetBar.eButtonColor.Office2007WithBackground
        Me.ButtonChangePassword.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ButtonChangePassword.Location = New System.Drawing.Point(87, 208)
        Me.ButtonChangePassword.Name = "ButtonChangePassword"
        Me.ButtonChangePassword.Size = New System.Drawing.Size(125, 22)
        Me.ButtonChangePassword.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.ButtonChangePassword.TabIndex = 215
        Me.ButtonChangePassword.TabStop = False
        Me.ButtonChangePassword.Text = "Change Password"
        Me.ButtonChangePassword.Visible = False
        '
        'JnLabelCancel
        '
        Me.JnLabelCancel.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.JnLabelCancel.BackColor = System.Drawing.Color.Transparent
        '
        '
        '
        Me.JnLabelCancel.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.JnLabelCancel.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.JnLabelCancel.ForeColor = System.Drawing.Color.Black
        Me.JnLabelCancel.Location = New System.Drawing.Point(260, 376)
        Me.JnLabelCancel.Name = "JnLabelCancel"
        Me.JnLabelCancel.Size = New System.Drawing.Size(40, 13)
        Me.JnLabelCancel.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.JnLabelCancel.TabIndex = 216
        Me.JnLabelCancel.Text = "Cancel"
        Me.JnLabelCancel.TextAlignment = System.Drawing.StringAlignment.Center
        '
        'ProgressBarX1
        '
        Me.ProgressBarX1.BackColor = System.Drawing.Color.FromArgb(CType(CType(91, Byte), Integer), CType(CType(123, Byte), Integer), CType(CType(155, Byte), Integer))
        '
        '
        '
        Me.ProgressBarX1.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ProgressBarX1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.ProgressBarX1.Location = New System.Drawing.Point(0, 435)
        Me.ProgressBarX1.Name = "ProgressBarX1"
        Me.ProgressBarX1.Size = New System.Drawing.Size(560, 16)
        Me.ProgressBarX1.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.ProgressBarX1.TabIndex = 218
        Me.ProgressBarX1.Text = "ProgressBarX1"
        '
        'lblBarStatus
        '
        Me.lblBarStatus.BackColor = System.Drawing.Color.FromArgb(CType(CType(91, Byte), Integer), CType(CType(123, Byte), Integer), CType(CType(155, Byte), Integer))
        Me.lblBarStatus.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.lblBarStatus.Font = New System.Drawing.Font("Verdana", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBarStatus.Location = New System.Drawing.Point(0, 419)
        Me.lblBarStatus.Margin = New System.Windows.Forms.Padding(0)
        Me.lblBarStatus.Name = "lblBarStatus"
        Me.lblBarStatus.Size = New System.Drawing.Size(560, 16)
        Me.lblBarStatus.TabIndex = 217
        Me.lblBarStatus.Text = "Loading Passed Files"
        Me.lblBarStatus.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'frmSplashScreenViewer
        '
        Me.AcceptButton = Me.ButtonEnterpriseLogon
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(91, Byte), Integer), CType(CType(123, Byte), Integer), CType(CType(155, Byte), Integer))
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.CancelButton = Me.ButtonCancelQuit
        Me.ClientSize = New System.Drawing.Size(560, 451)
        Me.ControlBox = False
        Me.Controls.Add(Me.JnLabelCancel)
        Me.Controls.Add(Me.ButtonChangePassword)
        Me.Controls.Add(Me.ButtonCancelQuit)
        Me.Controls.Add(Me.ButtonEnterpriseLogon)
        Me.Controls.Add(Me.TextBoxEnterprisePassword)
        Me.Controls.Add(Me.TextBoxEnterpriseID)
        Me.Controls.Add(Me.lblStatus)
        Me.Controls.Add(Me.lblBarStatus)
        Me.Controls.Add(Me.ProgressBarX1)
        Me.Controls.Add(Me.PictureBox)
        Me.Controls.Add(Me.ApplicationTitle)
        Me.Controls.Add(Me.Copyright)
        Me.Controls.Add(Me.Version)
        Me.DoubleBuffered = True
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmSplashScreenViewer"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "frmSplashScreenViewer"
        CType(Me.PictureBox, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents lblStatus As System.Windows.Forms.Label
    Friend WithEvents PictureBox As System.Windows.Forms.PictureBox
    Friend WithEvents Version As System.Windows.Forms.Label
    Friend WithEvents ApplicationTitle As System.Windows.Forms.Label
    Friend WithEvents Copyright As System.Windows.Forms.Label
    Friend WithEvents TextBoxEnterpriseID As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents TextBoxEnterprisePassword As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents ButtonEnterpriseLogon As DevComponents.DotNetBar.ButtonX
    Friend WithEvents ButtonCancelQuit As DevComponents.DotNetBar.ButtonX
    Friend WithEvents ButtonChangePassword As DevComponents.DotNetBar.ButtonX
    Friend WithEvents JnLabelCancel As jnWindowsControlsLibrary.jnLabelControl
    Friend WithEvents ProgressBarX1 As DevComponents.DotNetBar.Controls.ProgressBarX
    Friend WithEvents lblBarStatus As System.Windows.Forms.Label
End Class
