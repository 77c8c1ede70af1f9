<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmInstances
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmInstances))
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.ReflectionImage1 = New DevComponents.DotNetBar.Controls.ReflectionImage()
        Me.JnButtonCancel = New jnWindowsControlsLibrary.jnButtonControl()
        Me.JnButtonOK = New jnWindowsControlsLibrary.jnButtonControl()
        Me.FolderBrowseDialog1 = New System.Windows.Forms.FolderBrowserDialog()
        Me.JnButtonBrowseDirectory = New jnWindowsControlsLibrary.jnButtonControl()
        Me.TextBoxDirectory = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.JnLabelReport = New jnWindowsControlsLibrary.jnLabelControl()
        Me.JnLabelControl1 = New jnWindowsControlsLibrary.jnLabelControl()
        Me.RadioButtonOff = New System.Windows.Forms.RadioButton()
        Me.RadioButtonOn = New System.Windows.Forms.RadioButton()
        Me.JnLabelControl2 = New jnWindowsControlsLibrary.jnLabelControl()
        Me.TextBoxFormat = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.JnLabelControl3 = New jnWindowsControlsLibrary.jnLabelControl()
        Me.NumericUpDownCount = New System.Windows.Forms.NumericUpDown()
        Me.Panel1.SuspendLayout()
        CType(Me.NumericUpDownCount, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.FromArgb(CType(CType(239, Byte), Integer), CType(CType(239, Byte), Integer), CType(CType(242, Byte), Integer))
        Me.Panel1.Controls.Add(Me.ReflectionImage1)
        Me.Panel1.Controls.Add(Me.JnButtonCancel)
        Me.Panel1.Controls.Add(Me.JnButtonOK)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Margin = New System.Windows.Forms.Padding(4)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(474, 219)
        Me.Panel1.TabIndex = 256
        '
        'ReflectionImage1
        '
        Me.ReflectionImage1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        '
        '
        '
        Me.ReflectionImage1.BackgroundStyle.Class = ""
        Me.ReflectionImage1.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ReflectionImage1.BackgroundStyle.TextAlignment = DevComponents.DotNetBar.eStyleTextAlignment.Center
        Me.ReflectionImage1.Image = Global.Report_Runner.My.Resources.Resources.Logo
        Me.ReflectionImage1.Location = New System.Drawing.Point(13, 187)
        Me.ReflectionImage1.Name = "ReflectionImage1"
        Me.ReflectionImage1.Size = New System.Drawing.Size(13, 12)
        Me.ReflectionImage1.TabIndex = 115
        Me.ReflectionImage1.Visible = False
        '
        'JnButtonCancel
        '
        Me.JnButtonCancel.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.JnButtonCancel.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.JnButtonCancel.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.JnButtonCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.JnButtonCancel.Location = New System.Drawing.Point(383, 192)
        Me.JnButtonCancel.Name = "JnButtonCancel"
        Me.JnButtonCancel.Size = New System.Drawing.Size(75, 23)
        Me.JnButtonCancel.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2010
        Me.JnButtonCancel.TabIndex = 450
        Me.JnButtonCancel.Text = "Cancel"
        '
        'JnButtonOK
        '
        Me.JnButtonOK.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.JnButtonOK.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.JnButtonOK.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.JnButtonOK.Location = New System.Drawing.Point(282, 192)
        Me.JnButtonOK.Name = "JnButtonOK"
        Me.JnButtonOK.Size = New System.Drawing.Size(76, 23)
        Me.JnButtonOK.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2010
        Me.JnButtonOK.TabIndex = 451
        Me.JnButtonOK.Text = "OK"
        '
        'JnButtonBrowseDirectory
        '
        Me.JnButtonBrowseDirectory.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.JnButtonBrowseDirectory.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.JnButtonBrowseDirectory.Location = New System.Drawing.Point(424, 14)
        Me.JnButtonBrowseDirectory.Name = "JnButtonBrowseDirectory"
        Me.JnButtonBrowseDirectory.Size = New System.Drawing.Size(34, 23)
        Me.JnButtonBrowseDirectory.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2010
        Me.JnButtonBrowseDirectory.TabIndex = 453
        Me.JnButtonBrowseDirectory.Text = "..."
        '
        'TextBoxDirectory
        '
        '
        '
        '
        Me.TextBoxDirectory.Border.Class = "TextBoxBorder"
        Me.TextBoxDirectory.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.TextBoxDirectory.Location = New System.Drawing.Point(153, 14)
        Me.TextBoxDirectory.MinimumSize = New System.Drawing.Size(263, 22)
        Me.TextBoxDirectory.Name = "TextBoxDirectory"
        Me.TextBoxDirectory.Size = New System.Drawing.Size(263, 22)
        Me.TextBoxDirectory.TabIndex = 452
        '
        'JnLabelReport
        '
        Me.JnLabelReport.BackColor = System.Drawing.Color.Transparent
        '
        '
        '
        Me.JnLabelReport.BackgroundStyle.Class = ""
        Me.JnLabelReport.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.JnLabelReport.Location = New System.Drawing.Point(53, 15)
        Me.JnLabelReport.Name = "JnLabelReport"
        Me.JnLabelReport.Size = New System.Drawing.Size(124, 21)
        Me.JnLabelReport.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2010
        Me.JnLabelReport.TabIndex = 454
        Me.JnLabelReport.Text = "Work Directory"
        '
        'JnLabelControl1
        '
        Me.JnLabelControl1.BackColor = System.Drawing.Color.Transparent
        '
        '
        '
        Me.JnLabelControl1.BackgroundStyle.Class = ""
        Me.JnLabelControl1.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.JnLabelControl1.Location = New System.Drawing.Point(53, 55)
        Me.JnLabelControl1.Name = "JnLabelControl1"
        Me.JnLabelControl1.Size = New System.Drawing.Size(124, 21)
        Me.JnLabelControl1.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2010
        Me.JnLabelControl1.TabIndex = 458
        Me.JnLabelControl1.Text = "Table Page Break"
        '
        'RadioButtonOff
        '
        Me.RadioButtonOff.AutoSize = True
        Me.RadioButtonOff.Location = New System.Drawing.Point(286, 56)
        Me.RadioButtonOff.MinimumSize = New System.Drawing.Size(36, 21)
        Me.RadioButtonOff.Name = "RadioButtonOff"
        Me.RadioButtonOff.Size = New System.Drawing.Size(36, 21)
        Me.RadioButtonOff.TabIndex = 459
        Me.RadioButtonOff.Text = "On"
        Me.RadioButtonOff.UseVisualStyleBackColor = True
        '
        'RadioButtonOn
        '
        Me.RadioButtonOn.AutoSize = True
        Me.RadioButtonOn.Checked = True
        Me.RadioButtonOn.Location = New System.Drawing.Point(210, 56)
        Me.RadioButtonOn.MinimumSize = New System.Drawing.Size(43, 21)
        Me.RadioButtonOn.Name = "RadioButtonOn"
        Me.RadioButtonOn.Size = New System.Drawing.Size(43, 21)
        Me.RadioButtonOn.TabIndex = 460
        Me.RadioButtonOn.TabStop = True
        Me.RadioButtonOn.Text = "Off"
        Me.RadioButtonOn.UseVisualStyleBackColor = True
        '
        'JnLabelControl2
        '
        Me.JnLabelControl2.BackColor = System.Drawing.Color.Transparent
        '
        '
        '
        Me.JnLabelControl2.BackgroundStyle.Class = ""
        Me.JnLabelControl2.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.JnLabelControl2.Location = New System.Drawing.Point(53, 95)
        Me.JnLabelControl2.Name = "JnLabelControl2"
        Me.JnLabelControl2.Size = New System.Drawing.Size(124, 21)
        Me.JnLabelControl2.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2010
        Me.JnLabelControl2.TabIndex = 461
        Me.JnLabelControl2.Text = "Heading Page Break"
        '
        'TextBoxFormat
        '
        '
        '
        '
        Me.TextBoxFormat.Border.Class = "TextBoxBorder"
        Me.TextBoxFormat.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.TextBoxFormat.Location = New System.Drawing.Point(153, 134)
        Me.TextBoxFormat.MinimumSize = New System.Drawing.Size(263, 22)
        Me.TextBoxFormat.Name = "TextBoxFormat"
        Me.TextBoxFormat.Size = New System.Drawing.Size(263, 22)
        Me.TextBoxFormat.TabIndex = 461
        Me.TextBoxFormat.Text = ""
        '
        'JnLabelControl3
        '
        Me.JnLabelControl3.BackColor = System.Drawing.Color.Transparent
        '
        '
        '
        Me.JnLabelControl3.BackgroundStyle.Class = ""
        Me.JnLabelControl3.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.JnLabelControl3.Location = New System.Drawing.Point(53, 135)
        Me.JnLabelControl3.Name = "JnLabelControl3"
        Me.JnLabelControl3.Size = New System.Drawing.Size(124, 21)
        Me.JnLabelControl3.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2010
        Me.JnLabelControl3.TabIndex = 462
        Me.JnLabelControl3.Text = "Format"
        '
        'NumericUpDownCount
        '
        Me.NumericUpDownCount.Location = New System.Drawing.Point(153, 94)
        Me.NumericUpDownCount.Maximum = New Decimal(New Integer() {100, 0, 0, 0})
        Me.NumericUpDownCount.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.NumericUpDownCount.Name = "NumericUpDownCount"
        Me.NumericUpDownCount.Size = New System.Drawing.Size(52, 22)
        Me.NumericUpDownCount.TabIndex = 463
        Me.NumericUpDownCount.Value = New Decimal(New Integer() {10, 0, 0, 0})
        '
        'frmInstances
        '
        Me.AcceptButton = Me.JnButtonOK
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(239, Byte), Integer), CType(CType(239, Byte), Integer), CType(CType(242, Byte), Integer))
        Me.CancelButton = Me.JnButtonCancel
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ClientSize = New System.Drawing.Size(474, 219)
        Me.ControlBox = False
        Me.Controls.Add(Me.NumericUpDownCount)
        Me.Controls.Add(Me.JnLabelControl3)
        Me.Controls.Add(Me.JnLabelControl2)
        Me.Controls.Add(Me.TextBoxFormat)
        Me.Controls.Add(Me.RadioButtonOff)
        Me.Controls.Add(Me.RadioButtonOn)
        Me.Controls.Add(Me.JnLabelControl1)
        Me.Controls.Add(Me.JnButtonBrowseDirectory)
        Me.Controls.Add(Me.TextBoxDirectory)
        Me.Controls.Add(Me.JnLabelReport)
        Me.Controls.Add(Me.Panel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmInstances"
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Templates"
        Me.Panel1.ResumeLayout(False)
        CType(Me.NumericUpDownCount, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents ReflectionImage1 As DevComponents.DotNetBar.Controls.ReflectionImage
    Friend WithEvents JnButtonCancel As jnWindowsControlsLibrary.jnButtonControl
    Friend WithEvents JnButtonOK As jnWindowsControlsLibrary.jnButtonControl
    Friend WithEvents FolderBrowseDialog1 As FolderBrowserDialog
    Friend WithEvents JnButtonBrowseDirectory As jnWindowsControlsLibrary.jnButtonControl
    Friend WithEvents TextBoxDirectory As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents JnLabelReport As jnWindowsControlsLibrary.jnLabelControl
    Friend WithEvents JnLabelControl1 As jnWindowsControlsLibrary.jnLabelControl
    Friend WithEvents RadioButtonOff As RadioButton
    Friend WithEvents RadioButtonOn As RadioButton
    Friend WithEvents JnLabelControl2 As jnWindowsControlsLibrary.jnLabelControl
    Friend WithEvents TextBoxFormat As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents JnLabelControl3 As jnWindowsControlsLibrary.jnLabelControl
    Friend WithEvents NumericUpDownCount As NumericUpDown
End Class
