<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmRegistrationAndLicensing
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmRegistrationAndLicensing))
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.TextBoxGUID = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.ReflectionImage1 = New DevComponents.DotNetBar.Controls.ReflectionImage()
        Me.JnButtonClose = New jnWindowsControlsLibrary.jnButtonControl()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.LabelXLicenseMessageWarning = New DevComponents.DotNetBar.LabelX()
        Me.LabelX1 = New DevComponents.DotNetBar.LabelX()
        Me.LabelX2 = New DevComponents.DotNetBar.LabelX()
        Me.LabelXShedulerVideo = New DevComponents.DotNetBar.LabelX()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.TextBoxSeedKeyMachineCode = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.JnLabelSeedKeyMachineCode = New jnWindowsControlsLibrary.jnLabelControl()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.LabelLicenseMessage = New DevComponents.DotNetBar.LabelX()
        Me.JnButtonResetLicense = New jnWindowsControlsLibrary.jnButtonControl()
        Me.JnButtonControlCheckLicStatus = New jnWindowsControlsLibrary.jnButtonControl()
        Me.jnButtonActivate = New DevComponents.DotNetBar.ButtonX()
        Me.JnButtonDeactivateLicense = New jnWindowsControlsLibrary.jnButtonControl()
        Me.TextBoxLicenseKey = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.JnLabelLicenseKeyEntry = New jnWindowsControlsLibrary.jnLabelControl()
        Me.LabelActivationMessage = New DevComponents.DotNetBar.LabelX()
        Me.Panel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel1.Controls.Add(Me.TextBoxGUID)
        Me.Panel1.Controls.Add(Me.ReflectionImage1)
        Me.Panel1.Controls.Add(Me.JnButtonClose)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Margin = New System.Windows.Forms.Padding(0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(682, 205)
        Me.Panel1.TabIndex = 0
        '
        'TextBoxGUID
        '
        '
        '
        '
        Me.TextBoxGUID.Border.Class = "TextBoxBorder"
        Me.TextBoxGUID.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.TextBoxGUID.Font = New System.Drawing.Font("Comic Sans MS", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBoxGUID.Location = New System.Drawing.Point(215, 43)
        Me.TextBoxGUID.MinimumSize = New System.Drawing.Size(449, 20)
        Me.TextBoxGUID.Multiline = True
        Me.TextBoxGUID.Name = "TextBoxGUID"
        Me.TextBoxGUID.ReadOnly = True
        Me.TextBoxGUID.Size = New System.Drawing.Size(449, 20)
        Me.TextBoxGUID.TabIndex = 183
        Me.TextBoxGUID.Visible = False
        '
        'ReflectionImage1
        '
        Me.ReflectionImage1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        '
        '
        '
        Me.ReflectionImage1.BackgroundStyle.Class = ""
        Me.ReflectionImage1.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ReflectionImage1.BackgroundStyle.TextAlignment = DevComponents.DotNetBar.eStyleTextAlignment.Center
        Me.ReflectionImage1.Image = CType(resources.GetObject("ReflectionImage1.Image"), System.Drawing.Image)
        Me.ReflectionImage1.Location = New System.Drawing.Point(0, 0)
        Me.ReflectionImage1.Name = "ReflectionImage1"
        Me.ReflectionImage1.Size = New System.Drawing.Size(150, 150)
        Me.ReflectionImage1.TabIndex = 3
        '
        'JnButtonClose
        '
        Me.JnButtonClose.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.JnButtonClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.JnButtonClose.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.JnButtonClose.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.JnButtonClose.Location = New System.Drawing.Point(187, 138)
        Me.JnButtonClose.Name = "JnButtonClose"
        Me.JnButtonClose.Size = New System.Drawing.Size(180, 41)
        Me.JnButtonClose.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.JnButtonClose.TabIndex = 172
        Me.JnButtonClose.Text = "Close"
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.Color.MistyRose
        Me.Panel2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel2.Controls.Add(Me.LabelXLicenseMessageWarning)
        Me.Panel2.Controls.Add(Me.LabelX1)
        Me.Panel2.Controls.Add(Me.LabelX2)
        Me.Panel2.Controls.Add(Me.LabelXShedulerVideo)
        Me.Panel2.Controls.Add(Me.GroupBox2)
        Me.Panel2.Controls.Add(Me.GroupBox1)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel2.Location = New System.Drawing.Point(0, 205)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(682, 390)
        Me.Panel2.TabIndex = 1
        '
        'LabelXLicenseMessageWarning
        '
        '
        '
        '
        Me.LabelXLicenseMessageWarning.BackgroundStyle.Class = ""
        Me.LabelXLicenseMessageWarning.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LabelXLicenseMessageWarning.Font = New System.Drawing.Font("Comic Sans MS", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelXLicenseMessageWarning.ForeColor = System.Drawing.Color.Maroon
        Me.LabelXLicenseMessageWarning.Location = New System.Drawing.Point(25, 167)
        Me.LabelXLicenseMessageWarning.Name = "LabelXLicenseMessageWarning"
        Me.LabelXLicenseMessageWarning.Size = New System.Drawing.Size(655, 20)
        Me.LabelXLicenseMessageWarning.TabIndex = 13
        Me.LabelXLicenseMessageWarning.Text = resources.GetString("LabelXLicenseMessageWarning.Text")
        Me.LabelXLicenseMessageWarning.TextAlignment = System.Drawing.StringAlignment.Center
        Me.LabelXLicenseMessageWarning.WordWrap = True
        '
        'LabelX1
        '
        '
        '
        '
        Me.LabelX1.BackgroundStyle.Class = ""
        Me.LabelX1.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LabelX1.Cursor = System.Windows.Forms.Cursors.Hand
        Me.LabelX1.Font = New System.Drawing.Font("Comic Sans MS", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelX1.ForeColor = System.Drawing.Color.Blue
        Me.LabelX1.Location = New System.Drawing.Point(611, 180)
        Me.LabelX1.Name = "LabelX1"
        Me.LabelX1.Size = New System.Drawing.Size(51, 23)
        Me.LabelX1.TabIndex = 22
        Me.LabelX1.Text = "Watch"
        '
        'LabelX2
        '
        '
        '
        '
        Me.LabelX2.BackgroundStyle.Class = ""
        Me.LabelX2.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LabelX2.Cursor = System.Windows.Forms.Cursors.Hand
        Me.LabelX2.Font = New System.Drawing.Font("Comic Sans MS", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelX2.ForeColor = System.Drawing.Color.Blue
        Me.LabelX2.Location = New System.Drawing.Point(527, 260)
        Me.LabelX2.Name = "LabelX2"
        Me.LabelX2.Size = New System.Drawing.Size(135, 23)
        Me.LabelX2.TabIndex = 17
        Me.LabelX2.Text = "Watch Videos"
        '
        'LabelXShedulerVideo
        '
        '
        '
        '
        Me.LabelXShedulerVideo.BackgroundStyle.Class = ""
        Me.LabelXShedulerVideo.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LabelXShedulerVideo.Cursor = System.Windows.Forms.Cursors.Hand
        Me.LabelXShedulerVideo.Font = New System.Drawing.Font("Comic Sans MS", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelXShedulerVideo.ForeColor = System.Drawing.Color.Blue
        Me.LabelXShedulerVideo.Location = New System.Drawing.Point(559, 180)
        Me.LabelXShedulerVideo.Name = "LabelXShedulerVideo"
        Me.LabelXShedulerVideo.Size = New System.Drawing.Size(46, 23)
        Me.LabelXShedulerVideo.TabIndex = 20
        Me.LabelXShedulerVideo.Text = "Watch"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.TextBoxSeedKeyMachineCode)
        Me.GroupBox2.Controls.Add(Me.JnLabelSeedKeyMachineCode)
        Me.GroupBox2.Location = New System.Drawing.Point(0, 144)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(682, 141)
        Me.GroupBox2.TabIndex = 3
        Me.GroupBox2.TabStop = False
        '
        'TextBoxSeedKeyMachineCode
        '
        '
        '
        '
        Me.TextBoxSeedKeyMachineCode.Border.Class = "TextBoxBorder"
        Me.TextBoxSeedKeyMachineCode.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.TextBoxSeedKeyMachineCode.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBoxSeedKeyMachineCode.Location = New System.Drawing.Point(69, 43)
        Me.TextBoxSeedKeyMachineCode.MinimumSize = New System.Drawing.Size(156, 20)
        Me.TextBoxSeedKeyMachineCode.Multiline = True
        Me.TextBoxSeedKeyMachineCode.Name = "TextBoxSeedKeyMachineCode"
        Me.TextBoxSeedKeyMachineCode.ReadOnly = True
        Me.TextBoxSeedKeyMachineCode.Size = New System.Drawing.Size(156, 20)
        Me.TextBoxSeedKeyMachineCode.TabIndex = 193
        '
        'JnLabelSeedKeyMachineCode
        '
        Me.JnLabelSeedKeyMachineCode.BackColor = System.Drawing.Color.Transparent
        '
        '
        '
        Me.JnLabelSeedKeyMachineCode.BackgroundStyle.Class = ""
        Me.JnLabelSeedKeyMachineCode.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.JnLabelSeedKeyMachineCode.Location = New System.Drawing.Point(-88, 43)
        Me.JnLabelSeedKeyMachineCode.Name = "JnLabelSeedKeyMachineCode"
        Me.JnLabelSeedKeyMachineCode.Size = New System.Drawing.Size(140, 20)
        Me.JnLabelSeedKeyMachineCode.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.JnLabelSeedKeyMachineCode.TabIndex = 192
        Me.JnLabelSeedKeyMachineCode.Text = "Machine Code"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.LabelLicenseMessage)
        Me.GroupBox1.Controls.Add(Me.JnButtonResetLicense)
        Me.GroupBox1.Controls.Add(Me.JnButtonControlCheckLicStatus)
        Me.GroupBox1.Controls.Add(Me.jnButtonActivate)
        Me.GroupBox1.Controls.Add(Me.JnButtonDeactivateLicense)
        Me.GroupBox1.Controls.Add(Me.TextBoxLicenseKey)
        Me.GroupBox1.Controls.Add(Me.JnLabelLicenseKeyEntry)
        Me.GroupBox1.Controls.Add(Me.LabelActivationMessage)
        Me.GroupBox1.Location = New System.Drawing.Point(0, 291)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(680, 308)
        Me.GroupBox1.TabIndex = 2
        Me.GroupBox1.TabStop = False
        '
        'LabelLicenseMessage
        '
        '
        '
        '
        Me.LabelLicenseMessage.BackgroundStyle.Class = ""
        Me.LabelLicenseMessage.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LabelLicenseMessage.ForeColor = System.Drawing.Color.Maroon
        Me.LabelLicenseMessage.Location = New System.Drawing.Point(215, 17)
        Me.LabelLicenseMessage.Name = "LabelLicenseMessage"
        Me.LabelLicenseMessage.Size = New System.Drawing.Size(449, 20)
        Me.LabelLicenseMessage.TabIndex = 190
        Me.LabelLicenseMessage.Text = "License Status"
        Me.LabelLicenseMessage.TextLineAlignment = System.Drawing.StringAlignment.Near
        Me.LabelLicenseMessage.WordWrap = True
        '
        'JnButtonResetLicense
        '
        Me.JnButtonResetLicense.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.JnButtonResetLicense.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.JnButtonResetLicense.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.JnButtonResetLicense.Location = New System.Drawing.Point(25, 264)
        Me.JnButtonResetLicense.Name = "JnButtonResetLicense"
        Me.JnButtonResetLicense.Size = New System.Drawing.Size(180, 41)
        Me.JnButtonResetLicense.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.JnButtonResetLicense.TabIndex = 188
        Me.JnButtonResetLicense.Text = "Reset License"
        Me.JnButtonResetLicense.Visible = False
        '
        'JnButtonControlCheckLicStatus
        '
        Me.JnButtonControlCheckLicStatus.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.JnButtonControlCheckLicStatus.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.JnButtonControlCheckLicStatus.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.JnButtonControlCheckLicStatus.Location = New System.Drawing.Point(484, 211)
        Me.JnButtonControlCheckLicStatus.Name = "JnButtonControlCheckLicStatus"
        Me.JnButtonControlCheckLicStatus.Size = New System.Drawing.Size(180, 41)
        Me.JnButtonControlCheckLicStatus.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.JnButtonControlCheckLicStatus.TabIndex = 171
        Me.JnButtonControlCheckLicStatus.Text = "Check Current License Status"
        Me.JnButtonControlCheckLicStatus.Visible = False
        '
        'jnButtonActivate
        '
        Me.jnButtonActivate.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.jnButtonActivate.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.jnButtonActivate.Location = New System.Drawing.Point(484, 266)
        Me.jnButtonActivate.Name = "jnButtonActivate"
        Me.jnButtonActivate.Size = New System.Drawing.Size(180, 39)
        Me.jnButtonActivate.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.jnButtonActivate.TabIndex = 191
        Me.jnButtonActivate.Text = "Activate"
        '
        'JnButtonDeactivateLicense
        '
        Me.JnButtonDeactivateLicense.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.JnButtonDeactivateLicense.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.JnButtonDeactivateLicense.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.JnButtonDeactivateLicense.Location = New System.Drawing.Point(25, 211)
        Me.JnButtonDeactivateLicense.Name = "JnButtonDeactivateLicense"
        Me.JnButtonDeactivateLicense.Size = New System.Drawing.Size(180, 41)
        Me.JnButtonDeactivateLicense.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.JnButtonDeactivateLicense.TabIndex = 194
        Me.JnButtonDeactivateLicense.Text = "Deactivate License"
        '
        'TextBoxLicenseKey
        '
        '
        '
        '
        Me.TextBoxLicenseKey.Border.Class = "TextBoxBorder"
        Me.TextBoxLicenseKey.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.TextBoxLicenseKey.Location = New System.Drawing.Point(215, 69)
        Me.TextBoxLicenseKey.MinimumSize = New System.Drawing.Size(156, 20)
        Me.TextBoxLicenseKey.Multiline = True
        Me.TextBoxLicenseKey.Name = "TextBoxLicenseKey"
        Me.TextBoxLicenseKey.Size = New System.Drawing.Size(156, 20)
        Me.TextBoxLicenseKey.TabIndex = 196
        '
        'JnLabelLicenseKeyEntry
        '
        Me.JnLabelLicenseKeyEntry.BackColor = System.Drawing.Color.Transparent
        '
        '
        '
        Me.JnLabelLicenseKeyEntry.BackgroundStyle.Class = ""
        Me.JnLabelLicenseKeyEntry.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.JnLabelLicenseKeyEntry.Location = New System.Drawing.Point(69, 69)
        Me.JnLabelLicenseKeyEntry.Name = "JnLabelLicenseKeyEntry"
        Me.JnLabelLicenseKeyEntry.Size = New System.Drawing.Size(140, 20)
        Me.JnLabelLicenseKeyEntry.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.JnLabelLicenseKeyEntry.TabIndex = 195
        Me.JnLabelLicenseKeyEntry.Text = "Enter License Key"
        '
        'LabelActivationMessage
        '
        '
        '
        '
        Me.LabelActivationMessage.BackgroundStyle.Class = ""
        Me.LabelActivationMessage.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LabelActivationMessage.Font = New System.Drawing.Font("Comic Sans MS", 18.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelActivationMessage.ForeColor = System.Drawing.Color.Maroon
        Me.LabelActivationMessage.Location = New System.Drawing.Point(-2, 98)
        Me.LabelActivationMessage.Name = "LabelActivationMessage"
        Me.LabelActivationMessage.Size = New System.Drawing.Size(678, 42)
        Me.LabelActivationMessage.TabIndex = 13
        Me.LabelActivationMessage.Text = "License Not Activated"
        Me.LabelActivationMessage.TextAlignment = System.Drawing.StringAlignment.Far
        Me.LabelActivationMessage.WordWrap = True
        '
        'frmRegistrationAndLicensing
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.JnButtonClose
        Me.CaptionFont = New System.Drawing.Font("Comic Sans MS", 8.25!)
        Me.ClientSize = New System.Drawing.Size(682, 595)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.Panel1)
        Me.DoubleBuffered = True
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.Name = "frmRegistrationAndLicensing"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "RRL - Registration And Licensing"
        Me.Panel1.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents ReflectionImage1 As DevComponents.DotNetBar.Controls.ReflectionImage
    Friend WithEvents JnButtonClose As jnWindowsControlsLibrary.jnButtonControl
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents TextBoxLicenseKey As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents JnLabelLicenseKeyEntry As jnWindowsControlsLibrary.jnLabelControl
    Friend WithEvents JnButtonDeactivateLicense As jnWindowsControlsLibrary.jnButtonControl
    Friend WithEvents TextBoxSeedKeyMachineCode As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents JnLabelSeedKeyMachineCode As jnWindowsControlsLibrary.jnLabelControl
    Friend WithEvents jnButtonActivate As DevComponents.DotNetBar.ButtonX
    Friend WithEvents LabelLicenseMessage As DevComponents.DotNetBar.LabelX
    Friend WithEvents JnButtonControlCheckLicStatus As jnWindowsControlsLibrary.jnButtonControl
    Friend WithEvents JnButtonResetLicense As jnWindowsControlsLibrary.jnButtonControl
    Friend WithEvents TextBoxGUID As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents LabelX1 As DevComponents.DotNetBar.LabelX
    Friend WithEvents LabelXShedulerVideo As DevComponents.DotNetBar.LabelX
    Friend WithEvents LabelX2 As DevComponents.DotNetBar.LabelX
    Friend WithEvents LabelXLicenseMessageWarning As DevComponents.DotNetBar.LabelX
    Friend WithEvents LabelActivationMessage As DevComponents.DotNetBar.LabelX
End Class
