<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmBurst
    Inherits DevComponents.DotNetBar.Office2007Form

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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmBurst))
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.JnLabelOnePassOrMultiPass = New jnWindowsControlsLibrary.jnLabelControl()
        Me.ReflectionImage1 = New DevComponents.DotNetBar.Controls.ReflectionImage()
        Me.JnButtonCancel = New jnWindowsControlsLibrary.jnButtonControl()
        Me.JnButtonOK = New jnWindowsControlsLibrary.jnButtonControl()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.DataGridViewBurst = New System.Windows.Forms.DataGridView()
        Me.JnButtonSendAll = New jnWindowsControlsLibrary.jnButtonControl()
        Me.JnButtonRemoveAll = New jnWindowsControlsLibrary.jnButtonControl()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.TextBoxBurstFileName = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.JnLabelBurstParmFile = New jnWindowsControlsLibrary.jnLabelControl()
        Me.TextBoxModeAllSelectedOrNone = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.JnLabelMode = New jnWindowsControlsLibrary.jnLabelControl()
        Me.TextBoxEmailField = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.TextBoxGroupField = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.JnLabelEmailField = New jnWindowsControlsLibrary.jnLabelControl()
        Me.JnLabelGroupField = New jnWindowsControlsLibrary.jnLabelControl()
        Me.JnLabelControlGH = New System.Windows.Forms.Label()
        Me.Panel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        CType(Me.DataGridViewBurst, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.FromArgb(CType(CType(194, Byte), Integer), CType(CType(217, Byte), Integer), CType(CType(247, Byte), Integer))
        Me.Panel1.Controls.Add(Me.JnLabelOnePassOrMultiPass)
        Me.Panel1.Controls.Add(Me.ReflectionImage1)
        Me.Panel1.Controls.Add(Me.JnButtonCancel)
        Me.Panel1.Controls.Add(Me.JnButtonOK)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel1.Location = New System.Drawing.Point(0, 556)
        Me.Panel1.Margin = New System.Windows.Forms.Padding(4)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(1213, 52)
        Me.Panel1.TabIndex = 3
        '
        'JnLabelOnePassOrMultiPass
        '
        Me.JnLabelOnePassOrMultiPass.BackColor = System.Drawing.Color.Transparent
        Me.JnLabelOnePassOrMultiPass.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.JnLabelOnePassOrMultiPass.ForeColor = System.Drawing.Color.FromArgb(CType(CType(21, Byte), Integer), CType(CType(66, Byte), Integer), CType(CType(139, Byte), Integer))
        Me.JnLabelOnePassOrMultiPass.Location = New System.Drawing.Point(62, 16)
        Me.JnLabelOnePassOrMultiPass.Name = "JnLabelOnePassOrMultiPass"
        Me.JnLabelOnePassOrMultiPass.Size = New System.Drawing.Size(700, 20)
        Me.JnLabelOnePassOrMultiPass.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.JnLabelOnePassOrMultiPass.TabIndex = 46
        Me.JnLabelOnePassOrMultiPass.Text = "Settings In a Burst Fixed One Or Multi Pass: 63500"
        Me.JnLabelOnePassOrMultiPass.TextAlignment = System.Drawing.StringAlignment.Near
        '
        'ReflectionImage1
        '
        Me.ReflectionImage1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.ReflectionImage1.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ReflectionImage1.BackgroundStyle.TextAlignment = DevComponents.DotNetBar.eStyleTextAlignment.Center
        Me.ReflectionImage1.CausesValidation = False
        Me.ReflectionImage1.Image = Global.Report_Runner.My.Resources.Resources.Burst
        Me.ReflectionImage1.Location = New System.Drawing.Point(8, 2)
        Me.ReflectionImage1.Name = "ReflectionImage1"
        Me.ReflectionImage1.Size = New System.Drawing.Size(48, 48)
        Me.ReflectionImage1.TabIndex = 5
        '
        'JnButtonCancel
        '
        Me.JnButtonCancel.AccessibleRole = System.Windows.Forms.AccessibleRole.Text
        Me.JnButtonCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.JnButtonCancel.ButtonColor = DevComponents.DotNetBar.eButtonColor.Office2007WithBackground
        Me.JnButtonCancel.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.JnButtonCancel.Location = New System.Drawing.Point(1103, 14)
        Me.JnButtonCancel.Name = "JnButtonCancel"
        Me.JnButtonCancel.Size = New System.Drawing.Size(98, 24)
        Me.JnButtonCancel.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.JnButtonCancel.TabIndex = 29
        Me.JnButtonCancel.Text = "Cancel 63541"
        '
        'JnButtonOK
        '
        Me.JnButtonOK.AccessibleRole = System.Windows.Forms.AccessibleRole.Text
        Me.JnButtonOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.JnButtonOK.ButtonColor = DevComponents.DotNetBar.eButtonColor.Office2007WithBackground
        Me.JnButtonOK.Location = New System.Drawing.Point(1005, 14)
        Me.JnButtonOK.Name = "JnButtonOK"
        Me.JnButtonOK.Size = New System.Drawing.Size(89, 24)
        Me.JnButtonOK.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.JnButtonOK.TabIndex = 28
        Me.JnButtonOK.Text = "OK 63533"
        '
        'Panel2
        '
        Me.Panel2.AutoScroll = True
        Me.Panel2.BackColor = System.Drawing.Color.FromArgb(CType(CType(227, Byte), Integer), CType(CType(239, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Panel2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel2.Controls.Add(Me.GroupBox2)
        Me.Panel2.Controls.Add(Me.GroupBox1)
        Me.Panel2.Controls.Add(Me.JnLabelControlGH)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel2.Location = New System.Drawing.Point(0, 0)
        Me.Panel2.Margin = New System.Windows.Forms.Padding(4)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(1213, 556)
        Me.Panel2.TabIndex = 10
        '
        'GroupBox2
        '
        Me.GroupBox2.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox2.Controls.Add(Me.DataGridViewBurst)
        Me.GroupBox2.Controls.Add(Me.JnButtonSendAll)
        Me.GroupBox2.Controls.Add(Me.JnButtonRemoveAll)
        Me.GroupBox2.Location = New System.Drawing.Point(12, 160)
        Me.GroupBox2.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(1187, 380)
        Me.GroupBox2.TabIndex = 13
        Me.GroupBox2.TabStop = False
        '
        'DataGridViewBurst
        '
        Me.DataGridViewBurst.AllowUserToAddRows = False
        Me.DataGridViewBurst.AllowUserToDeleteRows = False
        Me.DataGridViewBurst.AllowUserToResizeColumns = False
        Me.DataGridViewBurst.AllowUserToResizeRows = False
        Me.DataGridViewBurst.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridViewBurst.Location = New System.Drawing.Point(8, 18)
        Me.DataGridViewBurst.MultiSelect = False
        Me.DataGridViewBurst.Name = "DataGridViewBurst"
        Me.DataGridViewBurst.ReadOnly = True
        Me.DataGridViewBurst.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.DataGridViewBurst.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.CellSelect
        Me.DataGridViewBurst.Size = New System.Drawing.Size(980, 354)
        Me.DataGridViewBurst.TabIndex = 45
        Me.DataGridViewBurst.TabStop = False
        '
        'JnButtonSendAll
        '
        Me.JnButtonSendAll.AccessibleRole = System.Windows.Forms.AccessibleRole.Text
        Me.JnButtonSendAll.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.JnButtonSendAll.ButtonColor = DevComponents.DotNetBar.eButtonColor.Office2007WithBackground
        Me.JnButtonSendAll.Location = New System.Drawing.Point(996, 18)
        Me.JnButtonSendAll.Name = "JnButtonSendAll"
        Me.JnButtonSendAll.Size = New System.Drawing.Size(179, 48)
        Me.JnButtonSendAll.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.JnButtonSendAll.TabIndex = 44
        Me.JnButtonSendAll.Text = "< Select All Groups 108390"
        '
        'JnButtonRemoveAll
        '
        Me.JnButtonRemoveAll.AccessibleRole = System.Windows.Forms.AccessibleRole.Text
        Me.JnButtonRemoveAll.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.JnButtonRemoveAll.ButtonColor = DevComponents.DotNetBar.eButtonColor.Office2007WithBackground
        Me.JnButtonRemoveAll.Location = New System.Drawing.Point(996, 74)
        Me.JnButtonRemoveAll.Name = "JnButtonRemoveAll"
        Me.JnButtonRemoveAll.Size = New System.Drawing.Size(182, 48)
        Me.JnButtonRemoveAll.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.JnButtonRemoveAll.TabIndex = 42
        Me.JnButtonRemoveAll.Text = "> Unselect All Groups 108394"
        '
        'GroupBox1
        '
        Me.GroupBox1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox1.Controls.Add(Me.TextBoxBurstFileName)
        Me.GroupBox1.Controls.Add(Me.JnLabelBurstParmFile)
        Me.GroupBox1.Controls.Add(Me.TextBoxModeAllSelectedOrNone)
        Me.GroupBox1.Controls.Add(Me.JnLabelMode)
        Me.GroupBox1.Controls.Add(Me.TextBoxEmailField)
        Me.GroupBox1.Controls.Add(Me.TextBoxGroupField)
        Me.GroupBox1.Controls.Add(Me.JnLabelEmailField)
        Me.GroupBox1.Controls.Add(Me.JnLabelGroupField)
        Me.GroupBox1.Location = New System.Drawing.Point(12, 8)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(1187, 120)
        Me.GroupBox1.TabIndex = 12
        Me.GroupBox1.TabStop = False
        '
        'TextBoxBurstFileName
        '
        Me.TextBoxBurstFileName.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.TextBoxBurstFileName.Location = New System.Drawing.Point(343, 16)
        Me.TextBoxBurstFileName.MinimumSize = New System.Drawing.Size(200, 20)
        Me.TextBoxBurstFileName.Name = "TextBoxBurstFileName"
        Me.TextBoxBurstFileName.ReadOnly = True
        Me.TextBoxBurstFileName.Size = New System.Drawing.Size(830, 20)
        Me.TextBoxBurstFileName.TabIndex = 24
        '
        'JnLabelBurstParmFile
        '
        Me.JnLabelBurstParmFile.BackColor = System.Drawing.Color.Transparent
        Me.JnLabelBurstParmFile.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.JnLabelBurstParmFile.Location = New System.Drawing.Point(9, 18)
        Me.JnLabelBurstParmFile.Name = "JnLabelBurstParmFile"
        Me.JnLabelBurstParmFile.Size = New System.Drawing.Size(333, 17)
        Me.JnLabelBurstParmFile.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.JnLabelBurstParmFile.TabIndex = 22
        Me.JnLabelBurstParmFile.Text = "Pass One And Multipass Burst Parmater File Name. 63502"
        '
        'TextBoxModeAllSelectedOrNone
        '
        Me.TextBoxModeAllSelectedOrNone.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.TextBoxModeAllSelectedOrNone.Location = New System.Drawing.Point(343, 42)
        Me.TextBoxModeAllSelectedOrNone.MinimumSize = New System.Drawing.Size(200, 20)
        Me.TextBoxModeAllSelectedOrNone.Name = "TextBoxModeAllSelectedOrNone"
        Me.TextBoxModeAllSelectedOrNone.ReadOnly = True
        Me.TextBoxModeAllSelectedOrNone.Size = New System.Drawing.Size(830, 20)
        Me.TextBoxModeAllSelectedOrNone.TabIndex = 9
        '
        'JnLabelMode
        '
        Me.JnLabelMode.BackColor = System.Drawing.Color.Transparent
        Me.JnLabelMode.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.JnLabelMode.Location = New System.Drawing.Point(9, 44)
        Me.JnLabelMode.Name = "JnLabelMode"
        Me.JnLabelMode.Size = New System.Drawing.Size(333, 17)
        Me.JnLabelMode.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.JnLabelMode.TabIndex = 12
        Me.JnLabelMode.Text = "Mode See Help Section VALLOW/VDENY Settings: 107180"
        '
        'TextBoxEmailField
        '
        Me.TextBoxEmailField.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.TextBoxEmailField.Location = New System.Drawing.Point(343, 68)
        Me.TextBoxEmailField.MinimumSize = New System.Drawing.Size(200, 20)
        Me.TextBoxEmailField.Name = "TextBoxEmailField"
        Me.TextBoxEmailField.ReadOnly = True
        Me.TextBoxEmailField.Size = New System.Drawing.Size(830, 20)
        Me.TextBoxEmailField.TabIndex = 7
        '
        'TextBoxGroupField
        '
        Me.TextBoxGroupField.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.TextBoxGroupField.Location = New System.Drawing.Point(343, 94)
        Me.TextBoxGroupField.MinimumSize = New System.Drawing.Size(200, 20)
        Me.TextBoxGroupField.Name = "TextBoxGroupField"
        Me.TextBoxGroupField.ReadOnly = True
        Me.TextBoxGroupField.Size = New System.Drawing.Size(830, 20)
        Me.TextBoxGroupField.TabIndex = 8
        '
        'JnLabelEmailField
        '
        Me.JnLabelEmailField.BackColor = System.Drawing.Color.Transparent
        Me.JnLabelEmailField.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.JnLabelEmailField.Location = New System.Drawing.Point(9, 70)
        Me.JnLabelEmailField.Name = "JnLabelEmailField"
        Me.JnLabelEmailField.Size = New System.Drawing.Size(333, 17)
        Me.JnLabelEmailField.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.JnLabelEmailField.TabIndex = 10
        Me.JnLabelEmailField.Text = "Database Email Field: 106140"
        '
        'JnLabelGroupField
        '
        Me.JnLabelGroupField.BackColor = System.Drawing.Color.Transparent
        Me.JnLabelGroupField.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.JnLabelGroupField.Location = New System.Drawing.Point(9, 96)
        Me.JnLabelGroupField.Name = "JnLabelGroupField"
        Me.JnLabelGroupField.Size = New System.Drawing.Size(333, 17)
        Me.JnLabelGroupField.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.JnLabelGroupField.TabIndex = 11
        Me.JnLabelGroupField.Text = "Group Break Field: 106139"
        '
        'JnLabelControlGH
        '
        Me.JnLabelControlGH.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.JnLabelControlGH.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Underline)
        Me.JnLabelControlGH.ForeColor = System.Drawing.Color.Navy
        Me.JnLabelControlGH.Location = New System.Drawing.Point(12, 134)
        Me.JnLabelControlGH.Margin = New System.Windows.Forms.Padding(4)
        Me.JnLabelControlGH.Name = "JnLabelControlGH"
        Me.JnLabelControlGH.Size = New System.Drawing.Size(1187, 20)
        Me.JnLabelControlGH.TabIndex = 30
        Me.JnLabelControlGH.Text = "Groups That Will Not Be Burst And Sent Based On Database Email Address 81577"
        Me.JnLabelControlGH.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.JnLabelControlGH.UseMnemonic = False
        '
        'frmBurst
        '
        Me.AcceptButton = Me.JnButtonOK
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.AutoScroll = True
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(194, Byte), Integer), CType(CType(217, Byte), Integer), CType(CType(247, Byte), Integer))
        Me.CancelButton = Me.JnButtonCancel
        Me.CaptionFont = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ClientSize = New System.Drawing.Size(1213, 608)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.Panel1)
        Me.EnableGlass = False
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Sizable
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MinimizeBox = False
        Me.Name = "frmBurst"
        Me.Opacity = 1.0R
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Manual Burst And Send 55053"
        Me.Panel1.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        CType(Me.DataGridViewBurst, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents DataGridViewBurst As System.Windows.Forms.DataGridView
    Friend WithEvents JnLabelControlGH As System.Windows.Forms.Label
    Private WithEvents ReflectionImage1 As DevComponents.DotNetBar.Controls.ReflectionImage
    Private WithEvents JnButtonCancel As jnWindowsControlsLibrary.jnButtonControl
    Private WithEvents JnButtonOK As jnWindowsControlsLibrary.jnButtonControl
    Private WithEvents JnLabelGroupField As jnWindowsControlsLibrary.jnLabelControl
    Private WithEvents JnLabelEmailField As jnWindowsControlsLibrary.jnLabelControl
    Private WithEvents TextBoxGroupField As DevComponents.DotNetBar.Controls.TextBoxX
    Private WithEvents TextBoxEmailField As DevComponents.DotNetBar.Controls.TextBoxX
    Private WithEvents TextBoxModeAllSelectedOrNone As DevComponents.DotNetBar.Controls.TextBoxX
    Private WithEvents JnLabelMode As jnWindowsControlsLibrary.jnLabelControl
    Private WithEvents TextBoxBurstFileName As DevComponents.DotNetBar.Controls.TextBoxX
    Private WithEvents JnLabelBurstParmFile As jnWindowsControlsLibrary.jnLabelControl
    Private WithEvents JnButtonSendAll As jnWindowsControlsLibrary.jnButtonControl
    Private WithEvents JnButtonRemoveAll As jnWindowsControlsLibrary.jnButtonControl
    Friend WithEvents JnLabelOnePassOrMultiPass As jnWindowsControlsLibrary.jnLabelControl
End Class
