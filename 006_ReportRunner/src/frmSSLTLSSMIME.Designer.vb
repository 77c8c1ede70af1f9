<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSSLTLSSMIME
    Inherits DevComponents.DotNetBar.Office2007Form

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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSSLTLSSMIME))
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.ReflectionImage1 = New DevComponents.DotNetBar.Controls.ReflectionImage
        Me.JnButtonCancel = New jnWindowsControlsLibrary.jnButtonControl
        Me.JnButtonOK = New jnWindowsControlsLibrary.jnButtonControl
        Me.JnButtonBrowseCertificateFile = New jnWindowsControlsLibrary.jnButtonControl
        Me.TextBoxCertificateFile = New DevComponents.DotNetBar.Controls.TextBoxX
        Me.JnLabelReport = New jnWindowsControlsLibrary.jnLabelControl
        Me.JnLabelControl1 = New jnWindowsControlsLibrary.jnLabelControl
        Me.RadioButtonSSL = New System.Windows.Forms.RadioButton
        Me.RadioButtonNone = New System.Windows.Forms.RadioButton
        Me.JnLabelControl2 = New jnWindowsControlsLibrary.jnLabelControl
        Me.TextBoxCertificatePassword = New DevComponents.DotNetBar.Controls.TextBoxX
        Me.RadioButtonTLS = New System.Windows.Forms.RadioButton
        Me.RadioButtonSMIME = New System.Windows.Forms.RadioButton
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.FromArgb(CType(CType(227, Byte), Integer), CType(CType(239, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Panel1.Controls.Add(Me.ReflectionImage1)
        Me.Panel1.Controls.Add(Me.JnButtonCancel)
        Me.Panel1.Controls.Add(Me.JnButtonOK)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel1.Location = New System.Drawing.Point(0, 200)
        Me.Panel1.Padding = New System.Windows.Forms.Padding(5)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(532, 50)
        Me.Panel1.TabIndex = 28
        '
        'ReflectionImage1
        '
        Me.ReflectionImage1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        '
        '
        '
        Me.ReflectionImage1.BackgroundStyle.Class = ""
        Me.ReflectionImage1.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ReflectionImage1.BackgroundStyle.TextAlignment = DevComponents.DotNetBar.eStyleTextAlignment.Center
        Me.ReflectionImage1.Image = Global.Report_Runner.My.Resources.Resources.Secure6464x64
        Me.ReflectionImage1.Location = New System.Drawing.Point(488, 6)
        Me.ReflectionImage1.Name = "ReflectionImage1"
        Me.ReflectionImage1.Size = New System.Drawing.Size(38, 38)
        Me.ReflectionImage1.TabIndex = 10
        Me.ReflectionImage1.TabStop = False
        '
        'JnButtonCancel
        '
        Me.JnButtonCancel.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.JnButtonCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.JnButtonCancel.ColorTable = DevComponents.DotNetBar.eButtonColor.Office2007WithBackground
        Me.JnButtonCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.JnButtonCancel.Location = New System.Drawing.Point(245, 9)
        Me.JnButtonCancel.Name = "JnButtonCancel"
        Me.JnButtonCancel.Size = New System.Drawing.Size(230, 33)
        Me.JnButtonCancel.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.JnButtonCancel.TabIndex = 0
        Me.JnButtonCancel.Text = "Cancel"
        '
        'JnButtonOK
        '
        Me.JnButtonOK.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.JnButtonOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.JnButtonOK.ColorTable = DevComponents.DotNetBar.eButtonColor.Office2007WithBackground
        Me.JnButtonOK.Location = New System.Drawing.Point(9, 9)
        Me.JnButtonOK.Name = "JnButtonOK"
        Me.JnButtonOK.Size = New System.Drawing.Size(230, 33)
        Me.JnButtonOK.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.JnButtonOK.TabIndex = 0
        Me.JnButtonOK.Text = "OK"
        '
        'JnButtonBrowseCertificateFile
        '
        Me.JnButtonBrowseCertificateFile.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.JnButtonBrowseCertificateFile.ColorTable = DevComponents.DotNetBar.eButtonColor.Office2007WithBackground
        Me.JnButtonBrowseCertificateFile.Location = New System.Drawing.Point(470, 123)
        Me.JnButtonBrowseCertificateFile.Name = "JnButtonBrowseCertificateFile"
        Me.JnButtonBrowseCertificateFile.Size = New System.Drawing.Size(54, 23)
        Me.JnButtonBrowseCertificateFile.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.JnButtonBrowseCertificateFile.TabIndex = 348
        Me.JnButtonBrowseCertificateFile.Text = "..."
        '
        'TextBoxCertificateFile
        '
        '
        '
        '
        Me.TextBoxCertificateFile.Border.Class = "TextBoxBorder"
        Me.TextBoxCertificateFile.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.TextBoxCertificateFile.Location = New System.Drawing.Point(170, 124)
        Me.TextBoxCertificateFile.MinimumSize = New System.Drawing.Size(294, 22)
        Me.TextBoxCertificateFile.Name = "TextBoxCertificateFile"
        Me.TextBoxCertificateFile.Size = New System.Drawing.Size(294, 22)
        Me.TextBoxCertificateFile.TabIndex = 349
        '
        'JnLabelReport
        '
        Me.JnLabelReport.BackColor = System.Drawing.Color.Transparent
        '
        '
        '
        Me.JnLabelReport.BackgroundStyle.Class = ""
        Me.JnLabelReport.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.JnLabelReport.Location = New System.Drawing.Point(11, 124)
        Me.JnLabelReport.Name = "JnLabelReport"
        Me.JnLabelReport.Size = New System.Drawing.Size(150, 22)
        Me.JnLabelReport.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.JnLabelReport.TabIndex = 350
        Me.JnLabelReport.Text = "Certificate File:"
        '
        'JnLabelControl1
        '
        Me.JnLabelControl1.BackColor = System.Drawing.Color.Transparent
        '
        '
        '
        Me.JnLabelControl1.BackgroundStyle.Class = ""
        Me.JnLabelControl1.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.JnLabelControl1.Location = New System.Drawing.Point(11, 12)
        Me.JnLabelControl1.Name = "JnLabelControl1"
        Me.JnLabelControl1.Size = New System.Drawing.Size(150, 22)
        Me.JnLabelControl1.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.JnLabelControl1.TabIndex = 351
        Me.JnLabelControl1.Text = "Send Reports using:"
        '
        'RadioButtonSSL
        '
        Me.RadioButtonSSL.AutoSize = True
        Me.RadioButtonSSL.Location = New System.Drawing.Point(170, 40)
        Me.RadioButtonSSL.MinimumSize = New System.Drawing.Size(350, 17)
        Me.RadioButtonSSL.Name = "RadioButtonSSL"
        Me.RadioButtonSSL.Size = New System.Drawing.Size(350, 17)
        Me.RadioButtonSSL.TabIndex = 352
        Me.RadioButtonSSL.Text = "Secure Sockets Layer (SSL)"
        Me.RadioButtonSSL.UseVisualStyleBackColor = True
        '
        'RadioButtonNone
        '
        Me.RadioButtonNone.AutoSize = True
        Me.RadioButtonNone.Checked = True
        Me.RadioButtonNone.Location = New System.Drawing.Point(170, 14)
        Me.RadioButtonNone.MinimumSize = New System.Drawing.Size(350, 17)
        Me.RadioButtonNone.Name = "RadioButtonNone"
        Me.RadioButtonNone.Size = New System.Drawing.Size(350, 17)
        Me.RadioButtonNone.TabIndex = 353
        Me.RadioButtonNone.TabStop = True
        Me.RadioButtonNone.Text = "None"
        Me.RadioButtonNone.UseVisualStyleBackColor = True
        '
        'JnLabelControl2
        '
        Me.JnLabelControl2.BackColor = System.Drawing.Color.Transparent
        '
        '
        '
        Me.JnLabelControl2.BackgroundStyle.Class = ""
        Me.JnLabelControl2.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.JnLabelControl2.Location = New System.Drawing.Point(11, 156)
        Me.JnLabelControl2.Name = "JnLabelControl2"
        Me.JnLabelControl2.Size = New System.Drawing.Size(150, 22)
        Me.JnLabelControl2.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.JnLabelControl2.TabIndex = 354
        Me.JnLabelControl2.Text = "Password:"
        '
        'TextBoxCertificatePassword
        '
        '
        '
        '
        Me.TextBoxCertificatePassword.Border.Class = "TextBoxBorder"
        Me.TextBoxCertificatePassword.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.TextBoxCertificatePassword.Location = New System.Drawing.Point(170, 156)
        Me.TextBoxCertificatePassword.MinimumSize = New System.Drawing.Size(354, 22)
        Me.TextBoxCertificatePassword.Name = "TextBoxCertificatePassword"
        Me.TextBoxCertificatePassword.PasswordChar = Global.Microsoft.VisualBasic.ChrW(9679)
        Me.TextBoxCertificatePassword.Size = New System.Drawing.Size(354, 22)
        Me.TextBoxCertificatePassword.TabIndex = 355
        Me.TextBoxCertificatePassword.UseSystemPasswordChar = True
        '
        'RadioButtonTLS
        '
        Me.RadioButtonTLS.AutoSize = True
        Me.RadioButtonTLS.Location = New System.Drawing.Point(170, 66)
        Me.RadioButtonTLS.MinimumSize = New System.Drawing.Size(350, 17)
        Me.RadioButtonTLS.Name = "RadioButtonTLS"
        Me.RadioButtonTLS.Size = New System.Drawing.Size(350, 17)
        Me.RadioButtonTLS.TabIndex = 356
        Me.RadioButtonTLS.Text = "Transport Layer Security (TLS)"
        Me.RadioButtonTLS.UseVisualStyleBackColor = True
        '
        'RadioButtonSMIME
        '
        Me.RadioButtonSMIME.AutoSize = True
        Me.RadioButtonSMIME.Location = New System.Drawing.Point(170, 92)
        Me.RadioButtonSMIME.MinimumSize = New System.Drawing.Size(350, 17)
        Me.RadioButtonSMIME.Name = "RadioButtonSMIME"
        Me.RadioButtonSMIME.Size = New System.Drawing.Size(350, 17)
        Me.RadioButtonSMIME.TabIndex = 357
        Me.RadioButtonSMIME.Text = "Secure Multi-Purpose Internet Mail Extensions"
        Me.RadioButtonSMIME.UseVisualStyleBackColor = True
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.FileName = "OpenFileDialog1"
        '
        'frmSSLTLSSMIME
        '
        Me.AcceptButton = Me.JnButtonOK
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(194, Byte), Integer), CType(CType(217, Byte), Integer), CType(CType(247, Byte), Integer))
        Me.CancelButton = Me.JnButtonCancel
        Me.CaptionFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ClientSize = New System.Drawing.Size(532, 250)
        Me.ControlBox = False
        Me.Controls.Add(Me.RadioButtonSMIME)
        Me.Controls.Add(Me.RadioButtonTLS)
        Me.Controls.Add(Me.JnLabelControl2)
        Me.Controls.Add(Me.TextBoxCertificatePassword)
        Me.Controls.Add(Me.RadioButtonSSL)
        Me.Controls.Add(Me.RadioButtonNone)
        Me.Controls.Add(Me.JnLabelControl1)
        Me.Controls.Add(Me.JnButtonBrowseCertificateFile)
        Me.Controls.Add(Me.TextBoxCertificateFile)
        Me.Controls.Add(Me.JnLabelReport)
        Me.Controls.Add(Me.Panel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmSSLTLSSMIME"
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "SSL/TTS/ S/MIME Configuration"
        Me.Panel1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents ReflectionImage1 As DevComponents.DotNetBar.Controls.ReflectionImage
    Friend WithEvents JnButtonCancel As jnWindowsControlsLibrary.jnButtonControl
    Friend WithEvents JnButtonOK As jnWindowsControlsLibrary.jnButtonControl
    Friend WithEvents JnButtonBrowseCertificateFile As jnWindowsControlsLibrary.jnButtonControl
    Friend WithEvents TextBoxCertificateFile As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents JnLabelReport As jnWindowsControlsLibrary.jnLabelControl
    Friend WithEvents JnLabelControl1 As jnWindowsControlsLibrary.jnLabelControl
    Friend WithEvents RadioButtonSSL As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButtonNone As System.Windows.Forms.RadioButton
    Friend WithEvents JnLabelControl2 As jnWindowsControlsLibrary.jnLabelControl
    Friend WithEvents TextBoxCertificatePassword As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents RadioButtonTLS As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButtonSMIME As System.Windows.Forms.RadioButton
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
End Class
