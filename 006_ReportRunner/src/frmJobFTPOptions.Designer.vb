<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmJobFTPOptions
    Inherits DevComponents.DotNetBar.Office2007Form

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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmJobFTPOptions))
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.ReflectionImage1 = New DevComponents.DotNetBar.Controls.ReflectionImage
        Me.JnButtonCancel = New jnWindowsControlsLibrary.jnButtonControl
        Me.JnButtonOK = New jnWindowsControlsLibrary.jnButtonControl
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.RadioButtonSFTP = New System.Windows.Forms.RadioButton
        Me.RadioButtonSSL = New System.Windows.Forms.RadioButton
        Me.RadioButtonAuthTLS = New System.Windows.Forms.RadioButton
        Me.RadioButtonAuthSSL = New System.Windows.Forms.RadioButton
        Me.RadioButtonFTP = New System.Windows.Forms.RadioButton
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.RadioButtonPassive = New System.Windows.Forms.RadioButton
        Me.RadioButtonActive = New System.Windows.Forms.RadioButton
        Me.JnLabelControlServer = New jnWindowsControlsLibrary.jnLabelControl
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.TextBoxPort = New DevComponents.DotNetBar.Controls.TextBoxX
        Me.GroupBox4 = New System.Windows.Forms.GroupBox
        Me.TextBoxXAllowedCiphers = New DevComponents.DotNetBar.Controls.TextBoxX
        Me.TextBoxDataProtection = New DevComponents.DotNetBar.Controls.TextBoxX
        Me.JnLabelControl3 = New jnWindowsControlsLibrary.jnLabelControl
        Me.TextBoxXProtocol = New DevComponents.DotNetBar.Controls.TextBoxX
        Me.JnLabelControl2 = New jnWindowsControlsLibrary.jnLabelControl
        Me.JnLabelControl1 = New jnWindowsControlsLibrary.jnLabelControl
        Me.GroupBox5 = New System.Windows.Forms.GroupBox
        Me.JnButtonBrowseKeyFiles = New jnWindowsControlsLibrary.jnButtonControl
        Me.TextBoxX1KeyFile = New DevComponents.DotNetBar.Controls.TextBoxX
        Me.Panel1.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.FromArgb(CType(CType(227, Byte), Integer), CType(CType(239, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Panel1.Controls.Add(Me.ReflectionImage1)
        Me.Panel1.Controls.Add(Me.JnButtonCancel)
        Me.Panel1.Controls.Add(Me.JnButtonOK)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel1.Location = New System.Drawing.Point(0, 232)
        Me.Panel1.Margin = New System.Windows.Forms.Padding(0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(266, 48)
        Me.Panel1.TabIndex = 6
        '
        'ReflectionImage1
        '
        Me.ReflectionImage1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.ReflectionImage1.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ReflectionImage1.BackgroundStyle.TextAlignment = DevComponents.DotNetBar.eStyleTextAlignment.Center
        Me.ReflectionImage1.Image = CType(resources.GetObject("ReflectionImage1.Image"), System.Drawing.Image)
        Me.ReflectionImage1.Location = New System.Drawing.Point(8, 8)
        Me.ReflectionImage1.Name = "ReflectionImage1"
        Me.ReflectionImage1.Size = New System.Drawing.Size(48, 32)
        Me.ReflectionImage1.TabIndex = 42
        Me.ReflectionImage1.Visible = False
        '
        'JnButtonCancel
        '
        Me.JnButtonCancel.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.JnButtonCancel.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.JnButtonCancel.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.JnButtonCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.JnButtonCancel.Location = New System.Drawing.Point(173, 16)
        Me.JnButtonCancel.Name = "JnButtonCancel"
        Me.JnButtonCancel.Size = New System.Drawing.Size(75, 24)
        Me.JnButtonCancel.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.JnButtonCancel.TabIndex = 41
        Me.JnButtonCancel.Text = "Cancel"
        '
        'JnButtonOK
        '
        Me.JnButtonOK.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.JnButtonOK.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.JnButtonOK.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.JnButtonOK.Location = New System.Drawing.Point(92, 16)
        Me.JnButtonOK.Name = "JnButtonOK"
        Me.JnButtonOK.Size = New System.Drawing.Size(75, 24)
        Me.JnButtonOK.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.JnButtonOK.TabIndex = 40
        Me.JnButtonOK.Text = "OK"
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.FileName = "OpenFileDialog1"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.RadioButtonSFTP)
        Me.GroupBox1.Controls.Add(Me.RadioButtonSSL)
        Me.GroupBox1.Controls.Add(Me.RadioButtonAuthTLS)
        Me.GroupBox1.Controls.Add(Me.RadioButtonAuthSSL)
        Me.GroupBox1.Controls.Add(Me.RadioButtonFTP)
        Me.GroupBox1.Location = New System.Drawing.Point(9, 7)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(248, 113)
        Me.GroupBox1.TabIndex = 8
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Protocol:"
        '
        'RadioButtonSFTP
        '
        Me.RadioButtonSFTP.AutoSize = True
        Me.RadioButtonSFTP.Location = New System.Drawing.Point(8, 19)
        Me.RadioButtonSFTP.MinimumSize = New System.Drawing.Size(231, 24)
        Me.RadioButtonSFTP.Name = "RadioButtonSFTP"
        Me.RadioButtonSFTP.Size = New System.Drawing.Size(231, 24)
        Me.RadioButtonSFTP.TabIndex = 22
        Me.RadioButtonSFTP.Text = "SFTP - Uses the SSH Filetransfer Protocol"
        Me.RadioButtonSFTP.UseVisualStyleBackColor = True
        '
        'RadioButtonSSL
        '
        Me.RadioButtonSSL.AutoSize = True
        Me.RadioButtonSSL.Location = New System.Drawing.Point(8, 67)
        Me.RadioButtonSSL.MinimumSize = New System.Drawing.Size(180, 24)
        Me.RadioButtonSSL.Name = "RadioButtonSSL"
        Me.RadioButtonSSL.Size = New System.Drawing.Size(180, 24)
        Me.RadioButtonSSL.TabIndex = 27
        Me.RadioButtonSSL.Text = "FTPS - FTP over SSL"
        Me.RadioButtonSSL.UseVisualStyleBackColor = True
        '
        'RadioButtonAuthTLS
        '
        Me.RadioButtonAuthTLS.AutoSize = True
        Me.RadioButtonAuthTLS.Location = New System.Drawing.Point(88, 43)
        Me.RadioButtonAuthTLS.MinimumSize = New System.Drawing.Size(119, 24)
        Me.RadioButtonAuthTLS.Name = "RadioButtonAuthTLS"
        Me.RadioButtonAuthTLS.Size = New System.Drawing.Size(119, 24)
        Me.RadioButtonAuthTLS.TabIndex = 26
        Me.RadioButtonAuthTLS.Text = "AUTH TLS"
        Me.RadioButtonAuthTLS.UseVisualStyleBackColor = True
        '
        'RadioButtonAuthSSL
        '
        Me.RadioButtonAuthSSL.AutoSize = True
        Me.RadioButtonAuthSSL.Location = New System.Drawing.Point(88, 91)
        Me.RadioButtonAuthSSL.MinimumSize = New System.Drawing.Size(119, 24)
        Me.RadioButtonAuthSSL.Name = "RadioButtonAuthSSL"
        Me.RadioButtonAuthSSL.Size = New System.Drawing.Size(119, 24)
        Me.RadioButtonAuthSSL.TabIndex = 25
        Me.RadioButtonAuthSSL.Text = "AUTH SSL"
        Me.RadioButtonAuthSSL.UseVisualStyleBackColor = True
        '
        'RadioButtonFTP
        '
        Me.RadioButtonFTP.AutoSize = True
        Me.RadioButtonFTP.Checked = True
        Me.RadioButtonFTP.Location = New System.Drawing.Point(8, 43)
        Me.RadioButtonFTP.MinimumSize = New System.Drawing.Size(104, 24)
        Me.RadioButtonFTP.Name = "RadioButtonFTP"
        Me.RadioButtonFTP.Size = New System.Drawing.Size(104, 24)
        Me.RadioButtonFTP.TabIndex = 23
        Me.RadioButtonFTP.TabStop = True
        Me.RadioButtonFTP.Text = "FTP"
        Me.RadioButtonFTP.UseVisualStyleBackColor = True
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.RadioButtonPassive)
        Me.GroupBox2.Controls.Add(Me.RadioButtonActive)
        Me.GroupBox2.Location = New System.Drawing.Point(285, 7)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(248, 88)
        Me.GroupBox2.TabIndex = 9
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Options:"
        '
        'RadioButtonPassive
        '
        Me.RadioButtonPassive.AutoSize = True
        Me.RadioButtonPassive.Location = New System.Drawing.Point(88, 45)
        Me.RadioButtonPassive.MinimumSize = New System.Drawing.Size(103, 24)
        Me.RadioButtonPassive.Name = "RadioButtonPassive"
        Me.RadioButtonPassive.Size = New System.Drawing.Size(103, 24)
        Me.RadioButtonPassive.TabIndex = 24
        Me.RadioButtonPassive.Text = "Passive Mode"
        Me.RadioButtonPassive.UseVisualStyleBackColor = True
        '
        'RadioButtonActive
        '
        Me.RadioButtonActive.AutoSize = True
        Me.RadioButtonActive.Checked = True
        Me.RadioButtonActive.Location = New System.Drawing.Point(8, 45)
        Me.RadioButtonActive.MinimumSize = New System.Drawing.Size(97, 24)
        Me.RadioButtonActive.Name = "RadioButtonActive"
        Me.RadioButtonActive.Size = New System.Drawing.Size(97, 24)
        Me.RadioButtonActive.TabIndex = 22
        Me.RadioButtonActive.TabStop = True
        Me.RadioButtonActive.Text = "Active Mode"
        Me.RadioButtonActive.UseVisualStyleBackColor = True
        '
        'JnLabelControlServer
        '
        Me.JnLabelControlServer.BackColor = System.Drawing.Color.Transparent
        Me.JnLabelControlServer.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.JnLabelControlServer.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.JnLabelControlServer.Location = New System.Drawing.Point(8, 16)
        Me.JnLabelControlServer.Name = "JnLabelControlServer"
        Me.JnLabelControlServer.Size = New System.Drawing.Size(184, 20)
        Me.JnLabelControlServer.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.JnLabelControlServer.TabIndex = 41
        Me.JnLabelControlServer.Text = "Server"
        Me.JnLabelControlServer.TextAlignment = System.Drawing.StringAlignment.Center
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.TextBoxPort)
        Me.GroupBox3.Location = New System.Drawing.Point(9, 117)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(112, 52)
        Me.GroupBox3.TabIndex = 10
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Port:"
        '
        'TextBoxPort
        '
        Me.TextBoxPort.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.TextBoxPort.Location = New System.Drawing.Point(8, 16)
        Me.TextBoxPort.MinimumSize = New System.Drawing.Size(96, 22)
        Me.TextBoxPort.Name = "TextBoxPort"
        Me.TextBoxPort.Size = New System.Drawing.Size(96, 22)
        Me.TextBoxPort.TabIndex = 0
        Me.TextBoxPort.Text = "21"
        Me.TextBoxPort.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.TextBoxXAllowedCiphers)
        Me.GroupBox4.Controls.Add(Me.TextBoxDataProtection)
        Me.GroupBox4.Controls.Add(Me.JnLabelControl3)
        Me.GroupBox4.Controls.Add(Me.TextBoxXProtocol)
        Me.GroupBox4.Controls.Add(Me.JnLabelControl2)
        Me.GroupBox4.Controls.Add(Me.JnLabelControl1)
        Me.GroupBox4.ForeColor = System.Drawing.Color.FromArgb(CType(CType(21, Byte), Integer), CType(CType(66, Byte), Integer), CType(CType(139, Byte), Integer))
        Me.GroupBox4.Location = New System.Drawing.Point(131, 117)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(402, 108)
        Me.GroupBox4.TabIndex = 11
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "SSL (Optional):"
        '
        'TextBoxXAllowedCiphers
        '
        Me.TextBoxXAllowedCiphers.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.TextBoxXAllowedCiphers.Location = New System.Drawing.Point(134, 46)
        Me.TextBoxXAllowedCiphers.MinimumSize = New System.Drawing.Size(261, 22)
        Me.TextBoxXAllowedCiphers.Name = "TextBoxXAllowedCiphers"
        Me.TextBoxXAllowedCiphers.Size = New System.Drawing.Size(261, 22)
        Me.TextBoxXAllowedCiphers.TabIndex = 46
        '
        'TextBoxDataProtection
        '
        Me.TextBoxDataProtection.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.TextBoxDataProtection.Location = New System.Drawing.Point(133, 77)
        Me.TextBoxDataProtection.MinimumSize = New System.Drawing.Size(261, 22)
        Me.TextBoxDataProtection.Name = "TextBoxDataProtection"
        Me.TextBoxDataProtection.Size = New System.Drawing.Size(261, 22)
        Me.TextBoxDataProtection.TabIndex = 47
        '
        'JnLabelControl3
        '
        Me.JnLabelControl3.BackColor = System.Drawing.Color.Transparent
        Me.JnLabelControl3.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.JnLabelControl3.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.JnLabelControl3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(21, Byte), Integer), CType(CType(66, Byte), Integer), CType(CType(139, Byte), Integer))
        Me.JnLabelControl3.Location = New System.Drawing.Point(8, 75)
        Me.JnLabelControl3.Name = "JnLabelControl3"
        Me.JnLabelControl3.Size = New System.Drawing.Size(120, 25)
        Me.JnLabelControl3.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.JnLabelControl3.TabIndex = 55
        Me.JnLabelControl3.Text = "Data Protection Level:"
        '
        'TextBoxXProtocol
        '
        Me.TextBoxXProtocol.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.TextBoxXProtocol.Location = New System.Drawing.Point(134, 16)
        Me.TextBoxXProtocol.MinimumSize = New System.Drawing.Size(261, 22)
        Me.TextBoxXProtocol.Name = "TextBoxXProtocol"
        Me.TextBoxXProtocol.Size = New System.Drawing.Size(261, 22)
        Me.TextBoxXProtocol.TabIndex = 45
        '
        'JnLabelControl2
        '
        Me.JnLabelControl2.BackColor = System.Drawing.Color.Transparent
        Me.JnLabelControl2.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.JnLabelControl2.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.JnLabelControl2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(21, Byte), Integer), CType(CType(66, Byte), Integer), CType(CType(139, Byte), Integer))
        Me.JnLabelControl2.Location = New System.Drawing.Point(8, 44)
        Me.JnLabelControl2.Name = "JnLabelControl2"
        Me.JnLabelControl2.Size = New System.Drawing.Size(120, 25)
        Me.JnLabelControl2.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.JnLabelControl2.TabIndex = 54
        Me.JnLabelControl2.Text = "Allowed Ciphers:"
        '
        'JnLabelControl1
        '
        Me.JnLabelControl1.BackColor = System.Drawing.Color.Transparent
        Me.JnLabelControl1.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.JnLabelControl1.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.JnLabelControl1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(21, Byte), Integer), CType(CType(66, Byte), Integer), CType(CType(139, Byte), Integer))
        Me.JnLabelControl1.Location = New System.Drawing.Point(8, 14)
        Me.JnLabelControl1.Name = "JnLabelControl1"
        Me.JnLabelControl1.Size = New System.Drawing.Size(120, 25)
        Me.JnLabelControl1.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.JnLabelControl1.TabIndex = 53
        Me.JnLabelControl1.Text = "Protocol:"
        '
        'GroupBox5
        '
        Me.GroupBox5.Controls.Add(Me.TextBoxX1KeyFile)
        Me.GroupBox5.Controls.Add(Me.JnButtonBrowseKeyFiles)
        Me.GroupBox5.Location = New System.Drawing.Point(9, 230)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(524, 54)
        Me.GroupBox5.TabIndex = 12
        Me.GroupBox5.TabStop = False
        Me.GroupBox5.Text = "Key File (Optional):"
        '
        'JnButtonBrowseKeyFiles
        '
        Me.JnButtonBrowseKeyFiles.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.JnButtonBrowseKeyFiles.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.JnButtonBrowseKeyFiles.Location = New System.Drawing.Point(443, 16)
        Me.JnButtonBrowseKeyFiles.Name = "JnButtonBrowseKeyFiles"
        Me.JnButtonBrowseKeyFiles.Size = New System.Drawing.Size(75, 24)
        Me.JnButtonBrowseKeyFiles.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.JnButtonBrowseKeyFiles.TabIndex = 48
        Me.JnButtonBrowseKeyFiles.Text = "Browse"
        '
        'TextBoxX1KeyFile
        '
        Me.TextBoxX1KeyFile.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.TextBoxX1KeyFile.Location = New System.Drawing.Point(8, 16)
        Me.TextBoxX1KeyFile.MinimumSize = New System.Drawing.Size(429, 22)
        Me.TextBoxX1KeyFile.Name = "TextBoxX1KeyFile"
        Me.TextBoxX1KeyFile.Size = New System.Drawing.Size(429, 22)
        Me.TextBoxX1KeyFile.TabIndex = 49
        '
        'frmJobFTPOptions
        '
        Me.AcceptButton = Me.JnButtonOK
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(194, Byte), Integer), CType(CType(217, Byte), Integer), CType(CType(247, Byte), Integer))
        Me.CancelButton = Me.JnButtonCancel
        Me.CaptionFont = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ClientSize = New System.Drawing.Size(542, 336)
        Me.ControlBox = False
        Me.Controls.Add(Me.GroupBox5)
        Me.Controls.Add(Me.GroupBox4)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.JnLabelControlServer)
        Me.Controls.Add(Me.Panel1)
        Me.EnableGlass = False
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmJobFTPOptions"
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "FTP Options"
        Me.Panel1.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox5.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents ReflectionImage1 As DevComponents.DotNetBar.Controls.ReflectionImage
    Friend WithEvents JnButtonCancel As jnWindowsControlsLibrary.jnButtonControl
    Friend WithEvents JnButtonOK As jnWindowsControlsLibrary.jnButtonControl
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents RadioButtonSFTP As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButtonSSL As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButtonAuthTLS As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButtonAuthSSL As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButtonFTP As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents RadioButtonPassive As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButtonActive As System.Windows.Forms.RadioButton
    Friend WithEvents JnLabelControlServer As jnWindowsControlsLibrary.jnLabelControl
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents TextBoxPort As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents TextBoxDataProtection As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents JnLabelControl3 As jnWindowsControlsLibrary.jnLabelControl
    Friend WithEvents TextBoxXProtocol As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents JnLabelControl2 As jnWindowsControlsLibrary.jnLabelControl
    Friend WithEvents TextBoxXAllowedCiphers As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents JnLabelControl1 As jnWindowsControlsLibrary.jnLabelControl
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    Friend WithEvents TextBoxX1KeyFile As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents JnButtonBrowseKeyFiles As jnWindowsControlsLibrary.jnButtonControl
End Class
