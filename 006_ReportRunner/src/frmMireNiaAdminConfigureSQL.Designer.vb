<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMireNiaAdminConfigureSQL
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMireNiaAdminConfigureSQL))
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.ReflectionImage1 = New DevComponents.DotNetBar.Controls.ReflectionImage()
        Me.JnButtonCancel = New jnWindowsControlsLibrary.jnButtonControl()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.TextBoxConnectionString = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.JnLabelJNFileName = New jnWindowsControlsLibrary.jnLabelControl()
        Me.TextBoxEVIniData = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.JnLabelEVDescription = New jnWindowsControlsLibrary.jnLabelControl()
        Me.Highlighter1 = New DevComponents.DotNetBar.Validator.Highlighter()
        Me.TextBoxDBOSchema = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.JnLabelJNName = New jnWindowsControlsLibrary.jnLabelControl()
        Me.JnButtonCreateTables = New jnWindowsControlsLibrary.jnButtonControl()
        Me.JnButtonEncryptConnection = New jnWindowsControlsLibrary.jnButtonControl()
        Me.JnButtonTestSQLConnectionString = New jnWindowsControlsLibrary.jnButtonControl()
        Me.JnButtonImportData = New jnWindowsControlsLibrary.jnButtonControl()
        Me.TextBox1 = New System.Windows.Forms.TextBox()
        Me.Panel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.ReflectionImage1)
        Me.Panel1.Controls.Add(Me.JnButtonCancel)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel1.Location = New System.Drawing.Point(0, 464)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(598, 45)
        Me.Panel1.TabIndex = 0
        '
        'ReflectionImage1
        '
        Me.ReflectionImage1.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.ReflectionImage1.BackColor = System.Drawing.Color.Transparent
        Me.ReflectionImage1.Image = CType(resources.GetObject("ReflectionImage1.Image"), System.Drawing.Image)
        Me.ReflectionImage1.Location = New System.Drawing.Point(14, 8)
        Me.ReflectionImage1.Name = "ReflectionImage1"
        Me.ReflectionImage1.Size = New System.Drawing.Size(103, 29)
        Me.ReflectionImage1.TabIndex = 4
        '
        'JnButtonCancel
        '
        Me.JnButtonCancel.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.JnButtonCancel.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.JnButtonCancel.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.JnButtonCancel.Location = New System.Drawing.Point(485, 8)
        Me.JnButtonCancel.Name = "JnButtonCancel"
        Me.JnButtonCancel.Size = New System.Drawing.Size(97, 29)
        Me.JnButtonCancel.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2003
        Me.JnButtonCancel.TabIndex = 13
        Me.JnButtonCancel.Text = "Close"
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.GroupBox1)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel2.Location = New System.Drawing.Point(0, 0)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(598, 464)
        Me.Panel2.TabIndex = 1
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.TextBox1)
        Me.GroupBox1.Controls.Add(Me.JnButtonImportData)
        Me.GroupBox1.Controls.Add(Me.JnButtonTestSQLConnectionString)
        Me.GroupBox1.Controls.Add(Me.JnButtonEncryptConnection)
        Me.GroupBox1.Controls.Add(Me.JnButtonCreateTables)
        Me.GroupBox1.Controls.Add(Me.TextBoxConnectionString)
        Me.GroupBox1.Controls.Add(Me.JnLabelJNFileName)
        Me.GroupBox1.Controls.Add(Me.TextBoxEVIniData)
        Me.GroupBox1.Controls.Add(Me.JnLabelEVDescription)
        Me.GroupBox1.Controls.Add(Me.TextBoxDBOSchema)
        Me.GroupBox1.Controls.Add(Me.JnLabelJNName)
        Me.GroupBox1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GroupBox1.Location = New System.Drawing.Point(0, 0)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(598, 464)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "NetInsight SQL Server integration"
        '
        'TextBoxConnectionString
        '
        Me.TextBoxConnectionString.AcceptsReturn = True
        Me.TextBoxConnectionString.AllowEmptyState = False
        Me.TextBoxConnectionString.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right) _
                    Or System.Windows.Forms.AnchorStyles.Bottom), System.Windows.Forms.AnchorStyles)
        Me.TextBoxConnectionString.Border.Class = "TextBoxBorder"
        Me.TextBoxConnectionString.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.TextBoxConnectionString.ButtonCustom.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TextBoxConnectionString.ButtonCustom.Shortcut = System.Windows.Forms.Shortcut.F1
        Me.TextBoxConnectionString.ButtonCustom.Symbol = ""
        Me.TextBoxConnectionString.BackgroundStyle.BorderColor = System.Drawing.Color.LightGray
        Me.TextBoxConnectionString.BackgroundStyle.Class = "TextBoxBorder"
        Me.TextBoxConnectionString.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.TextBoxConnectionString.BackgroundStyle.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBoxConnectionString.ContextMenu = Nothing
        Me.TextBoxConnectionString.FocusHighlightColor = System.Drawing.SystemColors.Highlight
        Me.TextBoxConnectionString.FocusHighlightEnabled = True
        Me.TextBoxConnectionString.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBoxConnectionString.Location = New System.Drawing.Point(13, 24)
        Me.TextBoxConnectionString.Multiline = True
        Me.TextBoxConnectionString.Name = "TextBoxConnectionString"
        Me.TextBoxConnectionString.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.TextBoxConnectionString.Size = New System.Drawing.Size(570, 75)
        Me.TextBoxConnectionString.TabIndex = 38
        '
        'JnLabelJNFileName
        '
        Me.JnLabelJNFileName.AutoEllipsis = True
        Me.JnLabelJNFileName.BackColor = System.Drawing.Color.Transparent
        Me.JnLabelJNFileName.Font = New System.Drawing.Font("Verdana", 8.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Underline), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.JnLabelJNFileName.ForeColor = System.Drawing.Color.Black
        Me.JnLabelJNFileName.Image = Nothing
        Me.JnLabelJNFileName.Location = New System.Drawing.Point(13, 5)
        Me.JnLabelJNFileName.Name = "JnLabelJNFileName"
        Me.JnLabelJNFileName.SeeThrough = False
        Me.JnLabelJNFileName.Size = New System.Drawing.Size(408, 17)
        Me.JnLabelJNFileName.TabIndex = 39
        Me.JnLabelJNFileName.Text = "NetInsight Enterprise Viewer Connection String"
        '
        'TextBoxEVIniData
        '
        Me.TextBoxEVIniData.AcceptsReturn = True
        Me.TextBoxEVIniData.AllowEmptyState = False
        Me.TextBoxEVIniData.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right) _
                    Or System.Windows.Forms.AnchorStyles.Bottom), System.Windows.Forms.AnchorStyles)
        Me.TextBoxEVIniData.Border.Class = "TextBoxBorder"
        Me.TextBoxEVIniData.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.TextBoxEVIniData.ButtonCustom.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TextBoxEVIniData.ButtonCustom.Shortcut = System.Windows.Forms.Shortcut.F1
        Me.TextBoxEVIniData.ButtonCustom.Symbol = ""
        Me.TextBoxEVIniData.BackgroundStyle.BorderColor = System.Drawing.Color.LightGray
        Me.TextBoxEVIniData.BackgroundStyle.Class = "TextBoxBorder"
        Me.TextBoxEVIniData.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.TextBoxEVIniData.BackgroundStyle.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBoxEVIniData.ContextMenu = Nothing
        Me.TextBoxEVIniData.FocusHighlightColor = System.Drawing.SystemColors.Highlight
        Me.TextBoxEVIniData.FocusHighlightEnabled = True
        Me.TextBoxEVIniData.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBoxEVIniData.Location = New System.Drawing.Point(13, 114)
        Me.TextBoxEVIniData.Multiline = True
        Me.TextBoxEVIniData.Name = "TextBoxEVIniData"
        Me.TextBoxEVIniData.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.TextBoxEVIniData.Size = New System.Drawing.Size(570, 160)
        Me.TextBoxEVIniData.TabIndex = 40
        '
        'JnLabelEVDescription
        '
        Me.JnLabelEVDescription.AutoEllipsis = True
        Me.JnLabelEVDescription.BackColor = System.Drawing.Color.Transparent
        Me.JnLabelEVDescription.Font = New System.Drawing.Font("Verdana", 8.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Underline), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.JnLabelEVDescription.ForeColor = System.Drawing.Color.Black
        Me.JnLabelEVDescription.Image = Nothing
        Me.JnLabelEVDescription.Location = New System.Drawing.Point(13, 100)
        Me.JnLabelEVDescription.Name = "JnLabelEVDescription"
        Me.JnLabelEVDescription.SeeThrough = False
        Me.JnLabelEVDescription.Size = New System.Drawing.Size(526, 13)
        Me.JnLabelEVDescription.TabIndex = 41
        Me.JnLabelEVDescription.Text = "NetInsight Enterprise Viewer INI File Data"
        '
        'Highlighter1
        '
        Me.Highlighter1.ContainerControlProcessDialogKey = True
        Me.Highlighter1.DefaultValidator = Nothing
        '
        'TextBoxDBOSchema
        '
        Me.TextBoxDBOSchema.AllowEmptyState = False
        Me.TextBoxDBOSchema.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TextBoxDBOSchema.Border.Class = "TextBoxBorder"
        Me.TextBoxDBOSchema.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.TextBoxDBOSchema.ButtonCustom.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TextBoxDBOSchema.ButtonCustom.Shortcut = System.Windows.Forms.Shortcut.F1
        Me.TextBoxDBOSchema.ButtonCustom.Symbol = ""
        Me.TextBoxDBOSchema.BackgroundStyle.BorderColor = System.Drawing.Color.LightGray
        Me.TextBoxDBOSchema.BackgroundStyle.Class = "TextBoxBorder"
        Me.TextBoxDBOSchema.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.TextBoxDBOSchema.BackgroundStyle.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBoxDBOSchema.ContextMenu = Nothing
        Me.TextBoxDBOSchema.FocusHighlightColor = System.Drawing.SystemColors.Highlight
        Me.TextBoxDBOSchema.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBoxDBOSchema.Location = New System.Drawing.Point(434, -1)
        Me.TextBoxDBOSchema.Name = "TextBoxDBOSchema"
        Me.TextBoxDBOSchema.Size = New System.Drawing.Size(119, 20)
        Me.TextBoxDBOSchema.TabIndex = 36
        '
        'JnLabelJNName
        '
        Me.JnLabelJNName.AutoEllipsis = True
        Me.JnLabelJNName.BackColor = System.Drawing.Color.Transparent
        Me.JnLabelJNName.Font = New System.Drawing.Font("Verdana", 8.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Underline), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.JnLabelJNName.ForeColor = System.Drawing.Color.Black
        Me.JnLabelJNName.Image = Nothing
        Me.JnLabelJNName.Location = New System.Drawing.Point(272, 0)
        Me.JnLabelJNName.Name = "JnLabelJNName"
        Me.JnLabelJNName.SeeThrough = False
        Me.JnLabelJNName.Size = New System.Drawing.Size(156, 13)
        Me.JnLabelJNName.TabIndex = 37
        Me.JnLabelJNName.Text = "Database Owner Schema (dbo)"
        '
        'JnButtonCreateTables
        '
        Me.JnButtonCreateTables.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.JnButtonCreateTables.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.JnButtonCreateTables.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.JnButtonCreateTables.Location = New System.Drawing.Point(18, 306)
        Me.JnButtonCreateTables.Name = "JnButtonCreateTables"
        Me.JnButtonCreateTables.Size = New System.Drawing.Size(140, 29)
        Me.JnButtonCreateTables.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2003
        Me.JnButtonCreateTables.TabIndex = 42
        Me.JnButtonCreateTables.Text = "Create SQL Tables"
        '
        'JnButtonEncryptConnection
        '
        Me.JnButtonEncryptConnection.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.JnButtonEncryptConnection.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.JnButtonEncryptConnection.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.JnButtonEncryptConnection.Location = New System.Drawing.Point(18, 273)
        Me.JnButtonEncryptConnection.Name = "JnButtonEncryptConnection"
        Me.JnButtonEncryptConnection.Size = New System.Drawing.Size(140, 29)
        Me.JnButtonEncryptConnection.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2003
        Me.JnButtonEncryptConnection.TabIndex = 43
        Me.JnButtonEncryptConnection.Text = "Encrypt Connection"
        '
        'JnButtonTestSQLConnectionString
        '
        Me.JnButtonTestSQLConnectionString.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.JnButtonTestSQLConnectionString.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.JnButtonTestSQLConnectionString.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.JnButtonTestSQLConnectionString.Location = New System.Drawing.Point(18, 339)
        Me.JnButtonTestSQLConnectionString.Name = "JnButtonTestSQLConnectionString"
        Me.JnButtonTestSQLConnectionString.Size = New System.Drawing.Size(140, 29)
        Me.JnButtonTestSQLConnectionString.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2003
        Me.JnButtonTestSQLConnectionString.TabIndex = 44
        Me.JnButtonTestSQLConnectionString.Text = "Test Connection"
        '
        'JnButtonImportData
        '
        Me.JnButtonImportData.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.JnButtonImportData.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.JnButtonImportData.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.JnButtonImportData.Location = New System.Drawing.Point(18, 418)
        Me.JnButtonImportData.Name = "JnButtonImportData"
        Me.JnButtonImportData.Size = New System.Drawing.Size(140, 29)
        Me.JnButtonImportData.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2003
        Me.JnButtonImportData.TabIndex = 45
        Me.JnButtonImportData.Text = "Import Data"
        '
        'TextBox1
        '
        Me.TextBox1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right) _
                    Or System.Windows.Forms.AnchorStyles.Bottom), System.Windows.Forms.AnchorStyles)
        Me.TextBox1.Location = New System.Drawing.Point(188, 305)
        Me.TextBox1.Multiline = True
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.Size = New System.Drawing.Size(397, 142)
        Me.TextBox1.TabIndex = 46
        '
        'frmMireNiaAdminConfigureSQL
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(598, 509)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.Panel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmMireNiaAdminConfigureSQL"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Integrate NetInsight with SQL"
        Me.TopMost = True
        Me.Panel1.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Panel1 As Panel
    Friend WithEvents ReflectionImage1 As DevComponents.DotNetBar.Controls.ReflectionImage
    Friend WithEvents JnButtonCancel As jnWindowsControlsLibrary.jnButtonControl
    Friend WithEvents Panel2 As Panel
    Friend WithEvents GroupBox1 As GroupBox
    Friend WithEvents TextBoxConnectionString As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents JnLabelJNFileName As jnWindowsControlsLibrary.jnLabelControl
    Friend WithEvents TextBoxEVIniData As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents JnLabelEVDescription As jnWindowsControlsLibrary.jnLabelControl
    Friend WithEvents Highlighter1 As DevComponents.DotNetBar.Validator.Highlighter
    Friend WithEvents TextBoxDBOSchema As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents JnLabelJNName As jnWindowsControlsLibrary.jnLabelControl
    Friend WithEvents JnButtonCreateTables As jnWindowsControlsLibrary.jnButtonControl
    Friend WithEvents JnButtonEncryptConnection As jnWindowsControlsLibrary.jnButtonControl
    Friend WithEvents JnButtonTestSQLConnectionString As jnWindowsControlsLibrary.jnButtonControl
    Friend WithEvents JnButtonImportData As jnWindowsControlsLibrary.jnButtonControl
    Friend WithEvents TextBox1 As TextBox
End Class
