<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAdvancedDataConnectionReplaceAll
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmAdvancedDataConnectionReplaceAll))
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.ReflectionImage1 = New DevComponents.DotNetBar.Controls.ReflectionImage()
        Me.JnButtonCancel = New jnWindowsControlsLibrary.jnButtonControl()
        Me.JnButtonNext = New jnWindowsControlsLibrary.jnButtonControl()
        Me.jnRadioButtonAll = New System.Windows.Forms.RadioButton()
        Me.jnRadioButtonID = New System.Windows.Forms.RadioButton()
        Me.lblWhat = New System.Windows.Forms.Label()
        Me.jnRadioButtonPassword = New System.Windows.Forms.RadioButton()
        Me.jnRadioButtonDataSource = New System.Windows.Forms.RadioButton()
        Me.jnRadioButtonDatabase = New System.Windows.Forms.RadioButton()
        Me.txtID = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.txtPassword = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.cboDSN = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.txtDatabase = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.FromArgb(CType(CType(227, Byte), Integer), CType(CType(239, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Panel1.Controls.Add(Me.ReflectionImage1)
        Me.Panel1.Controls.Add(Me.JnButtonCancel)
        Me.Panel1.Controls.Add(Me.JnButtonNext)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Margin = New System.Windows.Forms.Padding(0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(335, 267)
        Me.Panel1.TabIndex = 12
        '
        'ReflectionImage1
        '
        Me.ReflectionImage1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        '
        '
        '
        Me.ReflectionImage1.BackgroundStyle.Class = ""
        Me.ReflectionImage1.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ReflectionImage1.BackgroundStyle.TextAlignment = DevComponents.DotNetBar.eStyleTextAlignment.Center
        Me.ReflectionImage1.Image = Global.Report_Runner.My.Resources.Resources.setup1
        Me.ReflectionImage1.Location = New System.Drawing.Point(0, 0)
        Me.ReflectionImage1.Name = "ReflectionImage1"
        Me.ReflectionImage1.Size = New System.Drawing.Size(315, 65)
        Me.ReflectionImage1.TabIndex = 25
        Me.ReflectionImage1.Visible = False
        '
        'JnButtonCancel
        '
        Me.JnButtonCancel.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.JnButtonCancel.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.JnButtonCancel.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.JnButtonCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.JnButtonCancel.Location = New System.Drawing.Point(162, 224)
        Me.JnButtonCancel.Name = "JnButtonCancel"
        Me.JnButtonCancel.Size = New System.Drawing.Size(112, 30)
        Me.JnButtonCancel.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.JnButtonCancel.TabIndex = 9
        Me.JnButtonCancel.Text = "Cancel"
        '
        'JnButtonNext
        '
        Me.JnButtonNext.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.JnButtonNext.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.JnButtonNext.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.JnButtonNext.Location = New System.Drawing.Point(40, 224)
        Me.JnButtonNext.Name = "JnButtonNext"
        Me.JnButtonNext.Size = New System.Drawing.Size(112, 30)
        Me.JnButtonNext.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.JnButtonNext.TabIndex = 8
        Me.JnButtonNext.Text = "Ok"
        '
        'jnRadioButtonAll
        '
        Me.jnRadioButtonAll.AutoSize = True
        Me.jnRadioButtonAll.BackColor = System.Drawing.Color.Transparent
        Me.jnRadioButtonAll.Location = New System.Drawing.Point(18, 120)
        Me.jnRadioButtonAll.Name = "jnRadioButtonAll"
        Me.jnRadioButtonAll.Size = New System.Drawing.Size(36, 17)
        Me.jnRadioButtonAll.TabIndex = 6
        Me.jnRadioButtonAll.Text = "All"
        Me.jnRadioButtonAll.UseVisualStyleBackColor = False
        '
        'jnRadioButtonID
        '
        Me.jnRadioButtonID.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.jnRadioButtonID.AutoSize = True
        Me.jnRadioButtonID.Checked = True
        Me.jnRadioButtonID.BackColor = System.Drawing.Color.Transparent
        Me.jnRadioButtonID.Location = New System.Drawing.Point(18, 98)
        Me.jnRadioButtonID.Name = "jnRadioButtonID"
        Me.jnRadioButtonID.Size = New System.Drawing.Size(63, 17)
        Me.jnRadioButtonID.TabIndex = 3
        Me.jnRadioButtonID.Text = "User ID"
        Me.jnRadioButtonID.UseVisualStyleBackColor = False
        '
        'lblWhat
        '
        Me.lblWhat.AutoSize = True
        Me.lblWhat.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblWhat.BackColor = System.Drawing.Color.Transparent
        Me.lblWhat.Location = New System.Drawing.Point(15, 72)
        Me.lblWhat.Name = "lblWhat"
        Me.lblWhat.Size = New System.Drawing.Size(99, 13)
        Me.lblWhat.TabIndex = 19
        Me.lblWhat.Text = "What to Remove..."
        '
        'jnRadioButtonPassword
        '
        Me.jnRadioButtonPassword.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.jnRadioButtonPassword.AutoSize = True
        Me.jnRadioButtonPassword.BackColor = System.Drawing.Color.Transparent
        Me.jnRadioButtonPassword.Location = New System.Drawing.Point(18, 164)
        Me.jnRadioButtonPassword.Name = "jnRadioButtonPassword"
        Me.jnRadioButtonPassword.Size = New System.Drawing.Size(73, 17)
        Me.jnRadioButtonPassword.TabIndex = 4
        Me.jnRadioButtonPassword.Text = "Password"
        Me.jnRadioButtonPassword.UseVisualStyleBackColor = False
        '
        'jnRadioButtonDataSource
        '
        Me.jnRadioButtonDataSource.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.jnRadioButtonDataSource.AutoSize = True
        Me.jnRadioButtonDataSource.BackColor = System.Drawing.Color.Transparent
        Me.jnRadioButtonDataSource.Location = New System.Drawing.Point(18, 186)
        Me.jnRadioButtonDataSource.Name = "jnRadioButtonDataSource"
        Me.jnRadioButtonDataSource.Size = New System.Drawing.Size(86, 17)
        Me.jnRadioButtonDataSource.TabIndex = 2
        Me.jnRadioButtonDataSource.Text = "Data Source"
        Me.jnRadioButtonDataSource.UseVisualStyleBackColor = False
        '
        'jnRadioButtonDatabase
        '
        Me.jnRadioButtonDatabase.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.jnRadioButtonDatabase.AutoSize = True
        Me.jnRadioButtonDatabase.BackColor = System.Drawing.Color.Transparent
        Me.jnRadioButtonDatabase.Location = New System.Drawing.Point(18, 142)
        Me.jnRadioButtonDatabase.Name = "jnRadioButtonDatabase"
        Me.jnRadioButtonDatabase.Size = New System.Drawing.Size(77, 17)
        Me.jnRadioButtonDatabase.TabIndex = 5
        Me.jnRadioButtonDatabase.Text = "Database"
        Me.jnRadioButtonDatabase.UseVisualStyleBackColor = False
        '
        'txtID
        '
        Me.txtID.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.txtID.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
        '
        '
        '
        Me.txtID.Border.Class = "TextBoxBorder"
        Me.txtID.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtID.Location = New System.Drawing.Point(130, 107)
        Me.txtID.Name = "txtID"
        Me.txtID.Size = New System.Drawing.Size(183, 20)
        Me.txtID.TabIndex = 0
        Me.txtID.WatermarkText = "Enter User ID"
        '
        'txtPassword
        '
        '
        '
        '
        Me.txtPassword.Border.Class = "TextBoxBorder"
        Me.txtPassword.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtPassword.Location = New System.Drawing.Point(130, 151)
        Me.txtPassword.Name = "txtPassword"
        Me.txtPassword.Size = New System.Drawing.Size(183, 20)
        Me.txtPassword.TabIndex = 1
        Me.txtPassword.UseSystemPasswordChar = True
        Me.txtPassword.WatermarkText = "Enter Password"
        '
        'cboDSN
        '
        Me.cboDSN.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.cboDSN.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cboDSN.DisplayMember = "Text"
        Me.cboDSN.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cboDSN.FormattingEnabled = True
        Me.cboDSN.ItemHeight = 14
        Me.cboDSN.Location = New System.Drawing.Point(130, 173)
        Me.cboDSN.Name = "cboDSN"
        Me.cboDSN.Size = New System.Drawing.Size(183, 20)
        Me.cboDSN.Sorted = True
        Me.cboDSN.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.cboDSN.TabIndex = 2
        Me.cboDSN.WatermarkText = "Select Data Source"
        '
        'txtDatabase
        '
        Me.txtDatabase.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.txtDatabase.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
        '
        '
        '
        Me.txtDatabase.Border.Class = "TextBoxBorder"
        Me.txtDatabase.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtDatabase.Location = New System.Drawing.Point(130, 129)
        Me.txtDatabase.Name = "txtDatabase"
        Me.txtDatabase.Size = New System.Drawing.Size(183, 20)
        Me.txtDatabase.TabIndex = 0
        Me.txtDatabase.WatermarkText = "Enter Database"
        '
        'frmAdvancedDataConnectionReplaceAll
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(227, Byte), Integer), CType(CType(239, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.CancelButton = Me.JnButtonCancel
        Me.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ClientSize = New System.Drawing.Size(335, 267)
        Me.ControlBox = False
        Me.Controls.Add(Me.txtDatabase)
        Me.Controls.Add(Me.cboDSN)
        Me.Controls.Add(Me.txtPassword)
        Me.Controls.Add(Me.txtID)
        Me.Controls.Add(Me.jnRadioButtonDatabase)
        Me.Controls.Add(Me.jnRadioButtonDataSource)
        Me.Controls.Add(Me.jnRadioButtonPassword)
        Me.Controls.Add(Me.lblWhat)
        Me.Controls.Add(Me.jnRadioButtonID)
        Me.Controls.Add(Me.jnRadioButtonAll)
        Me.Controls.Add(Me.Panel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmAdvancedDataConnectionReplaceAll"
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.[Show]
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Replace Data Source"
        Me.Panel1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents ReflectionImage1 As DevComponents.DotNetBar.Controls.ReflectionImage
    Friend WithEvents JnButtonCancel As jnWindowsControlsLibrary.jnButtonControl
    Friend WithEvents JnButtonNext As jnWindowsControlsLibrary.jnButtonControl
    Friend WithEvents jnRadioButtonAll As System.Windows.Forms.RadioButton
    Friend WithEvents jnRadioButtonID As System.Windows.Forms.RadioButton
    Friend WithEvents lblWhat As System.Windows.Forms.Label
    Friend WithEvents jnRadioButtonPassword As System.Windows.Forms.RadioButton
    Friend WithEvents jnRadioButtonDataSource As System.Windows.Forms.RadioButton
    Friend WithEvents jnRadioButtonDatabase As System.Windows.Forms.RadioButton
    Friend WithEvents txtID As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents txtPassword As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents cboDSN As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents txtDatabase As DevComponents.DotNetBar.Controls.TextBoxX
End Class
