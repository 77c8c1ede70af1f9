Partial Class frmJNRRDReportsAssistant
    Inherits DevComponents.DotNetBar.Office2007Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmJNRRDReportsAssistant))
        Me.ss_BottomStatusStrip = New System.Windows.Forms.StatusStrip()
        Me.lblRowCounter = New System.Windows.Forms.ToolStripStatusLabel()
        Me.lblStatusBarMessage_Actual = New System.Windows.Forms.ToolStripStatusLabel()
        Me.pnlBottomStatusSstrip = New DevComponents.DotNetBar.PanelEx()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.pnlDynamicGraphic = New DevComponents.DotNetBar.PanelEx()
        Me.pnlDynamicContainer = New System.Windows.Forms.SplitContainer()
        Me.pnlTopTabHeaders = New System.Windows.Forms.Panel()
        Me.pnlDetailedTabs = New System.Windows.Forms.SplitContainer()
        Me.TabControl = New DevComponents.DotNetBar.TabControl()
        Me.tabDatabases = New DevComponents.DotNetBar.TabControlPanel()
        Me.dgvDatabase = New DevComponents.DotNetBar.Controls.DataGridViewX()
        Me.tabDatabase = New DevComponents.DotNetBar.TabItem(Me.components)
        Me.tabQuery = New DevComponents.DotNetBar.TabControlPanel()
        Me.dgvQuery = New DevComponents.DotNetBar.Controls.DataGridViewX()
        Me.tabQueryStats = New DevComponents.DotNetBar.TabItem(Me.components)
        Me.tabParameter = New DevComponents.DotNetBar.TabControlPanel()
        Me.dgvParameter = New DevComponents.DotNetBar.Controls.DataGridViewX()
        Me.tabParameters = New DevComponents.DotNetBar.TabItem(Me.components)
        Me.tabFormPanels = New DevComponents.DotNetBar.TabControlPanel()
        Me.dgvFormPanel = New DevComponents.DotNetBar.Controls.DataGridViewX()
        Me.tabFormPanels_ = New DevComponents.DotNetBar.TabItem(Me.components)
        Me.tabReports = New DevComponents.DotNetBar.TabControlPanel()
        Me.dgvDuplicateReportsForLaunchByQuery = New DevComponents.DotNetBar.Controls.DataGridViewX()
        Me.tabReports_ = New DevComponents.DotNetBar.TabItem(Me.components)
        Me.tabSystemVtables = New DevComponents.DotNetBar.TabControlPanel()
        Me.dgvSystemVtables = New DevComponents.DotNetBar.Controls.DataGridViewX()
        Me.tabSystemVtable_ = New DevComponents.DotNetBar.TabItem(Me.components)
        Me.pnlPresentationDoc = New DevComponents.DotNetBar.PanelEx()
        Me.lblPresenationDoc = New DevComponents.DotNetBar.LabelX()
        Me.txtPresentationDoc = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.TRv = New DevComponents.DotNetBar.Controls.ComboTree()
        Me.pnlMainForm = New DevComponents.DotNetBar.PanelEx()
        Me.cmStrip = New DevComponents.DotNetBar.ContextMenuBar()
        Me.cmStrip_Name = New DevComponents.DotNetBar.ButtonItem()
        Me.lblComboTree = New DevComponents.DotNetBar.LabelX()
        Me.pnlRecordSEL_tText = New DevComponents.DotNetBar.PanelEx()
        CType(Me.ss_BottomStatusStrip, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlBottomStatusSstrip.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        CType(Me.pnlDynamicContainer, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlDynamicContainer.SuspendLayout()
        CType(Me.pnlDetailedTabs, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlDetailedTabs.Panel1.SuspendLayout()
        Me.pnlDetailedTabs.Panel2.SuspendLayout()
        Me.pnlDetailedTabs.SuspendLayout()
        CType(Me.TabControl, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabControl.SuspendLayout()
        Me.tabDatabases.SuspendLayout()
        CType(Me.dgvDatabase, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabQuery.SuspendLayout()
        CType(Me.dgvQuery, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabParameter.SuspendLayout()
        CType(Me.dgvParameter, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabFormPanels.SuspendLayout()
        CType(Me.dgvFormPanel, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabReports.SuspendLayout()
        CType(Me.dgvDuplicateReportsForLaunchByQuery, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabSystemVtables.SuspendLayout()
        CType(Me.dgvSystemVtables, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlPresentationDoc.SuspendLayout()
        CType(Me.TRv, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlMainForm.SuspendLayout()
        CType(Me.cmStrip, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlRecordSEL_tText.SuspendLayout()
        Me.SuspendLayout()
        'ss_BottomStatusStrip
        Me.ss_BottomStatusStrip.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ss_BottomStatusStrip.ImageScalingSize = New System.Drawing.Size(24, 24)
        Me.ss_BottomStatusStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.lblRowCounter, Me.lblStatusBarMessage_Actual})
        Me.ss_BottomStatusStrip.Location = New System.Drawing.Point(334, 3)
        Me.ss_BottomStatusStrip.Name = "ss_BottomStatusStrip"
        Me.ss_BottomStatusStrip.Size = New System.Drawing.Size(3267, 31)
        Me.ss_BottomStatusStrip.TabIndex = 973
        Me.ss_BottomStatusStrip.Text = "StatusStrip1"
        Me.ss_BottomStatusStrip.Visible = False
        'lblRowCounter
        Me.lblRowCounter.BorderSides = CType((((System.Windows.Forms.ToolStripStatusLabelBorderSides.Left Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Top) _
            Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Right) _
            Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Bottom), System.Windows.Forms.ToolStripStatusLabelBorderSides)
        Me.lblRowCounter.Name = "lblRowCounter"
        Me.lblRowCounter.Size = New System.Drawing.Size(187, 25)
        Me.lblRowCounter.Text = "ToolStripStatusLabel1"
        'lblStatusBarMessage_Actual
        Me.lblStatusBarMessage_Actual.BorderSides = CType((((System.Windows.Forms.ToolStripStatusLabelBorderSides.Left Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Top) _
            Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Right) _
            Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Bottom), System.Windows.Forms.ToolStripStatusLabelBorderSides)
        Me.lblStatusBarMessage_Actual.Name = "lblStatusBarMessage_Actual"
        Me.lblStatusBarMessage_Actual.Size = New System.Drawing.Size(187, 25)
        Me.lblStatusBarMessage_Actual.Spring = True
        Me.lblStatusBarMessage_Actual.Text = "ToolStripStatusLabel1"
        'pnlBottomStatusSstrip
        Me.pnlBottomStatusSstrip.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.pnlBottomStatusSstrip.CanvasColor = System.Drawing.SystemColors.Control
        Me.pnlBottomStatusSstrip.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.pnlBottomStatusSstrip.Controls.Add(Me.TableLayoutPanel1)
        Me.pnlBottomStatusSstrip.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlBottomStatusSstrip.Location = New System.Drawing.Point(0, 1251)
        Me.pnlBottomStatusSstrip.Name = "pnlBottomStatusSstrip"
        Me.pnlBottomStatusSstrip.Size = New System.Drawing.Size(3600, 37)
        Me.pnlBottomStatusSstrip.Style.Alignment = System.Drawing.StringAlignment.Center
        Me.pnlBottomStatusSstrip.Style.BackColor1.Color = System.Drawing.SystemColors.Control
        Me.pnlBottomStatusSstrip.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.pnlBottomStatusSstrip.Style.BorderColor.Color = System.Drawing.SystemColors.Control
        Me.pnlBottomStatusSstrip.Style.ForeColor.Color = System.Drawing.SystemColors.ControlText
        Me.pnlBottomStatusSstrip.Style.GradientAngle = 90
        Me.pnlBottomStatusSstrip.StyleMouseDown.Alignment = System.Drawing.StringAlignment.Center
        Me.pnlBottomStatusSstrip.StyleMouseDown.BackColor.Color = System.Drawing.Color.FromArgb(CType(CType(186, Byte), Integer), CType(CType(194, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.pnlBottomStatusSstrip.StyleMouseDown.BackColor2.Color = System.Drawing.Color.BlueViolet
        Me.pnlBottomStatusSstrip.TabIndex = 977
        'TableLayoutPanel1
        Me.TableLayoutPanel1.ColumnCount = 4
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 311.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.ss_BottomStatusStrip, 2, 0)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(3600, 37)
        Me.TableLayoutPanel1.TabIndex = 977
        'pnlDynamicGraphic
        Me.pnlDynamicGraphic.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.pnlDynamicGraphic.CanvasColor = System.Drawing.SystemColors.Control
        Me.pnlDynamicGraphic.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.pnlDynamicGraphic.Dock = System.Windows.Forms.DockStyle.Left
        Me.pnlDynamicGraphic.Location = New System.Drawing.Point(0, 0)
        Me.pnlDynamicGraphic.Name = "pnlDynamicGraphic"
        Me.pnlDynamicGraphic.Size = New System.Drawing.Size(100, 1251)
        Me.pnlDynamicGraphic.Style.Alignment = System.Drawing.StringAlignment.Center
        Me.pnlDynamicGraphic.Style.BackColor1.Color = System.Drawing.SystemColors.Control
        Me.pnlDynamicGraphic.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.pnlDynamicGraphic.Style.BorderColor.Color = System.Drawing.SystemColors.Control
        Me.pnlDynamicGraphic.Style.ForeColor.Color = System.Drawing.SystemColors.ControlText
        Me.pnlDynamicGraphic.Style.GradientAngle = 90
        Me.pnlDynamicGraphic.StyleMouseDown.Alignment = System.Drawing.StringAlignment.Center
        Me.pnlDynamicGraphic.StyleMouseDown.BackColor.Color = System.Drawing.Color.FromArgb(CType(CType(186, Byte), Integer), CType(CType(194, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.pnlDynamicGraphic.StyleMouseDown.BackColor2.Color = System.Drawing.Color.BlueViolet
        Me.pnlDynamicGraphic.TabIndex = 983
        'pnlDynamicContainer
        Me.pnlDynamicContainer.BackColor = System.Drawing.SystemColors.Control
        Me.pnlDynamicContainer.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlDynamicContainer.FixedPanel = System.Windows.Forms.FixedPanel.Panel2
        Me.pnlDynamicContainer.Location = New System.Drawing.Point(0, 0)
        Me.pnlDynamicContainer.Name = "pnlDynamicContainer"
        Me.pnlDynamicContainer.Orientation = System.Windows.Forms.Orientation.Horizontal
        'pnlDynamicContainer.Panel1
        Me.pnlDynamicContainer.Panel1.BackColor = System.Drawing.Color.LightSteelBlue
        'pnlDynamicContainer.Panel2
        Me.pnlDynamicContainer.Panel2.BackColor = System.Drawing.Color.LightSteelBlue
        Me.pnlDynamicContainer.Panel2.Visible = False
        Me.pnlDynamicContainer.Size = New System.Drawing.Size(3600, 1251)
        Me.pnlDynamicContainer.SplitterDistance = 1001
        Me.pnlDynamicContainer.TabIndex = 0
        'pnlTopTabHeaders
        Me.pnlTopTabHeaders.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlTopTabHeaders.Location = New System.Drawing.Point(0, 0)
        Me.pnlTopTabHeaders.MinimumSize = New System.Drawing.Size(0, 25)
        Me.pnlTopTabHeaders.Name = "pnlTopTabHeaders"
        Me.pnlTopTabHeaders.Size = New System.Drawing.Size(3068, 28)
        Me.pnlTopTabHeaders.TabIndex = 0
        'pnlDetailedTabs
        Me.pnlDetailedTabs.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlDetailedTabs.FixedPanel = System.Windows.Forms.FixedPanel.Panel1
        Me.pnlDetailedTabs.Location = New System.Drawing.Point(0, 0)
        Me.pnlDetailedTabs.Name = "pnlDetailedTabs"
        Me.pnlDetailedTabs.Orientation = System.Windows.Forms.Orientation.Horizontal
        'pnlDetailedTabs.Panel1
        Me.pnlDetailedTabs.Panel1.BackColor = System.Drawing.Color.LightSteelBlue
        Me.pnlDetailedTabs.Panel1.Controls.Add(Me.pnlTopTabHeaders)
        'pnlDetailedTabs.Panel2
        Me.pnlDetailedTabs.Panel2.BackColor = System.Drawing.Color.LightSteelBlue
        Me.pnlDetailedTabs.Panel2.Controls.Add(Me.TabControl)
        Me.pnlDetailedTabs.Size = New System.Drawing.Size(3600, 1001)
        Me.pnlDetailedTabs.SplitterDistance = 28
        Me.pnlDetailedTabs.TabIndex = 0
        'TabControl
        Me.TabControl.CanReorderTabs = True
        Me.TabControl.Controls.Add(Me.tabDatabases)
        Me.TabControl.Controls.Add(Me.tabQuery)
        Me.TabControl.Controls.Add(Me.tabParameter)
        Me.TabControl.Controls.Add(Me.tabFormPanels)
        Me.TabControl.Controls.Add(Me.tabReports)
        Me.TabControl.Controls.Add(Me.tabSystemVtables)
        Me.TabControl.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControl.Location = New System.Drawing.Point(0, 0)
        Me.TabControl.Name = "TabControl"
        Me.TabControl.SelectedTabFont = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold)
        Me.TabControl.SelectedTabIndex = 1
        Me.TabControl.Size = New System.Drawing.Size(3600, 969)
        Me.TabControl.Style = DevComponents.DotNetBar.eTabStripStyle.Office2007Document
        Me.TabControl.TabAlignment = DevComponents.DotNetBar.eTabStripAlignment.Top
        Me.TabControl.TabIndex = 933
        Me.TabControl.Tabs.Add(Me.tabDatabase)
        Me.TabControl.Tabs.Add(Me.tabQueryStats)
        Me.TabControl.Tabs.Add(Me.tabParameters)
        Me.TabControl.Tabs.Add(Me.tabFormPanels_)
        Me.TabControl.Tabs.Add(Me.tabReports_)
        Me.TabControl.Tabs.Add(Me.tabSystemVtable_)
        Me.TabControl.Text = "TabControl3"
        'tabDatabases
        Me.tabDatabases.Controls.Add(Me.dgvDatabase)
        Me.tabDatabases.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tabDatabases.Location = New System.Drawing.Point(0, 27)
        Me.tabDatabases.Name = "tabDatabases"
        Me.tabDatabases.Padding = New System.Windows.Forms.Padding(1)
        Me.tabDatabases.Size = New System.Drawing.Size(3600, 942)
        Me.tabDatabases.Style.BackColor1.Color = System.Drawing.SystemColors.Control
        Me.tabDatabases.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.tabDatabases.Style.BorderColor.Color = System.Drawing.Color.FromArgb(CType(CType(127, Byte), Integer), CType(CType(157, Byte), Integer), CType(CType(185, Byte), Integer))
        Me.tabDatabases.Style.BorderSide = CType(((DevComponents.DotNetBar.eBorderSide.Left Or DevComponents.DotNetBar.eBorderSide.Top) _
            Or DevComponents.DotNetBar.eBorderSide.Right), DevComponents.DotNetBar.eBorderSide)
        Me.tabDatabases.Style.GradientAngle = 90
        Me.tabDatabases.TabIndex = 1
        Me.tabDatabases.TabItem = Me.tabDatabase
        'dgvDatabase
        Me.dgvDatabase.AllowUserToAddRows = False
        Me.dgvDatabase.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgvDatabase.Location = New System.Drawing.Point(1, 1)
        Me.dgvDatabase.Name = "dgvDatabase"
        Me.dgvDatabase.Size = New System.Drawing.Size(3598, 940)
        Me.dgvDatabase.TabIndex = 0
        'tabDatabase
        Me.tabDatabase.AttachedControl = Me.tabDatabases
        Me.tabDatabase.Name = "tabDatabase"
        Me.tabDatabase.Text = "Databases"
        'tabQuery
        Me.tabQuery.Controls.Add(Me.dgvQuery)
        Me.tabQuery.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tabQuery.Location = New System.Drawing.Point(0, 27)
        Me.tabQuery.Name = "tabQuery"
        Me.tabQuery.Padding = New System.Windows.Forms.Padding(1)
        Me.tabQuery.Size = New System.Drawing.Size(3600, 942)
        Me.tabQuery.Style.BackColor1.Color = System.Drawing.SystemColors.Control
        Me.tabQuery.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.tabQuery.Style.BorderColor.Color = System.Drawing.Color.FromArgb(CType(CType(127, Byte), Integer), CType(CType(157, Byte), Integer), CType(CType(185, Byte), Integer))
        Me.tabQuery.Style.BorderSide = CType(((DevComponents.DotNetBar.eBorderSide.Left Or DevComponents.DotNetBar.eBorderSide.Top) _
            Or DevComponents.DotNetBar.eBorderSide.Right), DevComponents.DotNetBar.eBorderSide)
        Me.tabQuery.Style.GradientAngle = 90
        Me.tabQuery.TabIndex = 2
        Me.tabQuery.TabItem = Me.tabQueryStats
        'dgvQuery
        Me.dgvQuery.AllowUserToAddRows = False
        Me.dgvQuery.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgvQuery.Location = New System.Drawing.Point(1, 1)
        Me.dgvQuery.Name = "dgvQuery"
        Me.dgvQuery.Size = New System.Drawing.Size(3598, 940)
        Me.dgvQuery.TabIndex = 0
        'tabQueryStats
        Me.tabQueryStats.AttachedControl = Me.tabQuery
        Me.tabQueryStats.Name = "tabQueryStats"
        Me.tabQueryStats.Text = "Query Queue"
        'tabParameter
        Me.tabParameter.Controls.Add(Me.dgvParameter)
        Me.tabParameter.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tabParameter.Location = New System.Drawing.Point(0, 27)
        Me.tabParameter.Name = "tabParameter"
        Me.tabParameter.Padding = New System.Windows.Forms.Padding(1)
        Me.tabParameter.Size = New System.Drawing.Size(3600, 942)
        Me.tabParameter.Style.BackColor1.Color = System.Drawing.SystemColors.Control
        Me.tabParameter.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.tabParameter.Style.BorderColor.Color = System.Drawing.Color.FromArgb(CType(CType(127, Byte), Integer), CType(CType(157, Byte), Integer), CType(CType(185, Byte), Integer))
        Me.tabParameter.Style.BorderSide = CType(((DevComponents.DotNetBar.eBorderSide.Left Or DevComponents.DotNetBar.eBorderSide.Top) _
            Or DevComponents.DotNetBar.eBorderSide.Right), DevComponents.DotNetBar.eBorderSide)
        Me.tabParameter.Style.GradientAngle = 90
        Me.tabParameter.TabIndex = 3
        Me.tabParameter.TabItem = Me.tabParameters
        'dgvParameter
        Me.dgvParameter.AllowUserToAddRows = False
        Me.dgvParameter.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgvParameter.Location = New System.Drawing.Point(1, 1)
        Me.dgvParameter.Name = "dgvParameter"
        Me.dgvParameter.Size = New System.Drawing.Size(3598, 940)
        Me.dgvParameter.TabIndex = 0
        'tabParameters
        Me.tabParameters.AttachedControl = Me.tabParameter
        Me.tabParameters.Name = "tabParameters"
        Me.tabParameters.Text = "Parameters"
        'tabFormPanels
        Me.tabFormPanels.Controls.Add(Me.dgvFormPanel)
        Me.tabFormPanels.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tabFormPanels.Location = New System.Drawing.Point(0, 27)
        Me.tabFormPanels.Name = "tabFormPanels"
        Me.tabFormPanels.Padding = New System.Windows.Forms.Padding(1)
        Me.tabFormPanels.Size = New System.Drawing.Size(3600, 942)
        Me.tabFormPanels.Style.BackColor1.Color = System.Drawing.SystemColors.Control
        Me.tabFormPanels.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.tabFormPanels.Style.BorderColor.Color = System.Drawing.Color.FromArgb(CType(CType(127, Byte), Integer), CType(CType(157, Byte), Integer), CType(CType(185, Byte), Integer))
        Me.tabFormPanels.Style.BorderSide = CType(((DevComponents.DotNetBar.eBorderSide.Left Or DevComponents.DotNetBar.eBorderSide.Top) _
            Or DevComponents.DotNetBar.eBorderSide.Right), DevComponents.DotNetBar.eBorderSide)
        Me.tabFormPanels.Style.GradientAngle = 90
        Me.tabFormPanels.TabIndex = 4
        Me.tabFormPanels.TabItem = Me.tabFormPanels_
        'dgvFormPanel
        Me.dgvFormPanel.AllowUserToAddRows = False
        Me.dgvFormPanel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgvFormPanel.Location = New System.Drawing.Point(1, 1)
        Me.dgvFormPanel.Name = "dgvFormPanel"
        Me.dgvFormPanel.Size = New System.Drawing.Size(3598, 940)
        Me.dgvFormPanel.TabIndex = 0
        'tabFormPanels_
        Me.tabFormPanels_.AttachedControl = Me.tabFormPanels
        Me.tabFormPanels_.Name = "tabFormPanels_"
        Me.tabFormPanels_.Text = "Form Panels"
        'tabReports
        Me.tabReports.Controls.Add(Me.dgvDuplicateReportsForLaunchByQuery)
        Me.tabReports.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tabReports.Location = New System.Drawing.Point(0, 27)
        Me.tabReports.Name = "tabReports"
        Me.tabReports.Padding = New System.Windows.Forms.Padding(1)
        Me.tabReports.Size = New System.Drawing.Size(3600, 942)
        Me.tabReports.Style.BackColor1.Color = System.Drawing.SystemColors.Control
        Me.tabReports.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.tabReports.Style.BorderColor.Color = System.Drawing.Color.FromArgb(CType(CType(127, Byte), Integer), CType(CType(157, Byte), Integer), CType(CType(185, Byte), Integer))
        Me.tabReports.Style.BorderSide = CType(((DevComponents.DotNetBar.eBorderSide.Left Or DevComponents.DotNetBar.eBorderSide.Top) _
            Or DevComponents.DotNetBar.eBorderSide.Right), DevComponents.DotNetBar.eBorderSide)
        Me.tabReports.Style.GradientAngle = 90
        Me.tabReports.TabIndex = 5
        Me.tabReports.TabItem = Me.tabReports_
        'dgvDuplicateReportsForLaunchByQuery
        Me.dgvDuplicateReportsForLaunchByQuery.AllowUserToAddRows = False
        Me.dgvDuplicateReportsForLaunchByQuery.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgvDuplicateReportsForLaunchByQuery.Location = New System.Drawing.Point(1, 1)
        Me.dgvDuplicateReportsForLaunchByQuery.Name = "dgvDuplicateReportsForLaunchByQuery"
        Me.dgvDuplicateReportsForLaunchByQuery.Size = New System.Drawing.Size(3598, 940)
        Me.dgvDuplicateReportsForLaunchByQuery.TabIndex = 0
        'tabReports_
        Me.tabReports_.AttachedControl = Me.tabReports
        Me.tabReports_.Name = "tabReports_"
        Me.tabReports_.Text = "Shared Reports"
        'tabSystemVtables
        Me.tabSystemVtables.Controls.Add(Me.dgvSystemVtables)
        Me.tabSystemVtables.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tabSystemVtables.Location = New System.Drawing.Point(0, 27)
        Me.tabSystemVtables.Name = "tabSystemVtables"
        Me.tabSystemVtables.Padding = New System.Windows.Forms.Padding(1)
        Me.tabSystemVtables.Size = New System.Drawing.Size(3600, 942)
        Me.tabSystemVtables.Style.BackColor1.Color = System.Drawing.SystemColors.Control
        Me.tabSystemVtables.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.tabSystemVtables.Style.BorderColor.Color = System.Drawing.Color.FromArgb(CType(CType(127, Byte), Integer), CType(CType(157, Byte), Integer), CType(CType(185, Byte), Integer))
        Me.tabSystemVtables.Style.BorderSide = CType(((DevComponents.DotNetBar.eBorderSide.Left Or DevComponents.DotNetBar.eBorderSide.Top) _
            Or DevComponents.DotNetBar.eBorderSide.Right), DevComponents.DotNetBar.eBorderSide)
        Me.tabSystemVtables.Style.GradientAngle = 90
        Me.tabSystemVtables.TabIndex = 6
        Me.tabSystemVtables.TabItem = Me.tabSystemVtable_
        'dgvSystemVtables
        Me.dgvSystemVtables.AllowUserToAddRows = False
        Me.dgvSystemVtables.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgvSystemVtables.Location = New System.Drawing.Point(1, 1)
        Me.dgvSystemVtables.Name = "dgvSystemVtables"
        Me.dgvSystemVtables.Size = New System.Drawing.Size(3598, 940)
        Me.dgvSystemVtables.TabIndex = 0
        'tabSystemVtable_
        Me.tabSystemVtable_.AttachedControl = Me.tabSystemVtables
        Me.tabSystemVtable_.Name = "tabSystemVtable_"
        Me.tabSystemVtable_.Text = "System Vtables"
        'pnlPresentationDoc
        Me.pnlPresentationDoc.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.pnlPresentationDoc.CanvasColor = System.Drawing.SystemColors.Control
        Me.pnlPresentationDoc.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.pnlPresentationDoc.Controls.Add(Me.lblPresenationDoc)
        Me.pnlPresentationDoc.Controls.Add(Me.txtPresentationDoc)
        Me.pnlPresentationDoc.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlPresentationDoc.Location = New System.Drawing.Point(2136, 0)
        Me.pnlPresentationDoc.Name = "pnlPresentationDoc"
        Me.pnlPresentationDoc.Size = New System.Drawing.Size(1218, 27)
        Me.pnlPresentationDoc.Style.Alignment = System.Drawing.StringAlignment.Center
        Me.pnlPresentationDoc.Style.BackColor1.Color = System.Drawing.SystemColors.Control
        Me.pnlPresentationDoc.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.pnlPresentationDoc.Style.BorderColor.Color = System.Drawing.SystemColors.Control
        Me.pnlPresentationDoc.Style.ForeColor.Color = System.Drawing.SystemColors.ControlText
        Me.pnlPresentationDoc.Style.GradientAngle = 90
        Me.pnlPresentationDoc.StyleMouseDown.Alignment = System.Drawing.StringAlignment.Center
        Me.pnlPresentationDoc.StyleMouseDown.BackColor.Color = System.Drawing.Color.FromArgb(CType(CType(186, Byte), Integer), CType(CType(194, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.pnlPresentationDoc.StyleMouseDown.BackColor2.Color = System.Drawing.Color.BlueViolet
        Me.pnlPresentationDoc.TabIndex = 1001
        'lblPresenationDoc
        Me.lblPresenationDoc.BackgroundStyle.Class = ""
        Me.lblPresenationDoc.Dock = System.Windows.Forms.DockStyle.Left
        Me.lblPresenationDoc.Location = New System.Drawing.Point(0, 0)
        Me.lblPresenationDoc.Name = "lblPresenationDoc"
        Me.lblPresenationDoc.Size = New System.Drawing.Size(50, 27)
        Me.lblPresenationDoc.TabIndex = 932
        Me.lblPresenationDoc.Text = "<b>Doc</b>"
        'txtPresentationDoc
        Me.txtPresentationDoc.BackColor = System.Drawing.Color.WhiteSmoke
        Me.txtPresentationDoc.Border.Class = "TextBoxBorder"
        Me.txtPresentationDoc.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtPresentationDoc.ButtonClear.Visible = True
        Me.txtPresentationDoc.ButtonCustom2.Visible = True
        Me.txtPresentationDoc.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtPresentationDoc.Location = New System.Drawing.Point(0, 0)
        Me.txtPresentationDoc.Name = "txtPresentationDoc"
        Me.txtPresentationDoc.Size = New System.Drawing.Size(1218, 23)
        Me.txtPresentationDoc.TabIndex = 1
        'TRv
        Me.TRv.AutoScroll = True
        Me.TRv.BackColor = System.Drawing.Color.WhiteSmoke
        Me.TRv.ButtonCustom.Image = Global.Report_Runner.My.Resources.Resources.select_by_query
        Me.TRv.ButtonCustom.Tooltip = "QUery the Actual FOrm We Selected For Data"
        Me.TRv.ButtonCustom.Visible = True
        Me.TRv.ButtonCustom2.Image = Global.Report_Runner.My.Resources.Resources.Open
        Me.TRv.ButtonCustom2.Tooltip = "Open the Form We left off With Last Time"
        Me.TRv.ButtonCustom2.Visible = True
        Me.TRv.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TRv.Location = New System.Drawing.Point(0, 0)
        Me.TRv.Name = "TRv"
        Me.TRv.Size = New System.Drawing.Size(2136, 27)
        Me.TRv.TabIndex = 0
        'pnlMainForm
        Me.pnlMainForm.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.pnlMainForm.CanvasColor = System.Drawing.SystemColors.Control
        Me.pnlMainForm.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.pnlMainForm.Controls.Add(Me.cmStrip)
        Me.pnlMainForm.Controls.Add(Me.lblComboTree)
        Me.pnlMainForm.Controls.Add(Me.pnlRecordSEL_tText)
        Me.pnlMainForm.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlMainForm.Location = New System.Drawing.Point(0, 0)
        Me.pnlMainForm.Name = "pnlMainForm"
        Me.pnlMainForm.Size = New System.Drawing.Size(3600, 27)
        Me.pnlMainForm.Style.Alignment = System.Drawing.StringAlignment.Center
        Me.pnlMainForm.Style.BackColor1.Color = System.Drawing.SystemColors.Control
        Me.pnlMainForm.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.pnlMainForm.Style.BorderColor.Color = System.Drawing.SystemColors.Control
        Me.pnlMainForm.Style.ForeColor.Color = System.Drawing.SystemColors.ControlText
        Me.pnlMainForm.Style.GradientAngle = 90
        Me.pnlMainForm.StyleMouseDown.Alignment = System.Drawing.StringAlignment.Center
        Me.pnlMainForm.StyleMouseDown.BackColor.Color = System.Drawing.Color.FromArgb(CType(CType(186, Byte), Integer), CType(CType(194, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.pnlMainForm.StyleMouseDown.BackColor2.Color = System.Drawing.Color.BlueViolet
        Me.pnlMainForm.TabIndex = 981
        'cmStrip
        Me.cmStrip.BackColor = System.Drawing.Color.Transparent
        Me.cmStrip.BackColor2 = System.Drawing.Color.Transparent
        Me.cmStrip.Location = New System.Drawing.Point(2903, 0)
        Me.cmStrip.Name = "cmStrip"
        Me.cmStrip.Size = New System.Drawing.Size(286, 25)
        Me.cmStrip.TabIndex = 8
        Me.cmStrip.TabStop = False
        Me.cmStrip.Text = "ContextMenuBar1"
        Me.cmStrip.Visible = False
        'cmStrip_Name
        Me.cmStrip_Name.Name = "cmStrip_Name"
        'lblComboTree
        Me.lblComboTree.BackgroundStyle.Class = ""
        Me.lblComboTree.Dock = System.Windows.Forms.DockStyle.Left
        Me.lblComboTree.Enabled = False
        Me.lblComboTree.Location = New System.Drawing.Point(0, 0)
        Me.lblComboTree.Name = "lblComboTree"
        Me.lblComboTree.Size = New System.Drawing.Size(47, 27)
        Me.lblComboTree.TabIndex = 932
        Me.lblComboTree.Text = "<b>Form</b>"
        'pnlRecordSEL_tText
        Me.pnlRecordSEL_tText.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.pnlRecordSEL_tText.CanvasColor = System.Drawing.SystemColors.Control
        Me.pnlRecordSEL_tText.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.pnlRecordSEL_tText.Controls.Add(Me.TRv)
        Me.pnlRecordSEL_tText.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlRecordSEL_tText.Location = New System.Drawing.Point(47, 0)
        Me.pnlRecordSEL_tText.Name = "pnlRecordSEL_tText"
        Me.pnlRecordSEL_tText.Size = New System.Drawing.Size(2136, 27)
        Me.pnlRecordSEL_tText.Style.Alignment = System.Drawing.StringAlignment.Center
        Me.pnlRecordSEL_tText.Style.BackColor1.Color = System.Drawing.SystemColors.Control
        Me.pnlRecordSEL_tText.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.pnlRecordSEL_tText.Style.BorderColor.Color = System.Drawing.SystemColors.Control
        Me.pnlRecordSEL_tText.Style.ForeColor.Color = System.Drawing.SystemColors.ControlText
        Me.pnlRecordSEL_tText.Style.GradientAngle = 90
        Me.pnlRecordSEL_tText.StyleMouseDown.Alignment = System.Drawing.StringAlignment.Center
        Me.pnlRecordSEL_tText.StyleMouseDown.BackColor.Color = System.Drawing.Color.FromArgb(CType(CType(186, Byte), Integer), CType(CType(194, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.pnlRecordSEL_tText.StyleMouseDown.BackColor2.Color = System.Drawing.Color.BlueViolet
        Me.pnlRecordSEL_tText.TabIndex = 934
        'frmJNRRDReportsAssistant
        Me.AutoScaleBaseSize = New System.Drawing.Size(8, 18)
        Me.AutoScaleDimensions = New System.Drawing.SizeF(10.0!, 21.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(3600, 1288)
        Me.Controls.Add(Me.pnlDynamicContainer)
        Me.Controls.Add(Me.pnlDynamicGraphic)
        Me.Controls.Add(Me.pnlMainForm)
        Me.Controls.Add(Me.pnlBottomStatusSstrip)
        Me.DoubleBuffered = True
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximumSize = New System.Drawing.Size(0, 0)
        Me.Name = "frmJNRRDReportsAssistant"
        Me.Text = "Report Runner Automatic Reports Assistant"
        CType(Me.ss_BottomStatusStrip, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlBottomStatusSstrip.ResumeLayout(False)
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        CType(Me.pnlDynamicContainer, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlDynamicContainer.ResumeLayout(False)
        Me.pnlDetailedTabs.Panel1.ResumeLayout(False)
        Me.pnlDetailedTabs.Panel2.ResumeLayout(False)
        CType(Me.pnlDetailedTabs, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlDetailedTabs.ResumeLayout(False)
        CType(Me.TabControl, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabControl.ResumeLayout(False)
        Me.tabDatabases.ResumeLayout(False)
        CType(Me.dgvDatabase, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabQuery.ResumeLayout(False)
        CType(Me.dgvQuery, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabParameter.ResumeLayout(False)
        CType(Me.dgvParameter, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabFormPanels.ResumeLayout(False)
        CType(Me.dgvFormPanel, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabReports.ResumeLayout(False)
        CType(Me.dgvDuplicateReportsForLaunchByQuery, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabSystemVtables.ResumeLayout(False)
        CType(Me.dgvSystemVtables, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlPresentationDoc.ResumeLayout(False)
        CType(Me.TRv, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlMainForm.ResumeLayout(False)
        CType(Me.cmStrip, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlRecordSEL_tText.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
End Class
