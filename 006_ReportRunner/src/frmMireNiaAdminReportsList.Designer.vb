Partial Class frmMireNiaAdminReportsList
    Inherits DevComponents.DotNetBar.Office2007Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.panelTopNavigation = New System.Windows.Forms.Panel()
        Me.btnExcludeFromAdminReportList = New jnWindowsControlsLibrary.jnButtonControl()
        Me.btnReportAuditor = New jnWindowsControlsLibrary.jnButtonControl()
        Me.btnHelp = New jnWindowsControlsLibrary.jnButtonControl()
        Me.ReflectionImage1 = New DevComponents.DotNetBar.Controls.ReflectionImage()
        Me.btnSaveChanges = New jnWindowsControlsLibrary.jnButtonControl()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.lblHiddenLabel = New System.Windows.Forms.Label()
        Me.txtHiddenRunSharedFilename = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.btnSelectAllForThisUserGroup = New jnWindowsControlsLibrary.jnButtonControl()
        Me.btnRefresh = New jnWindowsControlsLibrary.jnButtonControl()
        Me.btnOPS = New jnWindowsControlsLibrary.jnButtonControl()
        Me.ButtonItem1 = New DevComponents.DotNetBar.ButtonItem()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.dgReportsList = New System.Windows.Forms.DataGridView()
        Me.panelTopNavigation.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        CType(Me.dgReportsList, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'panelTopNavigation
        '
        Me.panelTopNavigation.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.panelTopNavigation.BackColor = System.Drawing.Color.FromArgb(CType(CType(227, Byte), Integer), CType(CType(239, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.panelTopNavigation.Controls.Add(Me.btnExcludeFromAdminReportList)
        Me.panelTopNavigation.Controls.Add(Me.btnReportAuditor)
        Me.panelTopNavigation.Controls.Add(Me.btnHelp)
        Me.panelTopNavigation.Controls.Add(Me.ReflectionImage1)
        Me.panelTopNavigation.Controls.Add(Me.btnSaveChanges)
        Me.panelTopNavigation.Location = New System.Drawing.Point(0, 0)
        Me.panelTopNavigation.Margin = New System.Windows.Forms.Padding(0)
        Me.panelTopNavigation.Name = "panelTopNavigation"
        Me.panelTopNavigation.Size = New System.Drawing.Size(737, 30)
        Me.panelTopNavigation.TabIndex = 0
        '
        'btnExcludeFromAdminReportList
        '
        Me.btnExcludeFromAdminReportList.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnExcludeFromAdminReportList.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnExcludeFromAdminReportList.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.btnExcludeFromAdminReportList.Location = New System.Drawing.Point(593, 1)
        Me.btnExcludeFromAdminReportList.Name = "btnExcludeFromAdminReportList"
        Me.btnExcludeFromAdminReportList.Size = New System.Drawing.Size(236, 42)
        Me.btnExcludeFromAdminReportList.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.btnExcludeFromAdminReportList.TabIndex = 2
        Me.btnExcludeFromAdminReportList.TabStop = False
        Me.btnExcludeFromAdminReportList.Text = "btnExcludeFromAdminReportList"
        '
        'btnReportAuditor
        '
        Me.btnReportAuditor.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnReportAuditor.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnReportAuditor.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.btnReportAuditor.Location = New System.Drawing.Point(831, 1)
        Me.btnReportAuditor.Name = "btnReportAuditor"
        Me.btnReportAuditor.Size = New System.Drawing.Size(206, 42)
        Me.btnReportAuditor.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.btnReportAuditor.TabIndex = 1
        Me.btnReportAuditor.TabStop = False
        Me.btnReportAuditor.Text = "btnReportAuditor"
        '
        'btnHelp
        '
        Me.btnHelp.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnHelp.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnHelp.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.btnHelp.Location = New System.Drawing.Point(1044, 36)
        Me.btnHelp.Name = "btnHelp"
        Me.btnHelp.Size = New System.Drawing.Size(76, 44)
        Me.btnHelp.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.btnHelp.TabIndex = 3
        Me.btnHelp.TabStop = False
        Me.btnHelp.Text = "btnHelp"
        '
        'ReflectionImage1
        '
        Me.ReflectionImage1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.ReflectionImage1.BackgroundStyle.Class = ""
        Me.ReflectionImage1.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ReflectionImage1.BackgroundStyle.TextAlignment = DevComponents.DotNetBar.eStyleTextAlignment.Center
        Me.ReflectionImage1.Image = My.Resources.HeaderImage
        Me.ReflectionImage1.Location = New System.Drawing.Point(3, 1)
        Me.ReflectionImage1.Name = "ReflectionImage1"
        Me.ReflectionImage1.Size = New System.Drawing.Size(260, 42)
        Me.ReflectionImage1.TabIndex = 4
        '
        'btnSaveChanges
        '
        Me.btnSaveChanges.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnSaveChanges.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnSaveChanges.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.btnSaveChanges.Location = New System.Drawing.Point(719, 36)
        Me.btnSaveChanges.Name = "btnSaveChanges"
        Me.btnSaveChanges.Size = New System.Drawing.Size(97, 23)
        Me.btnSaveChanges.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.btnSaveChanges.TabIndex = 0
        Me.btnSaveChanges.TabStop = False
        Me.btnSaveChanges.Text = "btnSaveChanges"
        '
        'Panel1
        '
        Me.Panel1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel1.BackColor = System.Drawing.Color.Transparent
        Me.Panel1.Controls.Add(Me.lblHiddenLabel)
        Me.Panel1.Controls.Add(Me.txtHiddenRunSharedFilename)
        Me.Panel1.Controls.Add(Me.btnSelectAllForThisUserGroup)
        Me.Panel1.Controls.Add(Me.btnRefresh)
        Me.Panel1.Controls.Add(Me.btnOPS)
        Me.Panel1.Controls.Add(Me.GroupBox1)
        Me.Panel1.Location = New System.Drawing.Point(0, 82)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(1128, 440)
        Me.Panel1.TabIndex = 1
        '
        'lblHiddenLabel
        '
        Me.lblHiddenLabel.Font = New System.Drawing.Font("Tahoma", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblHiddenLabel.Location = New System.Drawing.Point(1005, 162)
        Me.lblHiddenLabel.Name = "lblHiddenLabel"
        Me.lblHiddenLabel.Size = New System.Drawing.Size(91, 30)
        Me.lblHiddenLabel.TabIndex = 7
        Me.lblHiddenLabel.Text = "lblHiddenLabel"
        Me.lblHiddenLabel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtHiddenRunSharedFilename
        '
        Me.txtHiddenRunSharedFilename.Border.Class = "TextBoxBorder"
        Me.txtHiddenRunSharedFilename.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtHiddenRunSharedFilename.Location = New System.Drawing.Point(1005, 106)
        Me.txtHiddenRunSharedFilename.Name = "txtHiddenRunSharedFilename"
        Me.txtHiddenRunSharedFilename.Size = New System.Drawing.Size(91, 22)
        Me.txtHiddenRunSharedFilename.TabIndex = 6
        Me.txtHiddenRunSharedFilename.TabStop = False
        Me.txtHiddenRunSharedFilename.WatermarkImageAlignment = System.Drawing.ContentAlignment.MiddleLeft
        Me.txtHiddenRunSharedFilename.WatermarkText = "txtHiddenRunSharedFilename"
        '
        'btnSelectAllForThisUserGroup
        '
        Me.btnSelectAllForThisUserGroup.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnSelectAllForThisUserGroup.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnSelectAllForThisUserGroup.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.btnSelectAllForThisUserGroup.Location = New System.Drawing.Point(1023, 106)
        Me.btnSelectAllForThisUserGroup.Name = "btnSelectAllForThisUserGroup"
        Me.btnSelectAllForThisUserGroup.Size = New System.Drawing.Size(97, 23)
        Me.btnSelectAllForThisUserGroup.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.btnSelectAllForThisUserGroup.TabIndex = 2
        Me.btnSelectAllForThisUserGroup.TabStop = False
        Me.btnSelectAllForThisUserGroup.Text = "btnShowHideFoldersGroupPanel"
        '
        'btnRefresh
        '
        Me.btnRefresh.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnRefresh.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnRefresh.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.btnRefresh.Location = New System.Drawing.Point(1023, 134)
        Me.btnRefresh.Name = "btnRefresh"
        Me.btnRefresh.Size = New System.Drawing.Size(97, 23)
        Me.btnRefresh.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.btnRefresh.TabIndex = 3
        Me.btnRefresh.TabStop = False
        Me.btnRefresh.Text = "btnExcludeFromAdminReportList"
        '
        'btnOPS
        '
        Me.btnOPS.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnOPS.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnOPS.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.btnOPS.Location = New System.Drawing.Point(1023, 79)
        Me.btnOPS.Name = "btnOPS"
        Me.btnOPS.Size = New System.Drawing.Size(97, 23)
        Me.btnOPS.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.btnOPS.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.ButtonItem1})
        Me.btnOPS.TabIndex = 4
        Me.btnOPS.Text = "btnToggleShowHiddenReports"
        '
        'ButtonItem1
        '
        Me.ButtonItem1.GlobalItem = False
        Me.ButtonItem1.Image = My.Resources.MenuImage
        Me.ButtonItem1.Name = "ButtonItem1"
        Me.ButtonItem1.Text = "?"
        '
        'GroupBox1
        '
        Me.GroupBox1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox1.Controls.Add(Me.dgReportsList)
        Me.GroupBox1.Location = New System.Drawing.Point(8, 3)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(990, 430)
        Me.GroupBox1.TabIndex = 5
        Me.GroupBox1.TabStop = False
        '
        'dgReportsList
        '
        Me.dgReportsList.AllowDrop = True
        Me.dgReportsList.AllowUserToResizeColumns = False
        Me.dgReportsList.AllowUserToResizeRows = False
        Me.dgReportsList.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dgReportsList.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgReportsList.EditMode = System.Windows.Forms.DataGridViewEditMode.EditProgrammatically
        Me.dgReportsList.Location = New System.Drawing.Point(8, 15)
        Me.dgReportsList.MultiSelect = False
        Me.dgReportsList.Name = "dgReportsList"
        Me.dgReportsList.RowHeadersVisible = False
        Me.dgReportsList.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.dgReportsList.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullColumnSelect
        Me.dgReportsList.Size = New System.Drawing.Size(974, 407)
        Me.dgReportsList.StandardTab = True
        Me.dgReportsList.TabIndex = 0
        '
        'frmMireNiaAdminReportsList
        '
        Me.AcceptButton = Me.btnSaveChanges
        Me.AutoScaleDimensions = New System.Drawing.SizeF(120.0!, 120.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(239, Byte), Integer), CType(CType(243, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.CaptionFont = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ClientSize = New System.Drawing.Size(1128, 522)
        Me.ControlBox = False
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.panelTopNavigation)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmMireNiaAdminReportsList"
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Admin Reports List"
        Me.panelTopNavigation.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        CType(Me.dgReportsList, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
