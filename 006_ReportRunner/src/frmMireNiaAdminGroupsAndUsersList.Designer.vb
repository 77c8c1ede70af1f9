Imports ComponentRegistry

Partial Class frmMireNiaAdminGroupsAndUsersList
    Inherits DevComponents.DotNetBar.Office2007Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.TopPanel = New System.Windows.Forms.Panel()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.ReflectionImage1 = New DevComponents.DotNetBar.Controls.ReflectionImage()
        Me.btnWindowClose = New jnWindowsControlsLibrary.jnButtonControl()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.ReportName = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.btnSelectUsers2 = New jnWindowsControlsLibrary.jnButtonControl()
        Me.btnApplyToSelectedGroupMembers = New jnWindowsControlsLibrary.jnButtonControl()
        Me.btnDeleteUser = New jnWindowsControlsLibrary.jnButtonControl()
        Me.ButtonItem1 = New DevComponents.DotNetBar.ButtonItem()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.SearchResultsDataGridView = New System.Windows.Forms.DataGridView()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.jnButtonControl1 = New jnWindowsControlsLibrary.jnButtonControl()
        Me.jnButtonControl2 = New jnWindowsControlsLibrary.jnButtonControl()
        Me.TopPanel.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        CType(Me.SearchResultsDataGridView, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'TopPanel
        '
        Me.TopPanel.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TopPanel.BackColor = System.Drawing.Color.FromArgb(CType(CType(251, Byte), Integer), CType(CType(252, Byte), Integer), CType(CType(252, Byte), Integer))
        Me.TopPanel.Controls.Add(Me.jnButtonControl1)
        Me.TopPanel.Controls.Add(Me.jnButtonControl2)
        Me.TopPanel.Controls.Add(Me.Label1)
        Me.TopPanel.Controls.Add(Me.ReflectionImage1)
        Me.TopPanel.Controls.Add(Me.btnWindowClose)
        Me.TopPanel.Location = New System.Drawing.Point(0, 0)
        Me.TopPanel.Margin = New System.Windows.Forms.Padding(SettingsReader.GetFlag(68688))
        Me.TopPanel.Name = "TopPanel"
        Me.TopPanel.Size = New System.Drawing.Size(1493, 42)
        Me.TopPanel.TabIndex = 1
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.FromArgb(SettingsReader.GetFlag(68704), SettingsReader.GetFlag(68708), SettingsReader.GetFlag(68712))
        Me.Label1.Location = New System.Drawing.Point(SettingsReader.GetFlag(68716), SettingsReader.GetFlag(68720))
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(SettingsReader.GetFlag(68724), SettingsReader.GetFlag(68728))
        Me.Label1.TabIndex = SettingsReader.GetFlag(68732)
        Me.Label1.Text = ResourceStrings.GetString(316196)
        Me.Label1.TextAlign = CType(SettingsReader.GetFlag(68736), System.Drawing.ContentAlignment)
        '
        'ReflectionImage1
        '
        Me.ReflectionImage1.Anchor = CType(SettingsReader.GetFlag(68740), System.Windows.Forms.AnchorStyles)
        '
        '
        '
        Me.ReflectionImage1.BackgroundStyle.Class = ""
        Me.ReflectionImage1.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ReflectionImage1.BackgroundStyle.TextAlignment = CType(SettingsReader.GetFlag(68748), DevComponents.DotNetBar.eStyleTextAlignment)
        Me.ReflectionImage1.Image = Singletons.GildedJetty.Create()
        Me.ReflectionImage1.Location = New System.Drawing.Point(12, 3)
        Me.ReflectionImage1.Name = "ReflectionImage1"
        Me.ReflectionImage1.Size = New System.Drawing.Size(18, 18)
        Me.ReflectionImage1.TabIndex = 101
        '
        'btnWindowClose
        '
        Me.btnWindowClose.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnWindowClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnWindowClose.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.btnWindowClose.Location = New System.Drawing.Point(1468, 5)
        Me.btnWindowClose.Name = "btnWindowClose"
        Me.btnWindowClose.Size = New System.Drawing.Size(16, 16)
        Me.btnWindowClose.Style = CType(SettingsReader.GetFlag(68800), DevComponents.DotNetBar.eDotNetBarStyle)
        Me.btnWindowClose.TabIndex = 104
        Me.btnWindowClose.Tooltip_Text_If_Any = "You can use keyboard ShortCut ALT + F4 to close this form."
        '
        'Panel1
        '
        Me.Panel1.Anchor = CType(SettingsReader.GetFlag(68808), System.Windows.Forms.AnchorStyles)
        Me.Panel1.BackColor = Singletons.Sentinel1363.Create()
        Me.Panel1.Controls.Add(Me.Label2)
        Me.Panel1.Controls.Add(Me.ReportName)
        Me.Panel1.Controls.Add(Me.btnSelectUsers2)
        Me.Panel1.Controls.Add(Me.btnApplyToSelectedGroupMembers)
        Me.Panel1.Controls.Add(Me.btnDeleteUser)
        Me.Panel1.Controls.Add(Me.GroupBox3)
        Me.Panel1.Location = New System.Drawing.Point(SettingsReader.GetFlag(68812), SettingsReader.GetFlag(68816))
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(SettingsReader.GetFlag(68820), SettingsReader.GetFlag(68824))
        Me.Panel1.TabIndex = SettingsReader.GetFlag(68828)
        '
        'ReportName
        '
        '
        '
        '
        Me.ReportName.Border.Class = "TextBoxBorder"
        Me.ReportName.Border.CornerType = CType(SettingsReader.GetFlag(68832), DevComponents.DotNetBar.eCornerType)
        Me.ReportName.Location = New System.Drawing.Point(299, 0)
        Me.ReportName.Name = "ReportName"
        Me.ReportName.Size = New System.Drawing.Size(973, 21)
        Me.ReportName.TabIndex = 102
        Me.ReportName.Visible = SettingsReader.GetFlag(68856) <> 0
        Me.ReportName.WatermarkImageAlignment = CType(SettingsReader.GetFlag(68860), System.Drawing.ContentAlignment)
        Me.ReportName.WatermarkText = ResourceStrings.GetString(316561)
        '
        'btnSelectUsers2
        '
        Me.btnSelectUsers2.AccessibleRole = CType(SettingsReader.GetFlag(68864), System.Windows.Forms.AccessibleRole)
        Me.btnSelectUsers2.Anchor = CType(SettingsReader.GetFlag(68868), System.Windows.Forms.AnchorStyles)
        Me.btnSelectUsers2.ColorTable = CType(SettingsReader.GetFlag(68872), DevComponents.DotNetBar.eButtonColor)
        Me.btnSelectUsers2.Location = New System.Drawing.Point(SettingsReader.GetFlag(68876), SettingsReader.GetFlag(68880))
        Me.btnSelectUsers2.Name = "btnSelectUsers2"
        Me.btnSelectUsers2.Size = New System.Drawing.Size(SettingsReader.GetFlag(68884), SettingsReader.GetFlag(68888))
        Me.btnSelectUsers2.Style = CType(SettingsReader.GetFlag(68892), DevComponents.DotNetBar.eDotNetBarStyle)
        Me.btnSelectUsers2.TabIndex = SettingsReader.GetFlag(68896)
        Me.btnSelectUsers2.Tooltip_Text_If_Any = ResourceStrings.GetString(157407)
        '
        'btnApplyToSelectedGroupMembers
        '
        Me.btnApplyToSelectedGroupMembers.AccessibleRole = CType(SettingsReader.GetFlag(68900), System.Windows.Forms.AccessibleRole)
        Me.btnApplyToSelectedGroupMembers.Anchor = CType(SettingsReader.GetFlag(68904), System.Windows.Forms.AnchorStyles)
        Me.btnApplyToSelectedGroupMembers.ColorTable = CType(SettingsReader.GetFlag(68908), DevComponents.DotNetBar.eButtonColor)
        Me.btnApplyToSelectedGroupMembers.Location = New System.Drawing.Point(SettingsReader.GetFlag(68912), SettingsReader.GetFlag(68916))
        Me.btnApplyToSelectedGroupMembers.Name = "btnApplyToSelectedGroupMembers"
        Me.btnApplyToSelectedGroupMembers.Size = New System.Drawing.Size(SettingsReader.GetFlag(68920), SettingsReader.GetFlag(68924))
        Me.btnApplyToSelectedGroupMembers.Style = CType(SettingsReader.GetFlag(68928), DevComponents.DotNetBar.eDotNetBarStyle)
        Me.btnApplyToSelectedGroupMembers.TabIndex = SettingsReader.GetFlag(68932)
        Me.btnApplyToSelectedGroupMembers.Tooltip_Text_If_Any = ResourceStrings.GetString(233805)
        '
        'btnDeleteUser
        '
        Me.btnDeleteUser.AccessibleRole = CType(SettingsReader.GetFlag(68936), System.Windows.Forms.AccessibleRole)
        Me.btnDeleteUser.Anchor = CType(SettingsReader.GetFlag(68940), System.Windows.Forms.AnchorStyles)
        Me.btnDeleteUser.ColorTable = CType(SettingsReader.GetFlag(68944), DevComponents.DotNetBar.eButtonColor)
        Me.btnDeleteUser.Location = New System.Drawing.Point(SettingsReader.GetFlag(68948), SettingsReader.GetFlag(68952))
        Me.btnDeleteUser.Name = "btnDeleteUser"
        Me.btnDeleteUser.Size = New System.Drawing.Size(SettingsReader.GetFlag(68956), SettingsReader.GetFlag(68960))
        Me.btnDeleteUser.Style = CType(SettingsReader.GetFlag(68964), DevComponents.DotNetBar.eDotNetBarStyle)
        Me.btnDeleteUser.SubItems.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.ButtonItem1})
        Me.btnDeleteUser.TabIndex = SettingsReader.GetFlag(68976)
        Me.btnDeleteUser.Tooltip_Text_If_Any = ResourceStrings.GetString(233837)
        '
        'ButtonItem1
        '
        Me.ButtonItem1.GlobalItem = False
        Me.ButtonItem1.Image = Singletons.InstanceHolder00618.Create()
        Me.ButtonItem1.Name = "ButtonItem1"
        Me.ButtonItem1.Text = "Report Runner Objects"
        '
        'GroupBox3
        '
        Me.GroupBox3.Anchor = CType(SettingsReader.GetFlag(68984), System.Windows.Forms.AnchorStyles)
        Me.GroupBox3.Controls.Add(Me.SearchResultsDataGridView)
        Me.GroupBox3.Location = New System.Drawing.Point(SettingsReader.GetFlag(68988), SettingsReader.GetFlag(68992))
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(SettingsReader.GetFlag(68996), SettingsReader.GetFlag(69000))
        Me.GroupBox3.TabIndex = SettingsReader.GetFlag(69004)
        Me.GroupBox3.TabStop = False
        '
        'SearchResultsDataGridView
        '
        Me.SearchResultsDataGridView.AllowUserToAddRows = SettingsReader.GetFlag(69012) <> 0
        Me.SearchResultsDataGridView.AllowUserToDeleteRows = SettingsReader.GetFlag(69016) <> 0
        Me.SearchResultsDataGridView.AllowUserToResizeRows = SettingsReader.GetFlag(69020) <> 0
        Me.SearchResultsDataGridView.Anchor = CType(SettingsReader.GetFlag(69024), System.Windows.Forms.AnchorStyles)
        Me.SearchResultsDataGridView.ColumnHeadersHeightSizeMode = CType(SettingsReader.GetFlag(69028), System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode)
        Me.SearchResultsDataGridView.EditMode = CType(SettingsReader.GetFlag(69032), System.Windows.Forms.DataGridViewEditMode)
        Me.SearchResultsDataGridView.Location = New System.Drawing.Point(SettingsReader.GetFlag(69036), SettingsReader.GetFlag(69040))
        Me.SearchResultsDataGridView.MultiSelect = SettingsReader.GetFlag(69044) <> 0
        Me.SearchResultsDataGridView.Name = "SearchResultsDataGridView"
        Me.SearchResultsDataGridView.ReadOnly = SettingsReader.GetFlag(69048) <> 0
        Me.SearchResultsDataGridView.ScrollBars = CType(SettingsReader.GetFlag(69052), System.Windows.Forms.ScrollBars)
        Me.SearchResultsDataGridView.SelectionMode = CType(SettingsReader.GetFlag(69056), System.Windows.Forms.DataGridViewSelectionMode)
        Me.SearchResultsDataGridView.Size = New System.Drawing.Size(SettingsReader.GetFlag(69060), SettingsReader.GetFlag(69064))
        Me.SearchResultsDataGridView.StandardTab = SettingsReader.GetFlag(69068) <> 0
        Me.SearchResultsDataGridView.TabIndex = SettingsReader.GetFlag(69072)
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font(ResourceStrings.GetString(108912), SettingsReader.GetFloat(69076), CType(SettingsReader.GetFlag(69080), System.Drawing.FontStyle), CType(SettingsReader.GetFlag(69084), System.Drawing.GraphicsUnit), CType(SettingsReader.GetFlag(69088), Byte))
        Me.Label2.Location = New System.Drawing.Point(SettingsReader.GetFlag(69092), SettingsReader.GetFlag(69096))
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(SettingsReader.GetFlag(69100), SettingsReader.GetFlag(69104))
        Me.Label2.TabIndex = SettingsReader.GetFlag(69108)
        Me.Label2.Text = ResourceStrings.GetString(200743)
        Me.Label2.TextAlign = CType(SettingsReader.GetFlag(69112), System.Drawing.ContentAlignment)
        '
        'jnButtonControl1
        '
        Me.jnButtonControl1.AccessibleRole = CType(SettingsReader.GetFlag(69116), System.Windows.Forms.AccessibleRole)
        Me.jnButtonControl1.Anchor = CType(SettingsReader.GetFlag(69120), System.Windows.Forms.AnchorStyles)
        Me.jnButtonControl1.ColorTable = CType(SettingsReader.GetFlag(69124), DevComponents.DotNetBar.eButtonColor)
        Me.jnButtonControl1.Location = New System.Drawing.Point(SettingsReader.GetFlag(69128), SettingsReader.GetFlag(69132))
        Me.jnButtonControl1.Name = "jnButtonControl1"
        Me.jnButtonControl1.Size = New System.Drawing.Size(SettingsReader.GetFlag(69136), SettingsReader.GetFlag(69140))
        Me.jnButtonControl1.Style = CType(SettingsReader.GetFlag(69144), DevComponents.DotNetBar.eDotNetBarStyle)
        Me.jnButtonControl1.TabIndex = SettingsReader.GetFlag(69148)
        Me.jnButtonControl1.Visible = SettingsReader.GetFlag(69152) <> 0
        Me.jnButtonControl1.Tooltip_Text_If_Any = ResourceStrings.GetString(308539)
        '
        'jnButtonControl2
        '
        Me.jnButtonControl2.AccessibleRole = CType(SettingsReader.GetFlag(69156), System.Windows.Forms.AccessibleRole)
        Me.jnButtonControl2.Anchor = CType(SettingsReader.GetFlag(69160), System.Windows.Forms.AnchorStyles)
        Me.jnButtonControl2.ColorTable = CType(SettingsReader.GetFlag(69164), DevComponents.DotNetBar.eButtonColor)
        Me.jnButtonControl2.Location = New System.Drawing.Point(SettingsReader.GetFlag(69168), SettingsReader.GetFlag(69172))
        Me.jnButtonControl2.Name = "jnButtonControl2"
        Me.jnButtonControl2.Size = New System.Drawing.Size(SettingsReader.GetFlag(69176), SettingsReader.GetFlag(69180))
        Me.jnButtonControl2.Style = CType(SettingsReader.GetFlag(69184), DevComponents.DotNetBar.eDotNetBarStyle)
        Me.jnButtonControl2.TabIndex = SettingsReader.GetFlag(69188)
        Me.jnButtonControl2.Visible = SettingsReader.GetFlag(69192) <> 0
        Me.jnButtonControl2.Tooltip_Text_If_Any = ResourceStrings.GetString(184848)
        '
        'frmMireNiaAdminGroupsAndUsersList
        '
        Me.AcceptButton = Me.btnWindowClose
        Me.AutoScaleDimensions = New System.Drawing.SizeF(SettingsReader.GetFloat(69196), SettingsReader.GetFloat(69200))
        Me.AutoScaleMode = CType(SettingsReader.GetFlag(69204), System.Windows.Forms.AutoScaleMode)
        Me.BackColor = System.Drawing.Color.FromArgb(SettingsReader.GetFlag(69208), SettingsReader.GetFlag(69212), SettingsReader.GetFlag(69216))
        Me.CaptionFont = New System.Drawing.Font(ResourceStrings.GetString(108912), SettingsReader.GetFloat(69220), CType(SettingsReader.GetFlag(69224), System.Drawing.FontStyle), CType(SettingsReader.GetFlag(69228), System.Drawing.GraphicsUnit), CType(SettingsReader.GetFlag(69232), Byte))
        Me.ClientSize = New System.Drawing.Size(1493, 957)
        Me.ControlBox = False
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.TopPanel)
        Me.FormBorderStyle = CType(SettingsReader.GetFlag(69248), System.Windows.Forms.FormBorderStyle)
        Me.KeyPreview = True
        Me.MaximizeBox = SettingsReader.GetFlag(69256) <> 0
        Me.Name = "frmMireNiaAdminGroupsAndUsersList"
        Me.SizeGripStyle = CType(SettingsReader.GetFlag(69260), System.Windows.Forms.SizeGripStyle)
        Me.StartPosition = CType(SettingsReader.GetFlag(69264), System.Windows.Forms.FormStartPosition)
        Me.Text = ResourceStrings.GetString(316760)
        Me.TopPanel.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.GroupBox3.ResumeLayout(False)
        CType(Me.SearchResultsDataGridView, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
End Class
