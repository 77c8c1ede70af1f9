<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSplashScreenDocumentor
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing Then
                If Not (components Is Nothing) Then
                    components.Dispose()
                End If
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSplashScreenDocumentor))
        Me.lblStatus = New System.Windows.Forms.Label()
        Me.PictureBox = New System.Windows.Forms.PictureBox()
        Me.Version = New System.Windows.Forms.Label()
        Me.ApplicationTitle = New System.Windows.Forms.Label()
        Me.Copyright = New System.Windows.Forms.Label()
        Me.lblBarStatus = New System.Windows.Forms.Label()
        Me.ProgressBarX1 = New DevComponents.DotNetBar.Controls.ProgressBarX()
        Me.TextBoxEnterpriseID = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.TextBoxEnterprisePassword = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.ButtonEnterpriseLogon = New DevComponents.DotNetBar.ButtonX()
        Me.ButtonCancelQuit = New DevComponents.DotNetBar.ButtonX()
        CType(Me.PictureBox, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblStatus
        '
        Me.lblStatus.BackColor = System.Drawing.Color.Transparent
        Me.lblStatus.Location = New System.Drawing.Point(190, 302)
        Me.lblStatus.Name = "lblStatus"
        Me.lblStatus.Size = New System.Drawing.Size(506, 26)
        Me.lblStatus.TabIndex = 50
        Me.lblStatus.Text = "Initializing Processes and User Settings."
        Me.lblStatus.Visible = False
        '
        'PictureBox
        '
        Me.PictureBox.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.PictureBox.Dock = System.Windows.Forms.DockStyle.Left
        Me.PictureBox.Image = Global.Report_Runner.My.Resources.Resources.SplashScreen
        Me.PictureBox.Location = New System.Drawing.Point(0, 0)
        Me.PictureBox.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.PictureBox.Name = "PictureBox"
        Me.PictureBox.Size = New System.Drawing.Size(184, 473)
        Me.PictureBox.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox.TabIndex = 51
        Me.PictureBox.TabStop = False
        Me.PictureBox.WaitOnLoad = True
        '
        'Version
        '
        Me.Version.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Version.BackColor = System.Drawing.Color.Transparent
        Me.Version.Font = New System.Drawing.Font("Verdana", 9.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Version.Location = New System.Drawing.Point(550, 255)
        Me.Version.Name = "Version"
        Me.Version.Size = New System.Drawing.Size(146, 15)
        Me.Version.TabIndex = 53
        Me.Version.Text = "Version x.x.xx"
        Me.Version.Visible = False
        '
        'ApplicationTitle
        '
        Me.ApplicationTitle.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ApplicationTitle.BackColor = System.Drawing.Color.Transparent
        Me.ApplicationTitle.Font = New System.Drawing.Font("Verdana", 14.0!)
        Me.ApplicationTitle.Location = New System.Drawing.Point(190, 189)
        Me.ApplicationTitle.Name = "ApplicationTitle"
        Me.ApplicationTitle.Size = New System.Drawing.Size(506, 76)
        Me.ApplicationTitle.TabIndex = 42
        Me.ApplicationTitle.Text = "Application Title"
        Me.ApplicationTitle.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ApplicationTitle.Visible = False
        '
        'Copyright
        '
        Me.Copyright.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Copyright.BackColor = System.Drawing.Color.Transparent
        Me.Copyright.Font = New System.Drawing.Font("Verdana", 9.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Copyright.Location = New System.Drawing.Point(190, 270)
        Me.Copyright.Name = "Copyright"
        Me.Copyright.Size = New System.Drawing.Size(354, 16)
        Me.Copyright.TabIndex = 0
        Me.Copyright.Text = "Copyright"
        Me.Copyright.Visible = False
        '
        'lblBarStatus
        '
        Me.lblBarStatus.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.lblBarStatus.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.lblBarStatus.Font = New System.Drawing.Font("Verdana", 11.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBarStatus.Location = New System.Drawing.Point(193, 353)
        Me.lblBarStatus.Name = "lblBarStatus"
        Me.lblBarStatus.Padding = New System.Windows.Forms.Padding(3)
        Me.lblBarStatus.Size = New System.Drawing.Size(479, 23)
        Me.lblBarStatus.TabIndex = 54
        Me.lblBarStatus.Text = "Please wait...Loading"
        Me.lblBarStatus.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ProgressBarX1
        '
        Me.ProgressBarX1.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        '
        '
        '
        Me.ProgressBarX1.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ProgressBarX1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.ProgressBarX1.Location = New System.Drawing.Point(193, 375)
        Me.ProgressBarX1.Name = "ProgressBarX1"
        Me.ProgressBarX1.Size = New System.Drawing.Size(479, 23)
        Me.ProgressBarX1.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.ProgressBarX1.TabIndex = 55
        Me.ProgressBarX1.Text = "ProgressBarX1"
        '
        'TextBoxEnterpriseID
        '
        '
        '
        '
        Me.TextBoxEnterpriseID.Border.Class = "TextBoxBorder"
        Me.TextBoxEnterpriseID.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.TextBoxEnterpriseID.Location = New System.Drawing.Point(190, 333)
        Me.TextBoxEnterpriseID.Name = "TextBoxEnterpriseID"
        Me.TextBoxEnterpriseID.Size = New System.Drawing.Size(109, 20)
        Me.TextBoxEnterpriseID.TabIndex = 187
        Me.TextBoxEnterpriseID.Visible = False
        Me.TextBoxEnterpriseID.WatermarkBehavior = DevComponents.DotNetBar.eWatermarkBehavior.HideNonEmpty
        Me.TextBoxEnterpriseID.WatermarkText = "Enterprise ID"
        '
        'TextBoxEnterprisePassword
        '
        '
        '
        '
        Me.TextBoxEnterprisePassword.Border.Class = "TextBoxBorder"
        Me.TextBoxEnterprisePassword.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.TextBoxEnterprisePassword.Location = New System.Drawing.Point(305, 333)
        Me.TextBoxEnterprisePassword.Name = "TextBoxEnterprisePassword"
        Me.TextBoxEnterprisePassword.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.TextBoxEnterprisePassword.Size = New System.Drawing.Size(91, 20)
        Me.TextBoxEnterprisePassword.TabIndex = 188
        Me.TextBoxEnterprisePassword.Visible = False
        Me.TextBoxEnterprisePassword.WatermarkBehavior = DevComponents.DotNetBar.eWatermarkBehavior.HideNonEmpty
        Me.TextBoxEnterprisePassword.WatermarkText = "Password"
        '
        'ButtonEnterpriseLogon
        '
        Me.ButtonEnterpriseLogon.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.ButtonEnterpriseLogon.ColorTable = DevComponents.DotNetBar.eButtonColor.BlueWithBackground
        Me.ButtonEnterpriseLogon.Location = New System.Drawing.Point(402, 333)
        Me.ButtonEnterpriseLogon.Name = "ButtonEnterpriseLogon"
        Me.ButtonEnterpriseLogon.Size = New System.Drawing.Size(80, 20)
        Me.ButtonEnterpriseLogon.Style = DevComponents.DotNetBar.eDotNetBarStyle.VS2005
        Me.ButtonEnterpriseLogon.TabIndex = 189
        Me.ButtonEnterpriseLogon.Text = "Logon"
        Me.ButtonEnterpriseLogon.Visible = False
        '
        'ButtonCancelQuit
        '
        Me.ButtonCancelQuit.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.ButtonCancelQuit.ColorTable = DevComponents.DotNetBar.eButtonColor.Magenta
        Me.ButtonCancelQuit.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.ButtonCancelQuit.Location = New System.Drawing.Point(488, 333)
        Me.ButtonCancelQuit.Name = "ButtonCancelQuit"
        Me.ButtonCancelQuit.Size = New System.Drawing.Size(80, 20)
        Me.ButtonCancelQuit.Style = DevComponents.DotNetBar.eDotNetBarStyle.VS2005
        Me.ButtonCancelQuit.TabIndex = 190
        Me.ButtonCancelQuit.TabStop = False
        Me.ButtonCancelQuit.Text = "Exit"
        Me.ButtonCancelQuit.Visible = False
        '
        'frmSplashScreenDocumentor
        '
        Me.AcceptButton = Me.ButtonEnterpriseLogon
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.CancelButton = Me.ButtonCancelQuit
        Me.ClientSize = New System.Drawing.Size(691, 473)
        Me.ControlBox = False
        Me.Controls.Add(Me.ButtonCancelQuit)
        Me.Controls.Add(Me.ButtonEnterpriseLogon)
        Me.Controls.Add(Me.TextBoxEnterprisePassword)
        Me.Controls.Add(Me.TextBoxEnterpriseID)
        Me.Controls.Add(Me.PictureBox)
        Me.Controls.Add(Me.Version)
        Me.Controls.Add(Me.ApplicationTitle)
        Me.Controls.Add(Me.Copyright)
        Me.Controls.Add(Me.lblStatus)
        Me.Controls.Add(Me.lblBarStatus)
        Me.Controls.Add(Me.ProgressBarX1)
        Me.DoubleBuffered = True
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmSplashScreenDocumentor"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "frmSplashScreen"
        CType(Me.PictureBox, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents lblStatus As System.Windows.Forms.Label
    Friend WithEvents PictureBox As System.Windows.Forms.PictureBox
    Friend WithEvents Version As System.Windows.Forms.Label
    Friend WithEvents ApplicationTitle As System.Windows.Forms.Label
    Friend WithEvents Copyright As System.Windows.Forms.Label
    Friend WithEvents lblBarStatus As System.Windows.Forms.Label
    Friend WithEvents ProgressBarX1 As DevComponents.DotNetBar.Controls.ProgressBarX
    Friend WithEvents TextBoxEnterpriseID As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents TextBoxEnterprisePassword As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents ButtonEnterpriseLogon As DevComponents.DotNetBar.ButtonX
    Friend WithEvents ButtonCancelQuit As DevComponents.DotNetBar.ButtonX

End Class
