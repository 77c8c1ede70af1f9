Partial Class frmDebugSharepoint
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmDebugSharepoint))
        Me.BalloonTip1 = New DevComponents.DotNetBar.BalloonTip()
        Me.LabelX1 = New DevComponents.DotNetBar.LabelX()
        Me.LabelX2 = New DevComponents.DotNetBar.LabelX()
        Me.LabelX3 = New DevComponents.DotNetBar.LabelX()
        Me.LabelX4 = New DevComponents.DotNetBar.LabelX()
        Me.LabelX6 = New DevComponents.DotNetBar.LabelX()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.LinkLabel1 = New System.Windows.Forms.LinkLabel()
        Me.LinkLabel2 = New System.Windows.Forms.LinkLabel()
        Me.txtDocLib = New System.Windows.Forms.TextBox()
        Me.LinkLabel16 = New System.Windows.Forms.LinkLabel()
        Me.txtListID = New System.Windows.Forms.TextBox()
        Me.txtSharepointPort = New System.Windows.Forms.TextBox()
        Me.LinkLabel3 = New System.Windows.Forms.LinkLabel()
        Me.txtSiteDomain = New System.Windows.Forms.TextBox()
        Me.LinkLabel4 = New System.Windows.Forms.LinkLabel()
        Me.txtSharepointSSL = New System.Windows.Forms.TextBox()
        Me.LabelX8 = New DevComponents.DotNetBar.LabelX()
        Me.LinkLabel5 = New System.Windows.Forms.LinkLabel()
        Me.LinkLabel6 = New System.Windows.Forms.LinkLabel()
        Me.txtAuthorID = New System.Windows.Forms.TextBox()
        Me.txtUserName = New System.Windows.Forms.TextBox()
        Me.txtHandleX = New System.Windows.Forms.TextBox()
        Me.txtLibParentID = New System.Windows.Forms.TextBox()
        Me.LabelX9 = New DevComponents.DotNetBar.LabelX()
        Me.txtSPSearchFile = New System.Windows.Forms.TextBox()
        Me.LabelX34 = New DevComponents.DotNetBar.LabelX()
        Me.cmdAddToFavorites = New DevComponents.DotNetBar.ButtonX()
        Me.LabelX39 = New DevComponents.DotNetBar.LabelX()
        Me.PanelEx4 = New DevComponents.DotNetBar.PanelEx()
        Me.LabelX5 = New DevComponents.DotNetBar.LabelX()
        Me.LabelX17 = New DevComponents.DotNetBar.LabelX()
        Me.LabelX18 = New DevComponents.DotNetBar.LabelX()
        Me.LabelX19 = New DevComponents.DotNetBar.LabelX()
        Me.PanelEx1 = New DevComponents.DotNetBar.PanelEx()
        Me.WebBrowser1 = New System.Windows.Forms.WebBrowser()
        Me.cmdHelpBook = New DevComponents.DotNetBar.ButtonX()
        Me.lblHelp = New DevComponents.DotNetBar.LabelX()
        Me.cmdSharepointConnect = New DevComponents.DotNetBar.ButtonX()
        Me.LabelX20 = New DevComponents.DotNetBar.LabelX()
        Me.DotNetBarManager1 = New DevComponents.DotNetBar.DotNetBarManager(Me.components)
        Me.DockSite8 = CType(New DevComponents.DotNetBar.DockSite(), DevComponents.DotNetBar.DockSite)
        Me.DockSite4 = CType(New DevComponents.DotNetBar.DockSite(), DevComponents.DotNetBar.DockSite)
        Me.DockSite1 = CType(New DevComponents.DotNetBar.DockSite(), DevComponents.DotNetBar.DockSite)
        Me.ExpandableSplitter1 = New DevComponents.DotNetBar.ExpandableSplitter()
        Me.DockSite2 = CType(New DevComponents.DotNetBar.DockSite(), DevComponents.DotNetBar.DockSite)
        Me.TabStrip1 = New DevComponents.DotNetBar.TabStrip()
        Me.TabItem1 = New DevComponents.DotNetBar.TabItem(Me.components)
        Me.TabItem2 = New DevComponents.DotNetBar.TabItem(Me.components)
        Me.TabItem4 = New DevComponents.DotNetBar.TabItem(Me.components)
        Me.TabItem3 = New DevComponents.DotNetBar.TabItem(Me.components)
        Me.TabItem5 = New DevComponents.DotNetBar.TabItem(Me.components)
        Me.TabItem6 = New DevComponents.DotNetBar.TabItem(Me.components)
        Me.TabItem7 = New DevComponents.DotNetBar.TabItem(Me.components)
        Me.TabItem8 = New DevComponents.DotNetBar.TabItem(Me.components)
        Me.DockSite5 = CType(New DevComponents.DotNetBar.DockSite(), DevComponents.DotNetBar.DockSite)
        Me.DockSite6 = CType(New DevComponents.DotNetBar.DockSite(), DevComponents.DotNetBar.DockSite)
        Me.DockSite3 = CType(New DevComponents.DotNetBar.DockSite(), DevComponents.DotNetBar.DockSite)
        Me.bar2 = New DevComponents.DotNetBar.Bar()
        Me.LabelItemDirections = New DevComponents.DotNetBar.LabelItem()
        Me.LabelItem32 = New DevComponents.DotNetBar.LabelItem()
        Me.LabelItem37 = New DevComponents.DotNetBar.LabelItem()
        Me.LabelItem43 = New DevComponents.DotNetBar.LabelItem()
        Me.LabelItem45 = New DevComponents.DotNetBar.LabelItem()
        Me.LabelItem50 = New DevComponents.DotNetBar.LabelItem()
        Me.LabelItem51 = New DevComponents.DotNetBar.LabelItem()
        Me.LabelItem52 = New DevComponents.DotNetBar.LabelItem()
        Me.rib1 = New DevComponents.DotNetBar.RibbonControl()
        Me.RibbonPanelHome = New DevComponents.DotNetBar.RibbonPanel()
        Me.RibbonTabItem1 = New DevComponents.DotNetBar.RibbonTabItem()
        Me.RibbonControl1 = New DevComponents.DotNetBar.RibbonControl()
        Me.ControlContainerItem1 = New DevComponents.DotNetBar.ControlContainerItem()
        Me.rib2 = New DevComponents.DotNetBar.RibbonControl()
        Me.RibbonPanelData = New DevComponents.DotNetBar.RibbonPanel()
        Me.RibbonTabItem2 = New DevComponents.DotNetBar.RibbonTabItem()
        Me.Bar1 = New DevComponents.DotNetBar.Bar()
        Me.LabelTargetName = New DevComponents.DotNetBar.LabelItem()
        Me.LabelItem3 = New DevComponents.DotNetBar.LabelItem()
        Me.LabelVisualStudioProjectName = New DevComponents.DotNetBar.LabelItem()
        Me.LabelItem1 = New DevComponents.DotNetBar.LabelItem()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.PanelEx4.SuspendLayout()
        Me.PanelEx1.SuspendLayout()
        CType(Me.bar2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.RibbonPanelHome.SuspendLayout()
        Me.RibbonPanelData.SuspendLayout()
        CType(Me.Bar1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'LabelX1
        '
        Me.LabelX1.AnimationTimeSpan = System.TimeSpan.Parse("00:00:00.2000000")
        Me.LabelX1.BackgroundStyle.Class = ""
        Me.ToolTip1.SetToolTip(Me.LabelX1, "Clip Library or List is a unique GUID number which Sharepoint assigns to each li" &
        "brary and each list.")
        '
        'LabelX2
        '
        Me.LabelX2.AnimationTimeSpan = System.TimeSpan.Parse("00:00:00.2000000")
        Me.LabelX2.BackgroundStyle.Class = ""
        Me.ToolTip1.SetToolTip(Me.LabelX2, resources.GetString("LabelX2.ToolTip"))
        '
        'LabelX3
        '
        Me.LabelX3.AnimationTimeSpan = System.TimeSpan.Parse("00:00:00.2000000")
        Me.LabelX3.BackgroundStyle.Class = ""
        Me.ToolTip1.SetToolTip(Me.LabelX3, resources.GetString("LabelX3.ToolTip"))
        '
        'LabelX4
        '
        Me.LabelX4.AnimationTimeSpan = System.TimeSpan.Parse("00:00:00.2000000")
        Me.LabelX4.BackgroundStyle.Class = ""
        Me.LabelX4.Location = New System.Drawing.Point(219, 67)
        '
        'LabelX6
        '
        Me.LabelX6.AnimationTimeSpan = System.TimeSpan.Parse("00:00:00.2000000")
        Me.LabelX6.BorderSide = DevComponents.DotNetBar.eBorderSide.Top
        Me.LabelX6.BackgroundStyle.Class = ""
        Me.ToolTip1.SetToolTip(Me.LabelX6, "This name can be derived from the URL.")
        '
        'LinkLabel1
        '
        Me.LinkLabel1.LinkColor = System.Drawing.Color.Black
        Me.LinkLabel1.Location = New System.Drawing.Point(37, 59)
        Me.LinkLabel1.Name = "LinkLabel1"
        Me.LinkLabel1.Size = New System.Drawing.Size(178, 17)
        Me.LinkLabel1.TabIndex = 136
        Me.LinkLabel1.TabStop = True
        Me.LinkLabel1.Text = "<a href=""http://technet.microsoft.com/en-us/library/cc262972.aspx"">Click HERE t" &
    "o open Documents</a>"
        '
        'LinkLabel2
        '
        Me.LinkLabel2.LinkColor = System.Drawing.Color.Black
        Me.LinkLabel2.Location = New System.Drawing.Point(8, 39)
        Me.LinkLabel2.Name = "LinkLabel2"
        Me.LinkLabel2.Size = New System.Drawing.Size(207, 17)
        Me.LinkLabel2.TabIndex = 137
        Me.LinkLabel2.TabStop = True
        Me.LinkLabel2.Text = "<a href=""http://msdn.microsoft.com/en-us/library/microsoft.office.server.util"".." &
    ".</a>"
        '
        'txtDocLib
        '
        Me.txtDocLib.AllowDrop = True
        Me.txtDocLib.ForeColor = System.Drawing.Color.Black
        Me.txtDocLib.Location = New System.Drawing.Point(221, 35)
        Me.txtDocLib.Name = "txtDocLib"
        Me.txtDocLib.Size = New System.Drawing.Size(241, 22)
        Me.txtDocLib.TabIndex = 138
        Me.ToolTip1.SetToolTip(Me.txtDocLib, "These are the libraries contained in this domain.   You should NEVER see a borde" &
        "red Question Mark text box unless you selected Unknown in installation.")
        '
        'LinkLabel16
        '
        Me.LinkLabel16.Location = New System.Drawing.Point(8, 21)
        Me.LinkLabel16.Name = "LinkLabel16"
        Me.LinkLabel16.Size = New System.Drawing.Size(124, 15)
        Me.LinkLabel16.TabIndex = 139
        Me.LinkLabel16.TabStop = True
        Me.LinkLabel16.Text = "<a href=""http://docserver.example:85/_layouts/download.aspx"" title="" "">Click HERE to o" &
    "pen Office Server</a>"
        '
        'txtListID
        '
        Me.txtListID.AllowDrop = True
        Me.txtListID.ForeColor = System.Drawing.Color.Black
        Me.txtListID.Location = New System.Drawing.Point(221, 407)
        Me.txtListID.Name = "txtListID"
        Me.txtListID.Size = New System.Drawing.Size(241, 22)
        Me.txtListID.TabIndex = 140
        Me.ToolTip1.SetToolTip(Me.txtListID, "These are the libraries contained in this domain.   You should NEVER see a borde" &
        "red Question Mark text box unless you selected Unknown in installation.")
        '
        'txtSharepointPort
        '
        Me.txtSharepointPort.AllowDrop = True
        Me.txtSharepointPort.ForeColor = System.Drawing.Color.Black
        Me.txtSharepointPort.Location = New System.Drawing.Point(1442, 35)
        Me.txtSharepointPort.Name = "txtSharepointPort"
        Me.txtSharepointPort.Size = New System.Drawing.Size(241, 22)
        Me.txtSharepointPort.TabIndex = 156
        Me.ToolTip1.SetToolTip(Me.txtSharepointPort, "This is to simplify your typing the full Real Domain Name.")
        '
        'LinkLabel3
        '
        Me.LinkLabel3.LinkColor = System.Drawing.Color.Black
        Me.LinkLabel3.Location = New System.Drawing.Point(945, 4)
        Me.LinkLabel3.Name = "LinkLabel3"
        Me.LinkLabel3.Size = New System.Drawing.Size(299, 35)
        Me.LinkLabel3.TabIndex = 142
        Me.LinkLabel3.TabStop = True
        Me.LinkLabel3.Text = "<a href=""C:\Users\docuser\Documents\Sample_20198Q2-20191231.skeleton.aspx"">Cli" &
    "ck HERE to open Question Form</a>"
        '
        'txtSiteDomain
        '
        Me.txtSiteDomain.AllowDrop = True
        Me.txtSiteDomain.ForeColor = System.Drawing.Color.Black
        Me.txtSiteDomain.Location = New System.Drawing.Point(221, 191)
        Me.txtSiteDomain.Name = "txtSiteDomain"
        Me.txtSiteDomain.Size = New System.Drawing.Size(241, 22)
        Me.txtSiteDomain.TabIndex = 143
        Me.ToolTip1.SetToolTip(Me.txtSiteDomain, "Note: You cannot change this unless you change the Domain Name in Edit Network li" &
        "st on the Home Page.")
        '
        'LinkLabel4
        '
        Me.LinkLabel4.Location = New System.Drawing.Point(945, 37)
        Me.LinkLabel4.Name = "LinkLabel4"
        Me.LinkLabel4.Size = New System.Drawing.Size(384, 18)
        Me.LinkLabel4.TabIndex = 146
        Me.LinkLabel4.TabStop = True
        Me.LinkLabel4.Text = "<a href=""C:\Users\docuser\Documents\Sample_20198Q2-20191231.skeleton.aspx"">Cli" &
    "ck HERE to open Question Form Web Browser</a>"
        '
        'txtSharepointSSL
        '
        Me.txtSharepointSSL.AllowDrop = True
        Me.txtSharepointSSL.ForeColor = System.Drawing.Color.Black
        Me.txtSharepointSSL.Location = New System.Drawing.Point(1442, 63)
        Me.txtSharepointSSL.Name = "txtSharepointSSL"
        Me.txtSharepointSSL.Size = New System.Drawing.Size(241, 22)
        Me.txtSharepointSSL.TabIndex = 157
        Me.ToolTip1.SetToolTip(Me.txtSharepointSSL, "This is to simplify your typing the full Real Domain Name.")
        '
        'LabelX8
        '
        Me.LabelX8.AnimationTimeSpan = System.TimeSpan.Parse("00:00:00.2000000")
        Me.LabelX8.BackgroundStyle.Class = ""
        Me.ToolTip1.SetToolTip(Me.LabelX8, "I recommend you skip this step while using the software for the next week and dec" &
        "ide then if you would like it set that way as every domain is different.")
        '
        'LinkLabel5
        '
        Me.LinkLabel5.LinkColor = System.Drawing.Color.Black
        Me.LinkLabel5.Location = New System.Drawing.Point(945, 51)
        Me.LinkLabel5.Name = "LinkLabel5"
        Me.LinkLabel5.Size = New System.Drawing.Size(384, 52)
        Me.LinkLabel5.TabIndex = 147
        Me.LinkLabel5.TabStop = True
        Me.LinkLabel5.Text = "<a href=""C:\Users\docuser\Documents\Sample_20198Q2-20191231.install.aspx"">Clic" &
    "k HERE to open Installation Web Form Browser</a>"
        '
        'LinkLabel6
        '
        Me.LinkLabel6.Location = New System.Drawing.Point(945, 4)
        Me.LinkLabel6.Name = "LinkLabel6"
        Me.LinkLabel6.Size = New System.Drawing.Size(384, 35)
        Me.LinkLabel6.TabIndex = 150
        Me.LinkLabel6.TabStop = True
        Me.LinkLabel6.Text = "<a href=""C:\Users\docuser\Documents\Sample_20198Q2-20191231.install.aspx"">Clic" &
    "k HERE to open Installation Web Form Browser</a>"
        '
        'txtAuthorID
        '
        Me.txtAuthorID.AllowDrop = True
        Me.txtAuthorID.ForeColor = System.Drawing.Color.Black
        Me.txtAuthorID.Location = New System.Drawing.Point(1442, 379)
        Me.txtAuthorID.Name = "txtAuthorID"
        Me.txtAuthorID.Size = New System.Drawing.Size(241, 22)
        Me.txtAuthorID.TabIndex = 154
        Me.ToolTip1.SetToolTip(Me.txtAuthorID, "This is to simplify your typing the full Real Domain Name.")
        '
        'txtUserName
        '
        Me.txtUserName.AllowDrop = True
        Me.txtUserName.ForeColor = System.Drawing.Color.Black
        Me.txtUserName.Location = New System.Drawing.Point(1442, 151)
        Me.txtUserName.Name = "txtUserName"
        Me.txtUserName.Size = New System.Drawing.Size(241, 22)
        Me.txtUserName.TabIndex = 158
        Me.ToolTip1.SetToolTip(Me.txtUserName, "This is to simplify your typing the full Real Domain Name.")
        '
        'txtHandleX
        '
        Me.txtHandleX.AllowDrop = True
        Me.txtHandleX.ForeColor = System.Drawing.Color.Black
        Me.txtHandleX.Location = New System.Drawing.Point(878, 7)
        Me.txtHandleX.Name = "txtHandleX"
        Me.txtHandleX.Size = New System.Drawing.Size(241, 22)
        Me.txtHandleX.TabIndex = 159
        Me.txtHandleX.Visible = False
        '
        'txtLibParentID
        '
        Me.txtLibParentID.AllowDrop = True
        Me.txtLibParentID.ForeColor = System.Drawing.Color.Black
        Me.txtLibParentID.Location = New System.Drawing.Point(1442, 319)
        Me.txtLibParentID.Name = "txtLibParentID"
        Me.txtLibParentID.Size = New System.Drawing.Size(241, 22)
        Me.txtLibParentID.TabIndex = 160
        Me.ToolTip1.SetToolTip(Me.txtLibParentID, "This is to simplify your typing the full Real Domain Name.")
        '
        'LabelX9
        '
        Me.LabelX9.AnimationTimeSpan = System.TimeSpan.Parse("00:00:00.2000000")
        Me.LabelX9.BorderSide = DevComponents.DotNetBar.eBorderSide.Top
        Me.LabelX9.BackgroundStyle.Class = ""
        Me.LabelX9.Location = New System.Drawing.Point(0, -28)
        Me.ToolTip1.SetToolTip(Me.LabelX9, "This is to simplify your typing the full Real Domain Name.")
        '
        'txtSPSearchFile
        '
        Me.txtSPSearchFile.AllowDrop = True
        Me.txtSPSearchFile.ForeColor = System.Drawing.Color.Black
        Me.txtSPSearchFile.Location = New System.Drawing.Point(1442, 207)
        Me.txtSPSearchFile.Name = "txtSPSearchFile"
        Me.txtSPSearchFile.Size = New System.Drawing.Size(241, 22)
        Me.txtSPSearchFile.TabIndex = 167
        Me.ToolTip1.SetToolTip(Me.txtSPSearchFile, "This points to the PDF doument that contains ClipDMS search instructions for crit" &
        "eria.   You should NEVER see a bordered Question Mark text box unless you select" &
        "ed Unknown in installation.")
        '
        'LabelX34
        '
        Me.LabelX34.AnimationTimeSpan = System.TimeSpan.Parse("00:00:00.2000000")
        Me.LabelX34.BackgroundStyle.Class = ""
        Me.LabelX34.Location = New System.Drawing.Point(45, 341)
        '
        'cmdAddToFavorites
        '
        Me.cmdAddToFavorites.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.cmdAddToFavorites.ColorTable = DevComponents.DotNetBar.eButtonColor.Orange
        Me.cmdAddToFavorites.Location = New System.Drawing.Point(66, 156)
        Me.cmdAddToFavorites.Name = "cmdAddToFavorites"
        Me.cmdAddToFavorites.Size = New System.Drawing.Size(124, 21)
        Me.cmdAddToFavorites.Style = DevComponents.DotNetBar.eDotNetBarStyle.VS2005
        Me.cmdAddToFavorites.TabIndex = 21
        Me.cmdAddToFavorites.Text = "Add File"
        Me.ToolTip1.SetToolTip(Me.cmdAddToFavorites, "Click this button to see examples of clients, libraries, and folders you will want" &
        " to create.")
        '
        'LabelX39
        '
        Me.LabelX39.AnimationTimeSpan = System.TimeSpan.Parse("00:00:00.2000000")
        Me.LabelX39.BackgroundStyle.Class = ""
        Me.LabelX39.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LabelX39.Location = New System.Drawing.Point(16, 1)
        '
        'PanelEx4
        '
        Me.PanelEx4.CanvasColor = System.Drawing.SystemColors.Control
        Me.PanelEx4.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.VS2005
        Me.PanelEx4.Controls.Add(Me.LabelX5)
        Me.PanelEx4.Controls.Add(Me.LabelX2)
        Me.PanelEx4.Controls.Add(Me.LabelX19)
        Me.PanelEx4.Controls.Add(Me.LabelX1)
        Me.PanelEx4.DisabledBackColor = System.Drawing.Color.Empty
        Me.PanelEx4.Dock = System.Windows.Forms.DockStyle.Right
        Me.PanelEx4.Location = New System.Drawing.Point(1820, 0)
        Me.PanelEx4.Name = "PanelEx4"
        Me.PanelEx4.Size = New System.Drawing.Size(160, 477)
        Me.PanelEx4.Style.Alignment = System.Drawing.StringAlignment.Center
        Me.PanelEx4.Style.BackColor1.Color = System.Drawing.Color.FromArgb(CType(CType(142, Byte), Integer), CType(CType(179, Byte), Integer), CType(CType(231, Byte), Integer))
        Me.PanelEx4.Style.BackColor2.Color = System.Drawing.Color.FromArgb(CType(CType(104, Byte), Integer), CType(CType(149, Byte), Integer), CType(CType(210, Byte), Integer))
        Me.PanelEx4.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.PanelEx4.Style.BorderColor.Color = System.Drawing.Color.FromArgb(CType(CType(59, Byte), Integer), CType(CType(97, Byte), Integer), CType(CType(156, Byte), Integer))
        Me.PanelEx4.Style.GradientAngle = 90
        Me.PanelEx4.Style.WordWrap = True
        Me.PanelEx4.TabIndex = 819
        '
        'LabelX5
        '
        Me.LabelX5.AnimationTimeSpan = System.TimeSpan.Parse("00:00:00.2000000")
        Me.LabelX5.BackgroundStyle.Class = ""
        Me.LabelX5.Location = New System.Drawing.Point(3, 245)
        Me.LabelX5.Visible = False
        '
        'LabelX17
        '
        Me.LabelX17.AnimationTimeSpan = System.TimeSpan.Parse("00:00:00.2000000")
        Me.LabelX17.BackgroundStyle.Class = "BalloonTipDoubleBorderBackground"
        Me.LabelX17.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LabelX17.BackgroundStyle.TextColor = System.Drawing.Color.Black
        Me.LabelX17.Location = New System.Drawing.Point(47, 740)
        '
        'LabelX18
        '
        Me.LabelX18.AnimationTimeSpan = System.TimeSpan.Parse("00:00:00.2000000")
        Me.LabelX18.BackgroundStyle.BackColor = System.Drawing.Color.Transparent
        Me.LabelX18.BackgroundStyle.Class = ""
        Me.LabelX18.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LabelX18.BackgroundStyle.TextAlignment = DevComponents.DotNetBar.eStyleTextAlignment.Far
        Me.LabelX18.BackgroundStyle.TextColor = System.Drawing.Color.Black
        Me.LabelX18.Location = New System.Drawing.Point(23, 740)
        '
        'LabelX19
        '
        Me.LabelX19.AnimationTimeSpan = System.TimeSpan.Parse("00:00:00.2000000")
        Me.LabelX19.BorderSide = DevComponents.DotNetBar.eBorderSide.Bottom
        Me.LabelX19.BackgroundStyle.Class = ""
        Me.LabelX19.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LabelX19.Location = New System.Drawing.Point(26, 27)
        '
        'PanelEx1
        '
        Me.PanelEx1.CanvasColor = System.Drawing.SystemColors.Control
        Me.PanelEx1.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.VS2005
        Me.PanelEx1.Controls.Add(Me.WebBrowser1)
        Me.PanelEx1.DisabledBackColor = System.Drawing.Color.Empty
        Me.PanelEx1.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelEx1.Location = New System.Drawing.Point(0, 0)
        Me.PanelEx1.Name = "PanelEx1"
        Me.PanelEx1.Size = New System.Drawing.Size(1980, 470)
        Me.PanelEx1.Style.Alignment = System.Drawing.StringAlignment.Center
        Me.PanelEx1.Style.BackColor1.Color = System.Drawing.Color.FromArgb(CType(CType(142, Byte), Integer), CType(CType(179, Byte), Integer), CType(CType(231, Byte), Integer))
        Me.PanelEx1.Style.BackColor2.Color = System.Drawing.Color.FromArgb(CType(CType(104, Byte), Integer), CType(CType(149, Byte), Integer), CType(CType(210, Byte), Integer))
        Me.PanelEx1.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.PanelEx1.Style.BorderColor.Color = System.Drawing.Color.FromArgb(CType(CType(59, Byte), Integer), CType(CType(97, Byte), Integer), CType(CType(156, Byte), Integer))
        Me.PanelEx1.Style.GradientAngle = 90
        Me.PanelEx1.TabIndex = 169
        '
        'WebBrowser1
        '
        Me.WebBrowser1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WebBrowser1.Location = New System.Drawing.Point(0, 0)
        Me.WebBrowser1.MinimumSize = New System.Drawing.Size(20, 20)
        Me.WebBrowser1.Name = "WebBrowser1"
        Me.WebBrowser1.Size = New System.Drawing.Size(1980, 470)
        Me.WebBrowser1.TabIndex = 0
        '
        'cmdHelpBook
        '
        Me.cmdHelpBook.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.cmdHelpBook.ColorTable = DevComponents.DotNetBar.eButtonColor.Magenta
        Me.cmdHelpBook.Location = New System.Drawing.Point(5, 4)
        Me.cmdHelpBook.Name = "cmdHelpBook"
        Me.cmdHelpBook.Size = New System.Drawing.Size(19, 435)
        Me.cmdHelpBook.TabIndex = 110
        Me.cmdHelpBook.Text = "I"
        '
        'lblHelp
        '
        Me.lblHelp.AnimationTimeSpan = System.TimeSpan.Parse("00:00:00.2000000")
        Me.lblHelp.BackgroundStyle.BackColor = System.Drawing.Color.Transparent
        Me.lblHelp.BackgroundStyle.Class = ""
        Me.lblHelp.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.lblHelp.BackgroundStyle.TextAlignment = DevComponents.DotNetBar.eStyleTextAlignment.Far
        Me.lblHelp.BackgroundStyle.TextColor = System.Drawing.Color.Black
        Me.lblHelp.Location = New System.Drawing.Point(2, 299)
        Me.lblHelp.Visible = False
        '
        'cmdSharepointConnect
        '
        Me.cmdSharepointConnect.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.cmdSharepointConnect.ColorTable = DevComponents.DotNetBar.eButtonColor.Orange
        Me.cmdSharepointConnect.Location = New System.Drawing.Point(945, 2)
        Me.cmdSharepointConnect.Name = "cmdSharepointConnect"
        Me.cmdSharepointConnect.Size = New System.Drawing.Size(197, 25)
        Me.cmdSharepointConnect.Style = DevComponents.DotNetBar.eDotNetBarStyle.VS2005
        Me.cmdSharepointConnect.TabIndex = 820
        Me.cmdSharepointConnect.Text = "Login to Sharepoint"
        '
        'LabelX20
        '
        Me.LabelX20.AnimationTimeSpan = System.TimeSpan.Parse("00:00:00.2000000")
        Me.LabelX20.BackgroundStyle.Class = ""
        Me.LabelX20.Location = New System.Drawing.Point(-117, 61)
        '
        'DotNetBarManager1
        '
        Me.DotNetBarManager1.ParentForm = Me
        Me.DotNetBarManager1.Style = DevComponents.DotNetBar.eDotNetBarStyle.VS2005
        Me.DotNetBarManager1.ThemeAware = True
        '
        'DockSite8
        '
        Me.DockSite8.Dock = System.Windows.Forms.DockStyle.Left
        Me.DockSite8.DocumentDockContainer = New DevComponents.DotNetBar.DocumentDockContainer()
        Me.DockSite8.Location = New System.Drawing.Point(0, 0)
        Me.DockSite8.Name = "DockSite8"
        Me.DockSite8.Size = New System.Drawing.Size(0, 477)
        Me.DockSite8.TabIndex = 821
        Me.DockSite8.TabStop = False
        '
        'DockSite4
        '
        Me.DockSite4.BackgroundImagePosition = DevComponents.DotNetBar.eStyleBackgroundImage.Center
        Me.DockSite4.Dock = System.Windows.Forms.DockStyle.Top
        Me.DockSite4.Location = New System.Drawing.Point(0, 174)
        Me.DockSite4.Name = "DockSite4"
        Me.DockSite4.RenderInvalidRegion = True
        Me.DockSite4.Size = New System.Drawing.Size(20, 0)
        Me.DockSite4.TabIndex = 828
        Me.DockSite4.TabStop = False
        '
        'DockSite1
        '
        Me.DockSite1.Dock = System.Windows.Forms.DockStyle.Left
        Me.DockSite1.Location = New System.Drawing.Point(0, 0)
        Me.DockSite1.Name = "DockSite1"
        Me.DockSite1.Size = New System.Drawing.Size(0, 477)
        Me.DockSite1.TabIndex = 818
        Me.DockSite1.TabStop = False
        '
        'ExpandableSplitter1
        '
        Me.ExpandableSplitter1.BackColor = System.Drawing.Color.FromArgb(CType(CType(142, Byte), Integer), CType(CType(179, Byte), Integer), CType(CType(231, Byte), Integer))
        Me.ExpandableSplitter1.BackColor2 = System.Drawing.Color.FromArgb(CType(CType(104, Byte), Integer), CType(CType(149, Byte), Integer), CType(CType(210, Byte), Integer))
        Me.ExpandableSplitter1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.ExpandableSplitter1.ExpandableControl = Me.Bar1
        Me.ExpandableSplitter1.Expandable = False
        Me.ExpandableSplitter1.ExpandLineColor = System.Drawing.SystemColors.ControlText
        Me.ExpandableSplitter1.GripDarkColor = System.Drawing.Color.FromArgb(CType(CType(59, Byte), Integer), CType(CType(97, Byte), Integer), CType(CType(156, Byte), Integer))
        Me.ExpandableSplitter1.GripLightColor = System.Drawing.Color.FromArgb(CType(CType(225, Byte), Integer), CType(CType(238, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.ExpandableSplitter1.HotBackColor = System.Drawing.Color.FromArgb(CType(CType(234, Byte), Integer), CType(CType(177, Byte), Integer), CType(CType(76, Byte), Integer))
        Me.ExpandableSplitter1.HotBackColor2 = System.Drawing.Color.FromArgb(CType(CType(244, Byte), Integer), CType(CType(203, Byte), Integer), CType(CType(21, Byte), Integer))
        Me.ExpandableSplitter1.HotExpandFillColor = System.Drawing.Color.FromArgb(CType(CType(251, Byte), Integer), CType(CType(242, Byte), Integer), CType(CType(207, Byte), Integer))
        Me.ExpandableSplitter1.HotGripDarkColor = System.Drawing.Color.FromArgb(CType(CType(59, Byte), Integer), CType(CType(97, Byte), Integer), CType(CType(156, Byte), Integer))
        Me.ExpandableSplitter1.HotGripLightColor = System.Drawing.Color.FromArgb(CType(CType(225, Byte), Integer), CType(CType(238, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.ExpandableSplitter1.Location = New System.Drawing.Point(0, 470)
        Me.ExpandableSplitter1.Name = "ExpandableSplitter1"
        Me.ExpandableSplitter1.Size = New System.Drawing.Size(1980, 7)
        Me.ExpandableSplitter1.TabIndex = 869
        Me.ExpandableSplitter1.TabStop = False
        '
        'DockSite2
        '
        Me.DockSite2.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.DockSite2.Location = New System.Drawing.Point(0, 628)
        Me.DockSite2.Name = "DockSite2"
        Me.DockSite2.Size = New System.Drawing.Size(1980, 0)
        Me.DockSite2.TabIndex = 825
        Me.DockSite2.TabStop = False
        '
        'TabStrip1
        '
        Me.TabStrip1.FixedTabSize = New System.Drawing.Size(50, 0)
        Me.TabStrip1.Font = New System.Drawing.Font("Trebuchet MS", 12.25!, System.Drawing.FontStyle.Bold)
        Me.TabStrip1.ForeColor = System.Drawing.Color.White
        Me.TabStrip1.ImageList = Me.DotNetBarManager1.Images
        Me.TabStrip1.Location = New System.Drawing.Point(0, 278)
        Me.TabStrip1.Name = "TabStrip1"
        Me.TabStrip1.SelectedTab = Me.TabItem7
        Me.TabStrip1.Size = New System.Drawing.Size(20, 20)
        Me.TabStrip1.Style = DevComponents.DotNetBar.eTabStripStyle.VS2005
        Me.TabStrip1.TabIndex = 831
        Me.TabStrip1.Tabs.Add(Me.TabItem1)
        Me.TabStrip1.Tabs.Add(Me.TabItem2)
        Me.TabStrip1.Tabs.Add(Me.TabItem4)
        Me.TabStrip1.Tabs.Add(Me.TabItem3)
        Me.TabStrip1.Tabs.Add(Me.TabItem5)
        Me.TabStrip1.Tabs.Add(Me.TabItem6)
        Me.TabStrip1.Tabs.Add(Me.TabItem7)
        Me.TabStrip1.Tabs.Add(Me.TabItem8)
        Me.TabStrip1.Text = "TabStrip1"
        Me.TabStrip1.Visible = False
        '
        'TabItem1
        '
        Me.TabItem1.Name = "TabItem1"
        Me.TabItem1.Text = "TabItem1"
        '
        'TabItem2
        '
        Me.TabItem2.Name = "TabItem2"
        Me.TabItem2.Text = "TabItem2"
        '
        'TabItem4
        '
        Me.TabItem4.Name = "TabItem4"
        Me.TabItem4.Text = "TabItem4"
        '
        'TabItem3
        '
        Me.TabItem3.Name = "TabItem3"
        Me.TabItem3.Text = "TabItem3"
        '
        'TabItem5
        '
        Me.TabItem5.Name = "TabItem5"
        Me.TabItem5.Text = "TabItem5"
        '
        'TabItem6
        '
        Me.TabItem6.Name = "TabItem6"
        Me.TabItem6.Text = "TabItem6"
        '
        'TabItem7
        '
        Me.TabItem7.Name = "TabItem7"
        Me.TabItem7.Text = "TabItem7"
        '
        'TabItem8
        '
        Me.TabItem8.Name = "TabItem8"
        Me.TabItem8.Text = "TabItem8"
        '
        'DockSite5
        '
        Me.DockSite5.Dock = System.Windows.Forms.DockStyle.Left
        Me.DockSite5.Location = New System.Drawing.Point(0, 0)
        Me.DockSite5.Name = "DockSite5"
        Me.DockSite5.Size = New System.Drawing.Size(0, 477)
        Me.DockSite5.TabIndex = 822
        Me.DockSite5.TabStop = False
        '
        'DockSite6
        '
        Me.DockSite6.Bounds = New System.Drawing.Rectangle(0, 0, 0, 0)
        Me.DockSite6.Dock = System.Windows.Forms.DockStyle.Right
        Me.DockSite6.Location = New System.Drawing.Point(603, 0)
        Me.DockSite6.Name = "DockSite6"
        Me.DockSite6.Size = New System.Drawing.Size(0, 477)
        Me.DockSite6.TabIndex = 826
        Me.DockSite6.TabStop = False
        '
        'DockSite3
        '
        Me.DockSite3.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.DockSite3.Dock = System.Windows.Forms.DockStyle.Right
        Me.DockSite3.Location = New System.Drawing.Point(1980, 0)
        Me.DockSite3.Name = "DockSite3"
        Me.DockSite3.Size = New System.Drawing.Size(0, 477)
        Me.DockSite3.TabIndex = 824
        Me.DockSite3.TabStop = False
        '
        'bar2
        '
        Me.bar2.AccessibleDescription = "DotNetBar Bar (bar2)"
        Me.bar2.AccessibleName = "DotNetBar Bar"
        Me.bar2.AccessibleRole = System.Windows.Forms.AccessibleRole.MenuBar
        Me.bar2.Items.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.LabelItemDirections, Me.LabelItem32, Me.LabelItem37, Me.LabelItem43, Me.LabelItem45, Me.LabelItem50, Me.LabelItem51, Me.LabelItem52})
        Me.bar2.Location = New System.Drawing.Point(0, 0)
        Me.bar2.Name = "bar2"
        Me.bar2.Size = New System.Drawing.Size(800, 25)
        Me.bar2.TabIndex = 835
        Me.bar2.TabStop = False
        Me.bar2.Text = "bar2"
        '
        'LabelItemDirections
        '
        Me.LabelItemDirections.BackColor = System.Drawing.Color.Gray
        Me.LabelItemDirections.ForeColor = System.Drawing.Color.White
        Me.LabelItemDirections.Height = 39
        Me.LabelItemDirections.Name = "LabelItemDirections"
        Me.LabelItemDirections.Text = "LabelItemDirections"
        '
        'LabelItem32
        '
        Me.LabelItem32.Name = "LabelItem32"
        '
        'LabelItem37
        '
        Me.LabelItem37.Name = "LabelItem37"
        '
        'LabelItem43
        '
        Me.LabelItem43.Name = "LabelItem43"
        '
        'LabelItem45
        '
        Me.LabelItem45.Name = "LabelItem45"
        '
        'LabelItem50
        '
        Me.LabelItem50.Name = "LabelItem50"
        '
        'LabelItem51
        '
        Me.LabelItem51.Name = "LabelItem51"
        '
        'LabelItem52
        '
        Me.LabelItem52.Name = "LabelItem52"
        '
        'rib1
        '
        Me.rib1.AutoOverflowEnabled = True
        Me.rib1.BackgroundStyle.Class = ""
        Me.rib1.ContainerControlProcessDialogKey = True
        Me.rib1.Dock = System.Windows.Forms.DockStyle.Left
        Me.rib1.Items.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.RibbonTabItem1})
        Me.rib1.KeyTipsFont = New System.Drawing.Font("Tahoma", 8.0!)
        Me.rib1.Location = New System.Drawing.Point(0, 0)
        Me.rib1.Name = "rib1"
        Me.rib1.Padding = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.rib1.Size = New System.Drawing.Size(603, 81)
        Me.rib1.SystemText.QatCustomizeMenuLabel = "<u>A</u>dd Quick Access Toolbar to Ribbon"
        Me.rib1.SystemText.QatCustomizeText = "<u>C</u>ustomize"
        Me.rib1.SystemText.QatDialogCancelButton = "Cancel"
        Me.rib1.SystemText.QatDialogCaption = "Customize Quick Access Toolbar"
        Me.rib1.SystemText.QatDialogOkButton = "OK"
        Me.rib1.SystemText.QatPlaceAboveRibbonText = "<u>P</u>lace Quick Access Toolbar above the Ribbon"
        Me.rib1.SystemText.QatPlaceBelowRibbonText = "<u>P</u>lace Quick Access Toolbar below the Ribbon"
        Me.rib1.SystemText.QatRemoveItemText = "<u>R</u>emove from Quick Access Toolbar"
        Me.rib1.TabGroupHeight = 14
        Me.rib1.TabIndex = 836
        Me.rib1.TabStop = False
        Me.rib1.Text = "Navigation"
        Me.rib1.Visible = False
        '
        'RibbonPanelHome
        '
        Me.RibbonPanelHome.Style.Class = ""
        Me.RibbonPanelHome.Controls.Add(Me.cmdSharepointConnect)
        Me.RibbonPanelHome.Controls.Add(Me.RibbonControl1)
        Me.RibbonPanelHome.Location = New System.Drawing.Point(3, 43)
        Me.RibbonPanelHome.Name = "RibbonPanelHome"
        Me.RibbonPanelHome.Size = New System.Drawing.Size(1143, 35)
        Me.RibbonPanelHome.TabIndex = 1
        '
        'RibbonTabItem1
        '
        Me.RibbonTabItem1.Checked = True
        Me.RibbonTabItem1.Name = "RibbonTabItem1"
        Me.RibbonTabItem1.Panel = Me.RibbonPanelHome
        Me.RibbonTabItem1.Text = "&Home"
        '
        'RibbonControl1
        '
        Me.RibbonControl1.BackgroundStyle.Class = ""
        Me.RibbonControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.RibbonControl1.Location = New System.Drawing.Point(0, 0)
        Me.RibbonControl1.Name = "RibbonControl1"
        Me.RibbonControl1.Size = New System.Drawing.Size(1143, 35)
        Me.RibbonControl1.TabIndex = 1
        '
        'ControlContainerItem1
        '
        Me.ControlContainerItem1.AllowItemResize = False
        Me.ControlContainerItem1.Name = "ControlContainerItem1"
        '
        'rib2
        '
        Me.rib2.AutoOverflowEnabled = True
        Me.rib2.BackgroundStyle.Class = ""
        Me.rib2.ContainerControlProcessDialogKey = True
        Me.rib2.Dock = System.Windows.Forms.DockStyle.Left
        Me.rib2.Items.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.RibbonTabItem2})
        Me.rib2.KeyTipsFont = New System.Drawing.Font("Tahoma", 8.0!)
        Me.rib2.Location = New System.Drawing.Point(0, 81)
        Me.rib2.Name = "rib2"
        Me.rib2.Padding = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.rib2.Size = New System.Drawing.Size(603, 505)
        Me.rib2.SystemText.QatCustomizeMenuLabel = "<u>A</u>dd Quick Access Toolbar to Ribbon"
        Me.rib2.SystemText.QatCustomizeText = "<u>C</u>ustomize"
        Me.rib2.SystemText.QatDialogCancelButton = "Cancel"
        Me.rib2.SystemText.QatDialogCaption = "Customize Quick Access Toolbar"
        Me.rib2.SystemText.QatDialogOkButton = "OK"
        Me.rib2.SystemText.QatPlaceAboveRibbonText = "<u>P</u>lace Quick Access Toolbar above the Ribbon"
        Me.rib2.SystemText.QatPlaceBelowRibbonText = "<u>P</u>lace Quick Access Toolbar below the Ribbon"
        Me.rib2.SystemText.QatRemoveItemText = "<u>R</u>emove from Quick Access Toolbar"
        Me.rib2.TabGroupHeight = 14
        Me.rib2.TabIndex = 837
        Me.rib2.TabStop = False
        Me.rib2.Text = "Ribbon"
        '
        'RibbonPanelData
        '
        Me.RibbonPanelData.Style.Class = ""
        Me.RibbonPanelData.Location = New System.Drawing.Point(0, 0)
        Me.RibbonPanelData.Name = "RibbonPanelData"
        Me.RibbonPanelData.Size = New System.Drawing.Size(1349, 452)
        Me.RibbonPanelData.TabIndex = 1
        '
        'RibbonTabItem2
        '
        Me.RibbonTabItem2.Checked = True
        Me.RibbonTabItem2.Name = "RibbonTabItem2"
        Me.RibbonTabItem2.Panel = Me.RibbonPanelData
        Me.RibbonTabItem2.Text = "&Data"
        '
        'Bar1
        '
        Me.Bar1.AccessibleDescription = "DotNetBar Bar (Bar1)"
        Me.Bar1.AccessibleName = "DotNetBar Bar"
        Me.Bar1.AccessibleRole = System.Windows.Forms.AccessibleRole.MenuBar
        Me.Bar1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Bar1.Items.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.LabelTargetName, Me.LabelItem3, Me.LabelVisualStudioProjectName, Me.LabelItem1})
        Me.Bar1.Location = New System.Drawing.Point(0, 625)
        Me.Bar1.Name = "Bar1"
        Me.Bar1.Size = New System.Drawing.Size(1980, 25)
        Me.Bar1.Stretch = True
        Me.Bar1.TabIndex = 897
        Me.Bar1.TabStop = False
        Me.Bar1.Text = "Bar1"
        '
        'LabelTargetName
        '
        Me.LabelTargetName.BorderType = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.LabelTargetName.Height = 24
        Me.LabelTargetName.MinimumSize = New System.Drawing.Size(200, 0)
        Me.LabelTargetName.Name = "LabelTargetName"
        '
        'LabelItem3
        '
        Me.LabelItem3.BackColor = System.Drawing.Color.Gray
        Me.LabelItem3.ForeColor = System.Drawing.Color.White
        Me.LabelItem3.Name = "LabelItem3"
        Me.LabelItem3.Text = "Target Selected"
        '
        'LabelVisualStudioProjectName
        '
        Me.LabelVisualStudioProjectName.BorderType = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.LabelVisualStudioProjectName.Height = 24
        Me.LabelVisualStudioProjectName.MinimumSize = New System.Drawing.Size(200, 0)
        Me.LabelVisualStudioProjectName.Name = "LabelVisualStudioProjectName"
        '
        'LabelItem1
        '
        Me.LabelItem1.BackColor = System.Drawing.Color.Gray
        Me.LabelItem1.ForeColor = System.Drawing.Color.White
        Me.LabelItem1.Name = "LabelItem1"
        Me.LabelItem1.Text = "Visual Studio Workspace"
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.FromArgb(CType(CType(153, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(153, Byte), Integer))
        Me.Panel1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Panel1.Location = New System.Drawing.Point(27, 39)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(1945, 1)
        Me.Panel1.TabIndex = 7
        '
        'frmDebugSharepoint
        '
        Me.CancelButton = Nothing
        Me.ClientSize = New System.Drawing.Size(1990, 650)
        Me.Controls.Add(Me.PanelEx1)
        Me.Controls.Add(Me.ExpandableSplitter1)
        Me.Controls.Add(Me.Bar1)
        Me.Controls.Add(Me.PanelEx4)
        Me.Controls.Add(Me.DockSite6)
        Me.Controls.Add(Me.DockSite8)
        Me.Controls.Add(Me.DockSite2)
        Me.Controls.Add(Me.DockSite4)
        Me.Controls.Add(Me.DockSite3)
        Me.Controls.Add(Me.DockSite1)
        Me.Controls.Add(Me.DockSite5)
        Me.Controls.Add(Me.TabStrip1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.SizableToolWindow
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Name = "frmDebugSharepoint"
        Me.ShowIcon = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.WindowsDefaultLocation
        Me.Text = " "
        Me.PanelEx4.ResumeLayout(False)
        Me.PanelEx1.ResumeLayout(False)
        CType(Me.bar2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.RibbonPanelHome.ResumeLayout(False)
        Me.RibbonPanelData.ResumeLayout(False)
        CType(Me.Bar1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
