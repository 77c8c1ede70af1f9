<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSplashScreenViewerOptionalLogin
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing Then
                If components IsNot Nothing Then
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSplashScreenViewerOptionalLogin))
        Me.lblStatus = New System.Windows.Forms.Label()
        Me.PictureBox = New System.Windows.Forms.PictureBox()
        Me.Version = New System.Windows.Forms.Label()
        Me.ApplicationTitle = New System.Windows.Forms.Label()
        Me.Copyright = New System.Windows.Forms.Label()
        Me.TextBoxOptionalLoginID = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.TextBoxOptionalLoginPassword = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.ButtonSignOn = New DevComponents.DotNetBar.ButtonX()
        Me.ButtonCancelQuit = New DevComponents.DotNetBar.ButtonX()
        CType(Me.PictureBox, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblStatus
        '
        Me.lblStatus.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.lblStatus.BackColor = System.Drawing.Color.Transparent
        Me.lblStatus.Location = New System.Drawing.Point(185, 178)
        Me.lblStatus.Name = "lblStatus"
        Me.lblStatus.Size = New System.Drawing.Size(120, 33)
        Me.lblStatus.TabIndex = 0
        Me.lblStatus.Text = "Initializing..."
        Me.lblStatus.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.lblStatus.Visible = False
        '
        'PictureBox
        '
        Me.PictureBox.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.PictureBox.BackColor = System.Drawing.SystemColors.Window
        Me.PictureBox.Image = CType(Global.Report_Runner.My.Resources.Resources.dyncfg, System.Drawing.Image)
        Me.PictureBox.Location = New System.Drawing.Point(5, 6)
        Me.PictureBox.Name = "PictureBox"
        Me.PictureBox.Size = New System.Drawing.Size(304, 165)
        Me.PictureBox.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox.TabIndex = 1
        Me.PictureBox.TabStop = False
        '
        'Version
        '
        Me.Version.AccessibleRole = System.Windows.Forms.AccessibleRole.None
        Me.Version.BackColor = System.Drawing.Color.Transparent
        Me.Version.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.Version.Location = New System.Drawing.Point(18, 209)
        Me.Version.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Version.Name = "Version"
        Me.Version.Size = New System.Drawing.Size(159, 22)
        Me.Version.TabIndex = 1
        Me.Version.Text = "Version 1.0.0.0"
        Me.Version.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ApplicationTitle
        '
        Me.ApplicationTitle.AccessibleRole = System.Windows.Forms.AccessibleRole.None
        Me.ApplicationTitle.BackColor = System.Drawing.Color.Transparent
        Me.ApplicationTitle.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.ApplicationTitle.Location = New System.Drawing.Point(186, 209)
        Me.ApplicationTitle.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.ApplicationTitle.Name = "ApplicationTitle"
        Me.ApplicationTitle.Size = New System.Drawing.Size(122, 22)
        Me.ApplicationTitle.TabIndex = 3
        Me.ApplicationTitle.Text = "Application Title"
        Me.ApplicationTitle.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Copyright
        '
        Me.Copyright.AccessibleRole = System.Windows.Forms.AccessibleRole.None
        Me.Copyright.BackColor = System.Drawing.Color.Transparent
        Me.Copyright.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.Copyright.Location = New System.Drawing.Point(18, 231)
        Me.Copyright.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Copyright.Name = "Copyright"
        Me.Copyright.Size = New System.Drawing.Size(289, 23)
        Me.Copyright.TabIndex = 4
        Me.Copyright.Text = "Copyright"
        Me.Copyright.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TextBoxOptionalLoginID
        '
        '
        '
        '
        Me.TextBoxOptionalLoginID.Border.Class = "TextBoxBorder"
        Me.TextBoxOptionalLoginID.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.TextBoxOptionalLoginID.FocusHighlightColor = System.Drawing.Color.Lime
        Me.TextBoxOptionalLoginID.FocusHighlightEnabled = True
        Me.TextBoxOptionalLoginID.Location = New System.Drawing.Point(186, 12)
        Me.TextBoxOptionalLoginID.Name = "TextBoxOptionalLoginID"
        Me.TextBoxOptionalLoginID.Size = New System.Drawing.Size(122, 20)
        Me.TextBoxOptionalLoginID.TabIndex = 5
        '
        'TextBoxOptionalLoginPassword
        '
        '
        '
        '
        Me.TextBoxOptionalLoginPassword.Border.Class = "TextBoxBorder"
        Me.TextBoxOptionalLoginPassword.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.TextBoxOptionalLoginPassword.FocusHighlightColor = System.Drawing.Color.Lime
        Me.TextBoxOptionalLoginPassword.FocusHighlightEnabled = True
        Me.TextBoxOptionalLoginPassword.Location = New System.Drawing.Point(186, 38)
        Me.TextBoxOptionalLoginPassword.Name = "TextBoxOptionalLoginPassword"
        Me.TextBoxOptionalLoginPassword.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.TextBoxOptionalLoginPassword.Size = New System.Drawing.Size(122, 20)
        Me.TextBoxOptionalLoginPassword.TabIndex = 6
        '
        'ButtonSignOn
        '
        Me.ButtonSignOn.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.ButtonSignOn.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.ButtonSignOn.Location = New System.Drawing.Point(186, 118)
        Me.ButtonSignOn.Name = "ButtonSignOn"
        Me.ButtonSignOn.Size = New System.Drawing.Size(122, 22)
        Me.ButtonSignOn.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.ButtonSignOn.TabIndex = 9
        Me.ButtonSignOn.Text = "Sign on"
        '
        'ButtonCancelQuit
        '
        Me.ButtonCancelQuit.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.ButtonCancelQuit.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.ButtonCancelQuit.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.ButtonCancelQuit.Location = New System.Drawing.Point(186, 146)
        Me.ButtonCancelQuit.Name = "ButtonCancelQuit"
        Me.ButtonCancelQuit.Size = New System.Drawing.Size(122, 22)
        Me.ButtonCancelQuit.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.ButtonCancelQuit.TabIndex = 10
        Me.ButtonCancelQuit.Text = "Exit Report Runner"
        '
        'frmSplashScreenViewerOptionalLogin
        '
        Me.AcceptButton = Me.ButtonSignOn
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.BackColor = System.Drawing.Color.Transparent
        Me.BackgroundImage = CType(resources.GetObject("$this.BackgroundImage"), System.Drawing.Image)
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.CancelButton = Me.ButtonCancelQuit
        Me.ClientSize = New System.Drawing.Size(314, 255)
        Me.Controls.Add(Me.ButtonCancelQuit)
        Me.Controls.Add(Me.ButtonSignOn)
        Me.Controls.Add(Me.TextBoxOptionalLoginPassword)
        Me.Controls.Add(Me.TextBoxOptionalLoginID)
        Me.Controls.Add(Me.Copyright)
        Me.Controls.Add(Me.ApplicationTitle)
        Me.Controls.Add(Me.Version)
        Me.Controls.Add(Me.PictureBox)
        Me.Controls.Add(Me.lblStatus)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, CType(((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic) _
                Or System.Drawing.FontStyle.Underline), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimizeBox = False
        Me.Name = "frmSplashScreenViewerOptionalLogin"
        Me.Opacity = 0.7R
        Me.ShowInTaskbar = False
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Tag = "Report Runner Unified"
        Me.Text = "Report Runner Unified"
        Me.TopMost = True
        Me.TransparencyKey = System.Drawing.Color.Fuchsia
        CType(Me.PictureBox, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblStatus As System.Windows.Forms.Label
    Friend WithEvents PictureBox As System.Windows.Forms.PictureBox
    Friend WithEvents Version As System.Windows.Forms.Label
    Friend WithEvents ApplicationTitle As System.Windows.Forms.Label
    Friend WithEvents Copyright As System.Windows.Forms.Label
    Friend WithEvents TextBoxOptionalLoginID As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents TextBoxOptionalLoginPassword As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents ButtonSignOn As DevComponents.DotNetBar.ButtonX
    Friend WithEvents ButtonCancelQuit As DevComponents.DotNetBar.ButtonX

End Class
