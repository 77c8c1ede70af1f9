Partial Class frmDebugTokens
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmDebugTokens))
        Me.TabControlPanel1 = New DevComponents.DotNetBar.TabControlPanel()
        Me.txtNewApiResponse = New System.Windows.Forms.TextBox()
        Me.labelItem1 = New DevComponents.DotNetBar.LabelItem()
        Me.cbNewApiTokenAudience = New System.Windows.Forms.ComboBox()
        Me.lblAudience = New System.Windows.Forms.Label()
        Me.cbNewApiTokenScope = New System.Windows.Forms.ComboBox()
        Me.lblTokenScope = New System.Windows.Forms.Label()
        Me.cbNewApiTokenPubAuth = New System.Windows.Forms.ComboBox()
        Me.lblPubAuth = New System.Windows.Forms.Label()
        Me.cbNewApiTokenType = New System.Windows.Forms.ComboBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.cbNewApiTokenSignature = New System.Windows.Forms.ComboBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.cbNewApiTokenAlgorithm = New System.Windows.Forms.ComboBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.btnCreateNewToken = New System.Windows.Forms.Button()
        Me.btnNewAPICallGetToken = New System.Windows.Forms.Button()
        Me.txtNewApiResource = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.txtNewApiClientSecret = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.txtNewApiClientID = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.btnNewApiGetPublicKey = New System.Windows.Forms.Button()
        Me.txtNewApiAlgorithm = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.txtNewApiModulus = New System.Windows.Forms.TextBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.txtNewApiExponent = New System.Windows.Forms.TextBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.btnDecodeJWTToken = New System.Windows.Forms.Button()
        Me.txtDecodeJWTValue = New System.Windows.Forms.TextBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.ButtonX1 = New DevComponents.DotNetBar.ButtonX()
        Me.btnManageBlacklist = New DevComponents.DotNetBar.ButtonX()
        Me.txtTokenizeAuthorization = New DevComponents.DotNetBar.Controls.RichTextBoxEx()
        Me.txtTokenizeRefresh = New DevComponents.DotNetBar.Controls.RichTextBoxEx()
        Me.txtTokenizeNewToken = New DevComponents.DotNetBar.Controls.RichTextBoxEx()
        Me.labelItem8 = New DevComponents.DotNetBar.LabelItem()
        Me.ButtonX6 = New DevComponents.DotNetBar.ButtonX()
        Me.btnTokenizeOpenDecode = New DevComponents.DotNetBar.ButtonX()
        Me.btnTokenizeDecodeJWT = New DevComponents.DotNetBar.ButtonX()
        Me.LabelX1 = New DevComponents.DotNetBar.LabelX()
        Me.ExpandableSplitter1 = New DevComponents.DotNetBar.ExpandableSplitter()
        Me.cbTokenExpirationDecode = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.ComboItem12 = New DevComponents.Editors.ComboItem()
        Me.ComboItem13 = New DevComponents.Editors.ComboItem()
        Me.ComboItem14 = New DevComponents.Editors.ComboItem()
        Me.ComboItem15 = New DevComponents.Editors.ComboItem()
        Me.ComboItem16 = New DevComponents.Editors.ComboItem()
        Me.ComboItem17 = New DevComponents.Editors.ComboItem()
        Me.ComboItem18 = New DevComponents.Editors.ComboItem()
        Me.ComboItem19 = New DevComponents.Editors.ComboItem()
        Me.ComboItem20 = New DevComponents.Editors.ComboItem()
        Me.ComboItem26 = New DevComponents.Editors.ComboItem()
        Me.labelItem3 = New DevComponents.DotNetBar.LabelItem()
        Me.lblAccessTokenExpires = New DevComponents.DotNetBar.LabelX()
        Me.labelItem9 = New DevComponents.DotNetBar.LabelItem()
        Me.lblTokenExpiration = New DevComponents.DotNetBar.LabelX()
        Me.labelItem10 = New DevComponents.DotNetBar.LabelItem()
        Me.lblUserAccessLevels = New DevComponents.DotNetBar.LabelX()
        Me.LabelX2 = New DevComponents.DotNetBar.LabelX()
        Me.lblFilename = New DevComponents.DotNetBar.LabelX()
        Me.cbAutoDecode = New DevComponents.DotNetBar.ButtonItem()
        Me.btnShowClaims = New DevComponents.DotNetBar.ButtonX()
        Me.btnCopyClaims = New DevComponents.DotNetBar.ButtonX()
        Me.btnSyncDecodeJWT = New DevComponents.DotNetBar.ButtonX()
        Me.TabItem1 = New DevComponents.DotNetBar.TabItem(Me.components)
        Me.TabControlPanel2 = New DevComponents.DotNetBar.TabControlPanel()
        Me.btnSignandValidateJWT = New DevComponents.DotNetBar.ButtonX()
        Me.ButtonItem4 = New DevComponents.DotNetBar.TabItem(Me.components)
        Me.btnValidateToken = New DevComponents.DotNetBar.ButtonX()
        Me.ButtonItem5 = New DevComponents.DotNetBar.TabItem(Me.components)
        Me.btnValidateExtToken = New DevComponents.DotNetBar.ButtonX()
        Me.ButtonItem6 = New DevComponents.DotNetBar.ButtonItem()
        Me.TabControlPanel10 = New DevComponents.DotNetBar.TabControlPanel()
        Me.btnDecrypt = New DevComponents.DotNetBar.ButtonX()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.btnEncrypt = New DevComponents.DotNetBar.ButtonX()
        Me.btnSendSymetric = New DevComponents.DotNetBar.ButtonX()
        Me.ButtonX3 = New DevComponents.DotNetBar.ButtonX()
        Me.lblStringResponse = New DevComponents.DotNetBar.LabelX()
        Me.TabControlPanel11 = New DevComponents.DotNetBar.TabControlPanel()
        Me.CheckBoxX1 = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.txtSHA1 = New DevComponents.DotNetBar.Controls.RichTextBoxEx()
        Me.btnSymmetric = New DevComponents.DotNetBar.ButtonX()
        Me.ExpandableSplitter5 = New DevComponents.DotNetBar.ExpandableSplitter()
        Me.txtSymmetricKey = New System.Windows.Forms.TextBox()
        Me.ButtonX4 = New DevComponents.DotNetBar.ButtonX()
        Me.LabelX3 = New DevComponents.DotNetBar.LabelX()
        Me.btnSignWithSHA = New DevComponents.DotNetBar.ButtonX()
        Me.btnValidateSHA = New DevComponents.DotNetBar.ButtonX()
        Me.txtSHA2 = New DevComponents.DotNetBar.Controls.RichTextBoxEx()
        Me.LabelX4 = New DevComponents.DotNetBar.LabelX()
        Me.dgSymmetricKeys = New System.Windows.Forms.DataGridView()
        Me.DataGridViewTextBoxColumn1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn3 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn4 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn5 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.labelItem2 = New DevComponents.DotNetBar.LabelItem()
        Me.txtSignedData = New DevComponents.DotNetBar.Controls.RichTextBoxEx()
        Me.TabItem11 = New DevComponents.DotNetBar.TabItem(Me.components)
        Me.TabControlPanel3 = New DevComponents.DotNetBar.TabControlPanel()
        Me.btnSaveX509 = New DevComponents.DotNetBar.ButtonX()
        Me.btnValidateCertStore = New DevComponents.DotNetBar.ButtonX()
        Me.btnSignData = New DevComponents.DotNetBar.ButtonX()
        Me.btnSelectCert = New DevComponents.DotNetBar.ButtonX()
        Me.cbSignatureAlg = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.btnValidateCertificate = New DevComponents.DotNetBar.ButtonX()
        Me.ExpandableSplitter2 = New DevComponents.DotNetBar.ExpandableSplitter()
        Me.ComboItem1 = New DevComponents.Editors.ComboItem()
        Me.ComboItem2 = New DevComponents.Editors.ComboItem()
        Me.ComboItem3 = New DevComponents.Editors.ComboItem()
        Me.ComboItem4 = New DevComponents.Editors.ComboItem()
        Me.ComboItem5 = New DevComponents.Editors.ComboItem()
        Me.ComboItem6 = New DevComponents.Editors.ComboItem()
        Me.ComboItem7 = New DevComponents.Editors.ComboItem()
        Me.ComboItem8 = New DevComponents.Editors.ComboItem()
        Me.ComboItem9 = New DevComponents.Editors.ComboItem()
        Me.ComboItem10 = New DevComponents.Editors.ComboItem()
        Me.ComboItem11 = New DevComponents.Editors.ComboItem()
        Me.PictureBox2 = New System.Windows.Forms.PictureBox()
        Me.labelItem5 = New DevComponents.DotNetBar.LabelItem()
        Me.TabItem15 = New DevComponents.DotNetBar.TabItem(Me.components)
        Me.TabControlPanel5 = New DevComponents.DotNetBar.TabControlPanel()
        Me.btnAutoDecodeCodeFromClipboard = New DevComponents.DotNetBar.ButtonX()
        Me.btnRegexDecode = New DevComponents.DotNetBar.ButtonX()
        Me.cbCustomExpression = New System.Windows.Forms.ComboBox()
        Me.lblCustomExpression = New DevComponents.DotNetBar.LabelX()
        Me.ButtonX5 = New DevComponents.DotNetBar.ButtonX()
        Me.PictureBox3 = New System.Windows.Forms.PictureBox()
        Me.txtPaste = New System.Windows.Forms.TextBox()
        Me.txtAutoDecodedResponse = New DevComponents.DotNetBar.Controls.RichTextBoxEx()
        Me.TabControlPanel6 = New DevComponents.DotNetBar.TabControlPanel()
        Me.btnPasteToken = New DevComponents.DotNetBar.ButtonX()
        Me.txtSelectedText = New DevComponents.DotNetBar.Controls.RichTextBoxEx()
        Me.btnDecodeToken = New DevComponents.DotNetBar.ButtonX()
        Me.btnLoadJson = New DevComponents.DotNetBar.ButtonX()
        Me.cbFieldsToDisplay = New System.Windows.Forms.ComboBox()
        Me.lblFields = New DevComponents.DotNetBar.LabelX()
        Me.btnQueryDecode = New DevComponents.DotNetBar.ButtonX()
        Me.btnSearchDecode = New DevComponents.DotNetBar.ButtonX()
        Me.cbSplitDangerousStrings = New DevComponents.DotNetBar.ButtonItem()
        Me.labelItem6 = New DevComponents.DotNetBar.LabelItem()
        Me.TabItem16 = New DevComponents.DotNetBar.TabItem(Me.components)
        Me.TabControlPanel7 = New DevComponents.DotNetBar.TabControlPanel()
        Me.txtX509Results = New DevComponents.DotNetBar.Controls.RichTextBoxEx()
        Me.btnCheckorGenx509 = New DevComponents.DotNetBar.ButtonX()
        Me.btnSaveCertificate = New DevComponents.DotNetBar.ButtonX()
        Me.expandResults = New DevComponents.DotNetBar.ExpandableSplitter()
        Me.TabItem17 = New DevComponents.DotNetBar.TabItem(Me.components)
        Me.TabControlPanel8 = New DevComponents.DotNetBar.TabControlPanel()
        Me.btnCompileAssembly = New DevComponents.DotNetBar.ButtonX()
        Me.btnGettheBaseClass = New DevComponents.DotNetBar.ButtonX()
        Me.rtbMetadataResults = New DevComponents.DotNetBar.Controls.RichTextBoxEx()
        Me.btnReadAndFormat = New DevComponents.DotNetBar.ButtonX()
        Me.btnOpenAssembly = New DevComponents.DotNetBar.ButtonX()
        Me.tiMetadataInspector = New DevComponents.DotNetBar.TabItem(Me.components)
        Me.tcIndividualValues.SuspendLayout()
        Me.TabControlPanel1.SuspendLayout()
        Me.tcDebugTokens.SuspendLayout()
        Me.TabControlPanel2.SuspendLayout()
        Me.TabControlPanel10.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabControlPanel11.SuspendLayout()
        CType(Me.dgSymmetricKeys, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabControlPanel3.SuspendLayout()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabControlPanel5.SuspendLayout()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabControlPanel6.SuspendLayout()
        Me.TabControlPanel7.SuspendLayout()
        Me.TabControlPanel8.SuspendLayout()
        Me.SuspendLayout()
        '
        'tcIndividualValues
        '
        Me.tcIndividualValues.Location = New System.Drawing.Point(180, 406)
        Me.tcIndividualValues.Size = New System.Drawing.Size(707, 71)
        '
        'TabControlPanel1
        '
        Me.TabControlPanel1.Controls.Add(Me.txtNewApiResponse)
        Me.TabControlPanel1.Controls.Add(Me.cbNewApiTokenAudience)
        Me.TabControlPanel1.Controls.Add(Me.lblAudience)
        Me.TabControlPanel1.Controls.Add(Me.cbNewApiTokenScope)
        Me.TabControlPanel1.Controls.Add(Me.lblTokenScope)
        Me.TabControlPanel1.Controls.Add(Me.cbNewApiTokenPubAuth)
        Me.TabControlPanel1.Controls.Add(Me.lblPubAuth)
        Me.TabControlPanel1.Controls.Add(Me.cbNewApiTokenType)
        Me.TabControlPanel1.Controls.Add(Me.Label1)
        Me.TabControlPanel1.Controls.Add(Me.cbNewApiTokenSignature)
        Me.TabControlPanel1.Controls.Add(Me.Label2)
        Me.TabControlPanel1.Controls.Add(Me.cbNewApiTokenAlgorithm)
        Me.TabControlPanel1.Controls.Add(Me.Label3)
        Me.TabControlPanel1.Controls.Add(Me.btnCreateNewToken)
        Me.TabControlPanel1.Controls.Add(Me.btnNewAPICallGetToken)
        Me.TabControlPanel1.Controls.Add(Me.txtNewApiResource)
        Me.TabControlPanel1.Controls.Add(Me.Label4)
        Me.TabControlPanel1.Controls.Add(Me.txtNewApiClientSecret)
        Me.TabControlPanel1.Controls.Add(Me.Label5)
        Me.TabControlPanel1.Controls.Add(Me.txtNewApiClientID)
        Me.TabControlPanel1.Controls.Add(Me.Label6)
        Me.TabControlPanel1.Controls.Add(Me.btnNewApiGetPublicKey)
        Me.TabControlPanel1.Controls.Add(Me.txtNewApiAlgorithm)
        Me.TabControlPanel1.Controls.Add(Me.Label7)
        Me.TabControlPanel1.Controls.Add(Me.txtNewApiModulus)
        Me.TabControlPanel1.Controls.Add(Me.Label8)
        Me.TabControlPanel1.Controls.Add(Me.txtNewApiExponent)
        Me.TabControlPanel1.Controls.Add(Me.Label9)
        Me.TabControlPanel1.Controls.Add(Me.btnDecodeJWTToken)
        Me.TabControlPanel1.Controls.Add(Me.txtDecodeJWTValue)
        Me.TabControlPanel1.Controls.Add(Me.Label10)
        Me.TabControlPanel1.Controls.Add(Me.ButtonX1)
        Me.TabControlPanel1.Controls.Add(Me.btnManageBlacklist)
        Me.TabControlPanel1.Controls.Add(Me.txtTokenizeAuthorization)
        Me.TabControlPanel1.Controls.Add(Me.txtTokenizeRefresh)
        Me.TabControlPanel1.Controls.Add(Me.txtTokenizeNewToken)
        Me.TabControlPanel1.Controls.Add(Me.ButtonX6)
        Me.TabControlPanel1.Controls.Add(Me.btnTokenizeOpenDecode)
        Me.TabControlPanel1.Controls.Add(Me.btnTokenizeDecodeJWT)
        Me.TabControlPanel1.Controls.Add(Me.LabelX1)
        Me.TabControlPanel1.Controls.Add(Me.ExpandableSplitter1)
        Me.TabControlPanel1.Controls.Add(Me.cbTokenExpirationDecode)
        Me.TabControlPanel1.Controls.Add(Me.lblAccessTokenExpires)
        Me.TabControlPanel1.Controls.Add(Me.lblTokenExpiration)
        Me.TabControlPanel1.Controls.Add(Me.lblUserAccessLevels)
        Me.TabControlPanel1.Controls.Add(Me.LabelX2)
        Me.TabControlPanel1.Controls.Add(Me.lblFilename)
        Me.TabControlPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControlPanel1.Location = New System.Drawing.Point(0, 26)
        Me.TabControlPanel1.Name = "TabControlPanel1"
        Me.TabControlPanel1.Padding = New System.Windows.Forms.Padding(1, 1, 1, 3)
        Me.TabControlPanel1.Size = New System.Drawing.Size(891, 633)
        Me.TabControlPanel1.Style.Alignment = System.Drawing.StringAlignment.Near
        Me.TabControlPanel1.Style.BackColor1.Color = System.Drawing.Color.FromArgb(CType(CType(142, Byte), Integer), CType(CType(179, Byte), Integer), CType(CType(231, Byte), Integer))
        Me.TabControlPanel1.Style.BackColor2.Color = System.Drawing.Color.FromArgb(CType(CType(223, Byte), Integer), CType(CType(223, Byte), Integer), CType(CType(223, Byte), Integer))
        Me.TabControlPanel1.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.TabControlPanel1.Style.BorderBottom = DevComponents.DotNetBar.eStyleBorderType.None
        Me.TabControlPanel1.Style.BorderBottomColor.Color = System.Drawing.Color.FromArgb(CType(CType(59, Byte), Integer), CType(CType(97, Byte), Integer), CType(CType(156, Byte), Integer))
        Me.TabControlPanel1.Style.BorderBottomWidth = 1
        Me.TabControlPanel1.Style.BorderColor.Color = System.Drawing.Color.FromArgb(CType(CType(59, Byte), Integer), CType(CType(97, Byte), Integer), CType(CType(156, Byte), Integer))
        Me.TabControlPanel1.Style.BorderLeft = DevComponents.DotNetBar.eStyleBorderType.None
        Me.TabControlPanel1.Style.BorderLeftColor.Color = System.Drawing.Color.FromArgb(CType(CType(59, Byte), Integer), CType(CType(97, Byte), Integer), CType(CType(156, Byte), Integer))
        Me.TabControlPanel1.Style.BorderLeftWidth = 1
        Me.TabControlPanel1.Style.BorderRight = DevComponents.DotNetBar.eStyleBorderType.None
        Me.TabControlPanel1.Style.BorderRightColor.Color = System.Drawing.Color.FromArgb(CType(CType(59, Byte), Integer), CType(CType(97, Byte), Integer), CType(CType(156, Byte), Integer))
        Me.TabControlPanel1.Style.BorderRightWidth = 1
        Me.TabControlPanel1.Style.BorderTop = DevComponents.DotNetBar.eStyleBorderType.None
        Me.TabControlPanel1.Style.BorderTopColor.Color = System.Drawing.Color.FromArgb(CType(CType(59, Byte), Integer), CType(CType(97, Byte), Integer), CType(CType(156, Byte), Integer))
        Me.TabControlPanel1.Style.BorderTopWidth = 1
        Me.TabControlPanel1.Style.CornerDiameter = 4
        Me.TabControlPanel1.Style.CornerType = DevComponents.DotNetBar.eCornerType.Rounded
        Me.TabControlPanel1.Style.TextAlignment = DevComponents.DotNetBar.eStyleTextAlignment.Center
        Me.TabControlPanel1.Style.TextColor.Color = System.Drawing.Color.FromArgb(CType(CType(59, Byte), Integer), CType(CType(59, Byte), Integer), CType(CType(59, Byte), Integer))
        Me.TabControlPanel1.TabIndex = 3
        Me.TabControlPanel1.TabItem = Me.TabItem1
        '
        'txtNewApiResponse
        '
        Me.txtNewApiResponse.Location = New System.Drawing.Point(537, 535)
        Me.txtNewApiResponse.Multiline = True
        Me.txtNewApiResponse.Name = "txtNewApiResponse"
        Me.txtNewApiResponse.Size = New System.Drawing.Size(207, 78)
        Me.txtNewApiResponse.TabIndex = 95
        '
        'labelItem1
        '
        Me.labelItem1.Name = "labelItem1"
        Me.labelItem1.Text = "labelItem1"
        '
        'cbNewApiTokenAudience
        '
        Me.cbNewApiTokenAudience.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbNewApiTokenAudience.FormattingEnabled = True
        Me.cbNewApiTokenAudience.Items.AddRange(New Object() {"api://", "api://bso", "api://bso_dev", "api://shb", "api://shb_dev", "api://pathfinder_dev", "api://abacus_dev", "api://nhub_dev", "api://mrp_dev", "api://imagiq_dev"})
        Me.cbNewApiTokenAudience.Location = New System.Drawing.Point(366, 387)
        Me.cbNewApiTokenAudience.Name = "cbNewApiTokenAudience"
        Me.cbNewApiTokenAudience.Size = New System.Drawing.Size(120, 21)
        Me.cbNewApiTokenAudience.TabIndex = 94
        '
        'lblAudience
        '
        Me.lblAudience.AutoSize = True
        Me.lblAudience.Location = New System.Drawing.Point(362, 366)
        Me.lblAudience.Name = "lblAudience"
        Me.lblAudience.Size = New System.Drawing.Size(49, 13)
        Me.lblAudience.TabIndex = 93
        Me.lblAudience.Text = "Audience"
        '
        'cbNewApiTokenScope
        '
        Me.cbNewApiTokenScope.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbNewApiTokenScope.FormattingEnabled = True
        Me.cbNewApiTokenScope.Location = New System.Drawing.Point(357, 276)
        Me.cbNewApiTokenScope.Name = "cbNewApiTokenScope"
        Me.cbNewApiTokenScope.Size = New System.Drawing.Size(121, 21)
        Me.cbNewApiTokenScope.TabIndex = 92
        '
        'lblTokenScope
        '
        Me.lblTokenScope.AutoSize = True
        Me.lblTokenScope.Location = New System.Drawing.Point(358, 251)
        Me.lblTokenScope.Name = "lblTokenScope"
        Me.lblTokenScope.Size = New System.Drawing.Size(65, 13)
        Me.lblTokenScope.TabIndex = 91
        Me.lblTokenScope.Text = "Token Scope"
        '
        'cbNewApiTokenPubAuth
        '
        Me.cbNewApiTokenPubAuth.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbNewApiTokenPubAuth.FormattingEnabled = True
        Me.cbNewApiTokenPubAuth.Location = New System.Drawing.Point(357, 228)
        Me.cbNewApiTokenPubAuth.Name = "cbNewApiTokenPubAuth"
        Me.cbNewApiTokenPubAuth.Size = New System.Drawing.Size(111, 21)
        Me.cbNewApiTokenPubAuth.TabIndex = 90
        '
        'lblPubAuth
        '
        Me.lblPubAuth.AutoSize = True
        Me.lblPubAuth.Location = New System.Drawing.Point(359, 203)
        Me.lblPubAuth.Name = "lblPubAuth"
        Me.lblPubAuth.Size = New System.Drawing.Size(76, 13)
        Me.lblPubAuth.TabIndex = 89
        Me.lblPubAuth.Text = "Public/Authed"
        '
        'cbNewApiTokenType
        '
        Me.cbNewApiTokenType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbNewApiTokenType.FormattingEnabled = True
        Me.cbNewApiTokenType.Location = New System.Drawing.Point(357, 167)
        Me.cbNewApiTokenType.Name = "cbNewApiTokenType"
        Me.cbNewApiTokenType.Size = New System.Drawing.Size(121, 21)
        Me.cbNewApiTokenType.TabIndex = 88
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(359, 150)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(31, 13)
        Me.Label1.TabIndex = 87
        Me.Label1.Text = "Type"
        '
        'cbNewApiTokenSignature
        '
        Me.cbNewApiTokenSignature.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbNewApiTokenSignature.FormattingEnabled = True
        Me.cbNewApiTokenSignature.Items.AddRange(New Object() {"jws", "jwe"})
        Me.cbNewApiTokenSignature.Location = New System.Drawing.Point(357, 128)
        Me.cbNewApiTokenSignature.Name = "cbNewApiTokenSignature"
        Me.cbNewApiTokenSignature.Size = New System.Drawing.Size(121, 21)
        Me.cbNewApiTokenSignature.TabIndex = 86
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(359, 112)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(54, 13)
        Me.Label2.TabIndex = 85
        Me.Label2.Text = "Signature"
        '
        'cbNewApiTokenAlgorithm
        '
        Me.cbNewApiTokenAlgorithm.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbNewApiTokenAlgorithm.FormattingEnabled = True
        Me.cbNewApiTokenAlgorithm.Items.AddRange(New Object() {"HS256", "HS384", "HS512", "RS256", "RS384", "RS512", "ES384", "PS256", "PS384", "PS512", "A128KW", "A192KW", "A256KW", "A128CBC-HS256", "A192CBC-HS384", "A256CBC-HS512", "A128GCM", "A192GCM", "A256GCM", "dir"})
        Me.cbNewApiTokenAlgorithm.Location = New System.Drawing.Point(357, 87)
        Me.cbNewApiTokenAlgorithm.Name = "cbNewApiTokenAlgorithm"
        Me.cbNewApiTokenAlgorithm.Size = New System.Drawing.Size(121, 21)
        Me.cbNewApiTokenAlgorithm.TabIndex = 84
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(360, 71)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(52, 13)
        Me.Label3.TabIndex = 83
        Me.Label3.Text = "Algorithm"
        '
        'btnCreateNewToken
        '
        Me.btnCreateNewToken.Location = New System.Drawing.Point(537, 485)
        Me.btnCreateNewToken.Name = "btnCreateNewToken"
        Me.btnCreateNewToken.Size = New System.Drawing.Size(180, 43)
        Me.btnCreateNewToken.TabIndex = 82
        Me.btnCreateNewToken.Text = "Re=Request New Token"
        Me.btnCreateNewToken.UseVisualStyleBackColor = True
        '
        'btnNewAPICallGetToken
        '
        Me.btnNewAPICallGetToken.Location = New System.Drawing.Point(537, 365)
        Me.btnNewAPICallGetToken.Name = "btnNewAPICallGetToken"
        Me.btnNewAPICallGetToken.Size = New System.Drawing.Size(207, 29)
        Me.btnNewAPICallGetToken.TabIndex = 72
        Me.btnNewAPICallGetToken.Text = "Get New Token From API"
        Me.btnNewAPICallGetToken.UseVisualStyleBackColor = True
        '
        'txtNewApiResource
        '
        Me.txtNewApiResource.Location = New System.Drawing.Point(537, 318)
        Me.txtNewApiResource.Name = "txtNewApiResource"
        Me.txtNewApiResource.Size = New System.Drawing.Size(275, 20)
        Me.txtNewApiResource.TabIndex = 70
        Me.txtNewApiResource.Text = "https://api.example/v4/Account/Authentication/Tokens"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(540, 302)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(51, 13)
        Me.Label4.TabIndex = 71
        Me.Label4.Text = "Resource"
        '
        'txtNewApiClientSecret
        '
        Me.txtNewApiClientSecret.Location = New System.Drawing.Point(537, 280)
        Me.txtNewApiClientSecret.Name = "txtNewApiClientSecret"
        Me.txtNewApiClientSecret.Size = New System.Drawing.Size(275, 20)
        Me.txtNewApiClientSecret.TabIndex = 68
        Me.txtNewApiClientSecret.Text = "<client-secret>"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(540, 264)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(64, 13)
        Me.Label5.TabIndex = 69
        Me.Label5.Text = "Client Secret"
        '
        'txtNewApiClientID
        '
        Me.txtNewApiClientID.Location = New System.Drawing.Point(537, 241)
        Me.txtNewApiClientID.Name = "txtNewApiClientID"
        Me.txtNewApiClientID.Size = New System.Drawing.Size(275, 20)
        Me.txtNewApiClientID.TabIndex = 66
        Me.txtNewApiClientID.Text = "<client-id>"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(541, 225)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(44, 13)
        Me.Label6.TabIndex = 67
        Me.Label6.Text = "Client ID"
        '
        'btnNewApiGetPublicKey
        '
        Me.btnNewApiGetPublicKey.Location = New System.Drawing.Point(537, 400)
        Me.btnNewApiGetPublicKey.Name = "btnNewApiGetPublicKey"
        Me.btnNewApiGetPublicKey.Size = New System.Drawing.Size(180, 20)
        Me.btnNewApiGetPublicKey.TabIndex = 64
        Me.btnNewApiGetPublicKey.Text = "Get Current Public Key From JWKS"
        Me.btnNewApiGetPublicKey.UseVisualStyleBackColor = True
        '
        'txtNewApiAlgorithm
        '
        Me.txtNewApiAlgorithm.Location = New System.Drawing.Point(537, 187)
        Me.txtNewApiAlgorithm.Name = "txtNewApiAlgorithm"
        Me.txtNewApiAlgorithm.Size = New System.Drawing.Size(275, 20)
        Me.txtNewApiAlgorithm.TabIndex = 49
        Me.txtNewApiAlgorithm.Text = "AQAB"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(540, 171)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(58, 13)
        Me.Label7.TabIndex = 63
        Me.Label7.Text = "Algorithm:"
        '
        'txtNewApiModulus
        '
        Me.txtNewApiModulus.Location = New System.Drawing.Point(537, 148)
        Me.txtNewApiModulus.Name = "txtNewApiModulus"
        Me.txtNewApiModulus.Size = New System.Drawing.Size(275, 20)
        Me.txtNewApiModulus.TabIndex = 47
        Me.txtNewApiModulus.Text = "pX9QY14QiF4uS7MXdmv4N0Gxfm2unA-WA"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(540, 132)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(47, 13)
        Me.Label8.TabIndex = 62
        Me.Label8.Text = "Modulus:"
        '
        'txtNewApiExponent
        '
        Me.txtNewApiExponent.Location = New System.Drawing.Point(537, 109)
        Me.txtNewApiExponent.Name = "txtNewApiExponent"
        Me.txtNewApiExponent.Size = New System.Drawing.Size(275, 20)
        Me.txtNewApiExponent.TabIndex = 45
        Me.txtNewApiExponent.Text = "pX9QY14QiF4uS7MXdmv4N0Gxfm2unA-WA"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(540, 93)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(49, 13)
        Me.Label9.TabIndex = 61
        Me.Label9.Text = "Exponent"
        '
        'btnDecodeJWTToken
        '
        Me.btnDecodeJWTToken.Location = New System.Drawing.Point(180, 365)
        Me.btnDecodeJWTToken.Name = "btnDecodeJWTToken"
        Me.btnDecodeJWTToken.Size = New System.Drawing.Size(191, 35)
        Me.btnDecodeJWTToken.TabIndex = 56
        Me.btnDecodeJWTToken.Text = "Token"
        Me.btnDecodeJWTToken.UseVisualStyleBackColor = True
        '
        'txtDecodeJWTValue
        '
        Me.txtDecodeJWTValue.Location = New System.Drawing.Point(180, 478)
        Me.txtDecodeJWTValue.Multiline = True
        Me.txtDecodeJWTValue.Name = "txtDecodeJWTValue"
        Me.txtDecodeJWTValue.Size = New System.Drawing.Size(337, 135)
        Me.txtDecodeJWTValue.TabIndex = 58
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(184, 462)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(68, 13)
        Me.Label10.TabIndex = 59
        Me.Label10.Text = "Variable Value"
        '
        'ButtonX1
        '
        Me.ButtonX1.Location = New System.Drawing.Point(180, 543)
        Me.ButtonX1.Name = "ButtonX1"
        Me.ButtonX1.Size = New System.Drawing.Size(218, 48)
        Me.ButtonX1.TabIndex = 54
        Me.ButtonX1.Text = "Copy Value to Clipboard:"
        '
        'btnManageBlacklist
        '
        Me.btnManageBlacklist.Location = New System.Drawing.Point(557, 442)
        Me.btnManageBlacklist.Name = "btnManageBlacklist"
        Me.btnManageBlacklist.Size = New System.Drawing.Size(180, 34)
        Me.btnManageBlacklist.TabIndex = 44
        Me.btnManageBlacklist.Text = "Manage Local Blacklist"
        '
        'txtTokenizeAuthorization
        '
        Me.txtTokenizeAuthorization.BackgroundStyle.Class = "TextBoxBorder"
        Me.txtTokenizeAuthorization.Location = New System.Drawing.Point(180, 107)
        Me.txtTokenizeAuthorization.Multiline = True
        Me.txtTokenizeAuthorization.Name = "txtTokenizeAuthorization"
        Me.txtTokenizeAuthorization.Size = New System.Drawing.Size(171, 39)
        Me.txtTokenizeAuthorization.TabIndex = 4
        '
        'txtTokenizeRefresh
        '
        Me.txtTokenizeRefresh.BackgroundStyle.Class = "TextBoxBorder"
        Me.txtTokenizeRefresh.Location = New System.Drawing.Point(180, 150)
        Me.txtTokenizeRefresh.Multiline = True
        Me.txtTokenizeRefresh.Name = "txtTokenizeRefresh"
        Me.txtTokenizeRefresh.Size = New System.Drawing.Size(171, 37)
        Me.txtTokenizeRefresh.TabIndex = 6
        '
        'txtTokenizeNewToken
        '
        Me.txtTokenizeNewToken.BackgroundStyle.Class = "TextBoxBorder"
        Me.txtTokenizeNewToken.Location = New System.Drawing.Point(180, 66)
        Me.txtTokenizeNewToken.Multiline = True
        Me.txtTokenizeNewToken.Name = "txtTokenizeNewToken"
        Me.txtTokenizeNewToken.Size = New System.Drawing.Size(171, 38)
        Me.txtTokenizeNewToken.TabIndex = 5
        '
        'labelItem8
        '
        Me.labelItem8.Name = "labelItem8"
        Me.labelItem8.Text = "labelItem8"
        '
        'ButtonX6
        '
        Me.ButtonX6.Location = New System.Drawing.Point(854, 128)
        Me.ButtonX6.Name = "ButtonX6"
        Me.ButtonX6.Size = New System.Drawing.Size(22, 21)
        Me.ButtonX6.TabIndex = 42
        '
        'btnTokenizeOpenDecode
        '
        Me.btnTokenizeOpenDecode.Location = New System.Drawing.Point(537, 5)
        Me.btnTokenizeOpenDecode.Name = "btnTokenizeOpenDecode"
        Me.btnTokenizeOpenDecode.Size = New System.Drawing.Size(207, 29)
        Me.btnTokenizeOpenDecode.TabIndex = 40
        Me.btnTokenizeOpenDecode.Text = "Load Tokens to Decode from Export"
        '
        'btnTokenizeDecodeJWT
        '
        Me.btnTokenizeDecodeJWT.Location = New System.Drawing.Point(0, 5)
        Me.btnTokenizeDecodeJWT.Name = "btnTokenizeDecodeJWT"
        Me.btnTokenizeDecodeJWT.Size = New System.Drawing.Size(158, 36)
        Me.btnTokenizeDecodeJWT.TabIndex = 39
        Me.btnTokenizeDecodeJWT.Text = "Decode Tokens"
        '
        'LabelX1
        '
        Me.LabelX1.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LabelX1.Location = New System.Drawing.Point(0, 60)
        Me.LabelX1.Name = "LabelX1"
        Me.LabelX1.Size = New System.Drawing.Size(201, 13)
        Me.LabelX1.TabIndex = 46
        Me.LabelX1.Text = "Enter JWT Tokens to Decode from DataBase"
        '
        'ExpandableSplitter1
        '
        Me.ExpandableSplitter1.ExpandableControl = Me.cbTokenExpirationDecode
        Me.ExpandableSplitter1.ExpandFillColor = System.Drawing.Color.FromArgb(CType(CType(208, Byte), Integer), CType(CType(215, Byte), Integer), CType(CType(229, Byte), Integer))
        Me.ExpandableSplitter1.ExpandLineColor = System.Drawing.Color.FromArgb(CType(CType(59, Byte), Integer), CType(CType(97, Byte), Integer), CType(CType(156, Byte), Integer))
        Me.ExpandableSplitter1.GripDarkColor = System.Drawing.Color.FromArgb(CType(CType(101, Byte), Integer), CType(CType(147, Byte), Integer), CType(CType(207, Byte), Integer))
        Me.ExpandableSplitter1.GripLightColor = System.Drawing.Color.FromArgb(CType(CType(225, Byte), Integer), CType(CType(239, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.ExpandableSplitter1.HotBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(219, Byte), Integer), CType(CType(166, Byte), Integer))
        Me.ExpandableSplitter1.HotBackColor2 = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(207, Byte), Integer))
        Me.ExpandableSplitter1.HotExpandFillColor = System.Drawing.Color.FromArgb(CType(CType(142, Byte), Integer), CType(CType(179, Byte), Integer), CType(CType(231, Byte), Integer))
        Me.ExpandableSplitter1.HotExpandLineColor = System.Drawing.Color.FromArgb(CType(CType(59, Byte), Integer), CType(CType(97, Byte), Integer), CType(CType(156, Byte), Integer))
        Me.ExpandableSplitter1.HotGripDarkColor = System.Drawing.Color.FromArgb(CType(CType(59, Byte), Integer), CType(CType(97, Byte), Integer), CType(CType(156, Byte), Integer))
        Me.ExpandableSplitter1.HotGripLightColor = System.Drawing.Color.FromArgb(CType(CType(189, Byte), Integer), CType(CType(218, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.ExpandableSplitter1.Location = New System.Drawing.Point(0, 377)
        Me.ExpandableSplitter1.Name = "ExpandableSplitter1"
        Me.ExpandableSplitter1.Size = New System.Drawing.Size(891, 9)
        Me.ExpandableSplitter1.Style = DevComponents.DotNetBar.eSplitterStyle.Office2010
        Me.ExpandableSplitter1.TabIndex = 52
        Me.ExpandableSplitter1.TabStop = False
        '
        'cbTokenExpirationDecode
        '
        Me.cbTokenExpirationDecode.DisplayMember = "Text"
        Me.cbTokenExpirationDecode.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbTokenExpirationDecode.FormattingEnabled = True
        Me.cbTokenExpirationDecode.ItemHeight = 15
        Me.cbTokenExpirationDecode.Items.AddRange(New Object() {Me.ComboItem12, Me.ComboItem13, Me.ComboItem14, Me.ComboItem15, Me.ComboItem16, Me.ComboItem17, Me.ComboItem18, Me.ComboItem19, Me.ComboItem20, Me.ComboItem26})
        Me.cbTokenExpirationDecode.Location = New System.Drawing.Point(534, 62)
        Me.cbTokenExpirationDecode.Name = "cbTokenExpirationDecode"
        Me.cbTokenExpirationDecode.Size = New System.Drawing.Size(324, 21)
        Me.cbTokenExpirationDecode.TabIndex = 46
        '
        'ComboItem12
        '
        Me.ComboItem12.Text = "less than 1 min"
        Me.ComboItem12.Visible = False
        '
        'ComboItem13
        '
        Me.ComboItem13.Text = "1 min"
        Me.ComboItem13.Visible = False
        '
        'ComboItem14
        '
        Me.ComboItem14.Text = "1 - 10 minutes"
        Me.ComboItem14.Visible = False
        '
        'ComboItem15
        '
        Me.ComboItem15.Text = "10-60 minutes"
        Me.ComboItem15.Visible = False
        '
        'ComboItem16
        '
        Me.ComboItem16.Text = "1-10 hours"
        Me.ComboItem16.Visible = False
        '
        'ComboItem17
        '
        Me.ComboItem17.Text = "10 - 24 hours"
        Me.ComboItem17.Visible = False
        '
        'ComboItem18
        '
        Me.ComboItem18.Text = "10 - 100 days"
        Me.ComboItem18.Visible = False
        '
        'ComboItem19
        '
        Me.ComboItem19.Text = "100-999 days"
        Me.ComboItem19.Visible = False
        '
        'ComboItem20
        '
        Me.ComboItem20.Text = "over 1 year"
        Me.ComboItem20.Visible = False
        '
        'ComboItem26
        '
        Me.ComboItem26.Text = "Expired"
        Me.ComboItem26.Visible = False
        '
        'labelItem3
        '
        Me.labelItem3.Name = "labelItem3"
        Me.labelItem3.Text = "labelItem3"
        '
        'lblAccessTokenExpires
        '
        Me.lblAccessTokenExpires.BackgroundStyle.Border = DevComponents.DotNetBar.eStyleBorderType.Etched
        Me.lblAccessTokenExpires.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.lblAccessTokenExpires.Location = New System.Drawing.Point(-1, 5)
        Me.lblAccessTokenExpires.Name = "lblAccessTokenExpires"
        Me.lblAccessTokenExpires.Size = New System.Drawing.Size(155, 13)
        Me.lblAccessTokenExpires.TabIndex = 32
        Me.lblAccessTokenExpires.Text = "# days # hours # minutes # seconds"
        '
        'labelItem9
        '
        Me.labelItem9.Name = "labelItem9"
        Me.labelItem9.Text = "labelItem9"
        '
        'lblTokenExpiration
        '
        Me.lblTokenExpiration.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.lblTokenExpiration.Location = New System.Drawing.Point(0, 21)
        Me.lblTokenExpiration.Name = "lblTokenExpiration"
        Me.lblTokenExpiration.Size = New System.Drawing.Size(155, 13)
        Me.lblTokenExpiration.TabIndex = 31
        Me.lblTokenExpiration.Text = "Expires"
        '
        'labelItem10
        '
        Me.labelItem10.Name = "labelItem10"
        Me.labelItem10.Text = "labelItem10"
        '
        'lblUserAccessLevels
        '
        Me.lblUserAccessLevels.BackgroundStyle.Border = DevComponents.DotNetBar.eStyleBorderType.Etched
        Me.lblUserAccessLevels.BackgroundStyle.BorderColor = System.Drawing.Color.FromArgb(CType(CType(59, Byte), Integer), CType(CType(59, Byte), Integer), CType(CType(59, Byte), Integer))
        Me.lblUserAccessLevels.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.lblUserAccessLevels.Location = New System.Drawing.Point(0, 36)
        Me.lblUserAccessLevels.Name = "lblUserAccessLevels"
        Me.lblUserAccessLevels.Size = New System.Drawing.Size(155, 13)
        Me.lblUserAccessLevels.TabIndex = 30
        Me.lblUserAccessLevels.Text = "User Acess Levels"
        '
        'LabelX2
        '
        Me.LabelX2.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LabelX2.Location = New System.Drawing.Point(0, 113)
        Me.LabelX2.Name = "LabelX2"
        Me.LabelX2.Size = New System.Drawing.Size(171, 13)
        Me.LabelX2.TabIndex = 47
        Me.LabelX2.Text = "Enter Authorization/ApiToken Value to Decode"
        '
        'lblFilename
        '
        Me.lblFilename.BackgroundStyle.BorderColor = System.Drawing.Color.FromArgb(CType(CType(59, Byte), Integer), CType(CType(59, Byte), Integer), CType(CType(59, Byte), Integer))
        Me.lblFilename.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.lblFilename.Location = New System.Drawing.Point(360, 38)
        Me.lblFilename.Name = "lblFilename"
        Me.lblFilename.Size = New System.Drawing.Size(155, 13)
        Me.lblFilename.TabIndex = 29
        Me.lblFilename.Text = "Filename"
        Me.lblFilename.Visible = False
        '
        'cbAutoDecode
        '
        Me.cbAutoDecode.GlobalItem = False
        Me.cbAutoDecode.ImagePaddingHorizontal = 0
        Me.cbAutoDecode.ImagePaddingVertical = 0
        Me.cbAutoDecode.Name = "cbAutoDecode"
        Me.cbAutoDecode.Text = "Auto-Decode all known values(e.g. add/remove .../Z'S from tokens, etc)"
        '
        'btnShowClaims
        '
        Me.btnShowClaims.Location = New System.Drawing.Point(0, 578)
        Me.btnShowClaims.Name = "btnShowClaims"
        Me.btnShowClaims.Size = New System.Drawing.Size(251, 35)
        Me.btnShowClaims.TabIndex = 55
        Me.btnShowClaims.Text = "Todo: Show Claims Details"
        '
        'btnCopyClaims
        '
        Me.btnCopyClaims.Location = New System.Drawing.Point(180, 567)
        Me.btnCopyClaims.Name = "btnCopyClaims"
        Me.btnCopyClaims.Size = New System.Drawing.Size(218, 11)
        Me.btnCopyClaims.TabIndex = 53
        Me.btnCopyClaims.Text = "Copy following to Clipboard"
        '
        'btnSyncDecodeJWT
        '
        Me.btnSyncDecodeJWT.ColorTable = DevComponents.DotNetBar.eButtonColor.Office2007WithBackground
        Me.btnSyncDecodeJWT.Location = New System.Drawing.Point(180, 342)
        Me.btnSyncDecodeJWT.Name = "btnSyncDecodeJWT"
        Me.btnSyncDecodeJWT.Size = New System.Drawing.Size(256, 20)
        Me.btnSyncDecodeJWT.TabIndex = 48
        Me.btnSyncDecodeJWT.Text = "Add known .../Z's to tokens"
        '
        'TabItem1
        '
        Me.TabItem1.AttachedControl = Me.TabControlPanel1
        Me.TabItem1.Name = "TabItem1"
        Me.TabItem1.Text = "1. Decode Tokens"
        '
        'TabControlPanel2
        '
        Me.TabControlPanel2.Controls.Add(Me.btnSignandValidateJWT)
        Me.TabControlPanel2.Controls.Add(Me.btnValidateToken)
        Me.TabControlPanel2.Controls.Add(Me.btnValidateExtToken)
        Me.TabControlPanel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControlPanel2.Location = New System.Drawing.Point(0, 26)
        Me.TabControlPanel2.Name = "TabControlPanel2"
        Me.TabControlPanel2.Padding = New System.Windows.Forms.Padding(1)
        Me.TabControlPanel2.Size = New System.Drawing.Size(891, 633)
        Me.TabControlPanel2.Style.Alignment = System.Drawing.StringAlignment.Near
        Me.TabControlPanel2.Style.BackColor1.Color = System.Drawing.Color.FromArgb(CType(CType(142, Byte), Integer), CType(CType(179, Byte), Integer), CType(CType(231, Byte), Integer))
        Me.TabControlPanel2.Style.BackColor2.Color = System.Drawing.Color.FromArgb(CType(CType(223, Byte), Integer), CType(CType(223, Byte), Integer), CType(CType(223, Byte), Integer))
        Me.TabControlPanel2.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.TabControlPanel2.Style.BorderBottom = DevComponents.DotNetBar.eStyleBorderType.None
        Me.TabControlPanel2.Style.BorderBottomColor.Color = System.Drawing.Color.FromArgb(CType(CType(59, Byte), Integer), CType(CType(97, Byte), Integer), CType(CType(156, Byte), Integer))
        Me.TabControlPanel2.Style.BorderBottomWidth = 1
        Me.TabControlPanel2.Style.BorderColor.Color = System.Drawing.Color.FromArgb(CType(CType(59, Byte), Integer), CType(CType(97, Byte), Integer), CType(CType(156, Byte), Integer))
        Me.TabControlPanel2.Style.BorderLeft = DevComponents.DotNetBar.eStyleBorderType.None
        Me.TabControlPanel2.Style.BorderLeftColor.Color = System.Drawing.Color.FromArgb(CType(CType(59, Byte), Integer), CType(CType(97, Byte), Integer), CType(CType(156, Byte), Integer))
        Me.TabControlPanel2.Style.BorderLeftWidth = 1
        Me.TabControlPanel2.Style.BorderRight = DevComponents.DotNetBar.eStyleBorderType.None
        Me.TabControlPanel2.Style.BorderRightColor.Color = System.Drawing.Color.FromArgb(CType(CType(59, Byte), Integer), CType(CType(97, Byte), Integer), CType(CType(156, Byte), Integer))
        Me.TabControlPanel2.Style.BorderRightWidth = 1
        Me.TabControlPanel2.Style.BorderTop = DevComponents.DotNetBar.eStyleBorderType.None
        Me.TabControlPanel2.Style.BorderTopColor.Color = System.Drawing.Color.FromArgb(CType(CType(59, Byte), Integer), CType(CType(97, Byte), Integer), CType(CType(156, Byte), Integer))
        Me.TabControlPanel2.Style.BorderTopWidth = 1
        Me.TabControlPanel2.Style.CornerDiameter = 4
        Me.TabControlPanel2.Style.CornerType = DevComponents.DotNetBar.eCornerType.Rounded
        Me.TabControlPanel2.Style.TextAlignment = DevComponents.DotNetBar.eStyleTextAlignment.Center
        Me.TabControlPanel2.Style.TextColor.Color = System.Drawing.Color.FromArgb(CType(CType(59, Byte), Integer), CType(CType(59, Byte), Integer), CType(CType(59, Byte), Integer))
        Me.TabControlPanel2.TabIndex = 4
        Me.TabControlPanel2.TabItem = Me.ButtonItem4
        '
        'btnSignandValidateJWT
        '
        Me.btnSignandValidateJWT.Location = New System.Drawing.Point(14, 128)
        Me.btnSignandValidateJWT.Name = "btnSignandValidateJWT"
        Me.btnSignandValidateJWT.Size = New System.Drawing.Size(140, 131)
        Me.btnSignandValidateJWT.TabIndex = 0
        Me.btnSignandValidateJWT.Text = "Validate Locally cached Private Keys"
        '
        'ButtonItem4
        '
        Me.ButtonItem4.AttachedControl = Me.TabControlPanel2
        Me.ButtonItem4.Name = "ButtonItem4"
        Me.ButtonItem4.Text = "5. Validate JWT Tokens"
        '
        'btnValidateToken
        '
        Me.btnValidateToken.Location = New System.Drawing.Point(14, 5)
        Me.btnValidateToken.Name = "btnValidateToken"
        Me.btnValidateToken.Size = New System.Drawing.Size(140, 136)
        Me.btnValidateToken.TabIndex = 2
        Me.btnValidateToken.Text = "Validate JWT Tokens Locally with Public Keys"
        '
        'ButtonItem5
        '
        Me.ButtonItem5.AttachedControl = Me.TabControlPanel1
        Me.ButtonItem5.Name = "ButtonItem5"
        Me.ButtonItem5.Text = "1.666 Create a Blacklist database to manage where current tokens cause a special " &
    "flag to manage:)"
        '
        'btnValidateExtToken
        '
        Me.btnValidateExtToken.Location = New System.Drawing.Point(14, 328)
        Me.btnValidateExtToken.Name = "btnValidateExtToken"
        Me.btnValidateExtToken.Size = New System.Drawing.Size(140, 118)
        Me.btnValidateExtToken.TabIndex = 1
        Me.btnValidateExtToken.Text = "Validate JWT Tokens Using Azure APis"
        '
        'ButtonItem6
        '
        Me.ButtonItem6.GlobalItem = False
        Me.ButtonItem6.ImagePaddingHorizontal = 0
        Me.ButtonItem6.ImagePaddingVertical = 0
        Me.ButtonItem6.Name = "ButtonItem6"
        Me.ButtonItem6.Text = "Add new Api Token"
        '
        'TabControlPanel10
        '
        Me.TabControlPanel10.Controls.Add(Me.btnDecrypt)
        Me.TabControlPanel10.Controls.Add(Me.PictureBox1)
        Me.TabControlPanel10.Controls.Add(Me.btnEncrypt)
        Me.TabControlPanel10.Controls.Add(Me.btnSendSymetric)
        Me.TabControlPanel10.Controls.Add(Me.ButtonX3)
        Me.TabControlPanel10.Controls.Add(Me.lblStringResponse)
        Me.TabControlPanel10.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControlPanel10.Location = New System.Drawing.Point(0, 26)
        Me.TabControlPanel10.Name = "TabControlPanel10"
        Me.TabControlPanel10.Padding = New System.Windows.Forms.Padding(1, 1, 1, 3)
        Me.TabControlPanel10.Size = New System.Drawing.Size(891, 633)
        Me.TabControlPanel10.Style.Alignment = System.Drawing.StringAlignment.Near
        Me.TabControlPanel10.Style.BackColor1.Color = System.Drawing.Color.FromArgb(CType(CType(142, Byte), Integer), CType(CType(179, Byte), Integer), CType(CType(231, Byte), Integer))
        Me.TabControlPanel10.Style.BackColor2.Color = System.Drawing.Color.FromArgb(CType(CType(223, Byte), Integer), CType(CType(223, Byte), Integer), CType(CType(223, Byte), Integer))
        Me.TabControlPanel10.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.TabControlPanel10.Style.BorderBottom = DevComponents.DotNetBar.eStyleBorderType.None
        Me.TabControlPanel10.Style.BorderBottomColor.Color = System.Drawing.Color.FromArgb(CType(CType(59, Byte), Integer), CType(CType(97, Byte), Integer), CType(CType(156, Byte), Integer))
        Me.TabControlPanel10.Style.BorderBottomWidth = 1
        Me.TabControlPanel10.Style.BorderColor.Color = System.Drawing.Color.FromArgb(CType(CType(59, Byte), Integer), CType(CType(97, Byte), Integer), CType(CType(156, Byte), Integer))
        Me.TabControlPanel10.Style.BorderLeft = DevComponents.DotNetBar.eStyleBorderType.None
        Me.TabControlPanel10.Style.BorderLeftColor.Color = System.Drawing.Color.FromArgb(CType(CType(59, Byte), Integer), CType(CType(97, Byte), Integer), CType(CType(156, Byte), Integer))
        Me.TabControlPanel10.Style.BorderLeftWidth = 1
        Me.TabControlPanel10.Style.BorderRight = DevComponents.DotNetBar.eStyleBorderType.None
        Me.TabControlPanel10.Style.BorderRightColor.Color = System.Drawing.Color.FromArgb(CType(CType(59, Byte), Integer), CType(CType(97, Byte), Integer), CType(CType(156, Byte), Integer))
        Me.TabControlPanel10.Style.BorderRightWidth = 1
        Me.TabControlPanel10.Style.BorderTop = DevComponents.DotNetBar.eStyleBorderType.None
        Me.TabControlPanel10.Style.BorderTopColor.Color = System.Drawing.Color.FromArgb(CType(CType(59, Byte), Integer), CType(CType(97, Byte), Integer), CType(CType(156, Byte), Integer))
        Me.TabControlPanel10.Style.BorderTopWidth = 1
        Me.TabControlPanel10.Style.CornerDiameter = 4
        Me.TabControlPanel10.Style.CornerType = DevComponents.DotNetBar.eCornerType.Rounded
        Me.TabControlPanel10.Style.TextAlignment = DevComponents.DotNetBar.eStyleTextAlignment.Center
        Me.TabControlPanel10.Style.TextColor.Color = System.Drawing.Color.FromArgb(CType(CType(59, Byte), Integer), CType(CType(59, Byte), Integer), CType(CType(59, Byte), Integer))
        Me.TabControlPanel10.TabItem = Me.TabItem12
        '
        'btnDecrypt
        '
        Me.btnDecrypt.Location = New System.Drawing.Point(788, 380)
        Me.btnDecrypt.Name = "btnDecrypt"
        Me.btnDecrypt.Size = New System.Drawing.Size(100, 29)
        Me.btnDecrypt.TabIndex = 5
        Me.btnDecrypt.Text = "Decrypt"
        '
        'PictureBox1
        '
        Me.PictureBox1.Location = New System.Drawing.Point(15, 52)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(140, 140)
        Me.PictureBox1.TabIndex = 4
        Me.PictureBox1.TabStop = False
        '
        'btnEncrypt
        '
        Me.btnEncrypt.Location = New System.Drawing.Point(14, 5)
        Me.btnEncrypt.Name = "btnEncrypt"
        Me.btnEncrypt.Size = New System.Drawing.Size(118, 35)
        Me.btnEncrypt.TabIndex = 3
        Me.btnEncrypt.Text = "Encrypt"
        '
        'btnSendSymetric
        '
        Me.btnSendSymetric.Location = New System.Drawing.Point(14, 284)
        Me.btnSendSymetric.Name = "btnSendSymetric"
        Me.btnSendSymetric.Size = New System.Drawing.Size(140, 124)
        Me.btnSendSymetric.TabIndex = 2
        Me.btnSendSymetric.Text = "Send Symetric String"
        '
        'ButtonX3
        '
        Me.ButtonX3.Location = New System.Drawing.Point(140, 5)
        Me.ButtonX3.Name = "ButtonX3"
        Me.ButtonX3.Size = New System.Drawing.Size(179, 35)
        Me.ButtonX3.TabIndex = 1
        Me.ButtonX3.Text = "Decrypt"
        '
        'lblStringResponse
        '
        Me.lblStringResponse.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.lblStringResponse.Location = New System.Drawing.Point(345, 340)
        Me.lblStringResponse.Name = "lblStringResponse"
        Me.lblStringResponse.Size = New System.Drawing.Size(100, 23)
        Me.lblStringResponse.TabIndex = 0
        Me.lblStringResponse.Text = "Response"
        '
        'TabControlPanel11
        '
        Me.TabControlPanel11.Controls.Add(Me.CheckBoxX1)
        Me.TabControlPanel11.Controls.Add(Me.txtSHA1)
        Me.TabControlPanel11.Controls.Add(Me.btnSymmetric)
        Me.TabControlPanel11.Controls.Add(Me.ExpandableSplitter5)
        Me.TabControlPanel11.Controls.Add(Me.txtSymmetricKey)
        Me.TabControlPanel11.Controls.Add(Me.ButtonX4)
        Me.TabControlPanel11.Controls.Add(Me.LabelX3)
        Me.TabControlPanel11.Controls.Add(Me.btnSignWithSHA)
        Me.TabControlPanel11.Controls.Add(Me.btnValidateSHA)
        Me.TabControlPanel11.Controls.Add(Me.txtSHA2)
        Me.TabControlPanel11.Controls.Add(Me.LabelX4)
        Me.TabControlPanel11.Controls.Add(Me.dgSymmetricKeys)
        Me.TabControlPanel11.Controls.Add(Me.txtSignedData)
        Me.TabControlPanel11.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControlPanel11.Location = New System.Drawing.Point(0, 26)
        Me.TabControlPanel11.Name = "TabControlPanel11"
        Me.TabControlPanel11.Padding = New System.Windows.Forms.Padding(1, 1, 1, 3)
        Me.TabControlPanel11.Size = New System.Drawing.Size(891, 633)
        Me.TabControlPanel11.Style.Alignment = System.Drawing.StringAlignment.Near
        Me.TabControlPanel11.Style.BackColor1.Color = System.Drawing.Color.FromArgb(CType(CType(142, Byte), Integer), CType(CType(179, Byte), Integer), CType(CType(231, Byte), Integer))
        Me.TabControlPanel11.Style.BackColor2.Color = System.Drawing.Color.FromArgb(CType(CType(223, Byte), Integer), CType(CType(223, Byte), Integer), CType(CType(223, Byte), Integer))
        Me.TabControlPanel11.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.TabControlPanel11.Style.BorderBottom = DevComponents.DotNetBar.eStyleBorderType.None
        Me.TabControlPanel11.Style.BorderBottomColor.Color = System.Drawing.Color.FromArgb(CType(CType(59, Byte), Integer), CType(CType(97, Byte), Integer), CType(CType(156, Byte), Integer))
        Me.TabControlPanel11.Style.BorderBottomWidth = 1
        Me.TabControlPanel11.Style.BorderColor.Color = System.Drawing.Color.FromArgb(CType(CType(59, Byte), Integer), CType(CType(97, Byte), Integer), CType(CType(156, Byte), Integer))
        Me.TabControlPanel11.Style.BorderLeft = DevComponents.DotNetBar.eStyleBorderType.None
        Me.TabControlPanel11.Style.BorderLeftColor.Color = System.Drawing.Color.FromArgb(CType(CType(59, Byte), Integer), CType(CType(97, Byte), Integer), CType(CType(156, Byte), Integer))
        Me.TabControlPanel11.Style.BorderLeftWidth = 1
        Me.TabControlPanel11.Style.BorderRight = DevComponents.DotNetBar.eStyleBorderType.None
        Me.TabControlPanel11.Style.BorderRightColor.Color = System.Drawing.Color.FromArgb(CType(CType(59, Byte), Integer), CType(CType(97, Byte), Integer), CType(CType(156, Byte), Integer))
        Me.TabControlPanel11.Style.BorderRightWidth = 1
        Me.TabControlPanel11.Style.BorderTop = DevComponents.DotNetBar.eStyleBorderType.None
        Me.TabControlPanel11.Style.BorderTopColor.Color = System.Drawing.Color.FromArgb(CType(CType(59, Byte), Integer), CType(CType(97, Byte), Integer), CType(CType(156, Byte), Integer))
        Me.TabControlPanel11.Style.BorderTopWidth = 1
        Me.TabControlPanel11.Style.CornerDiameter = 4
        Me.TabControlPanel11.Style.CornerType = DevComponents.DotNetBar.eCornerType.Rounded
        Me.TabControlPanel11.Style.TextAlignment = DevComponents.DotNetBar.eStyleTextAlignment.Center
        Me.TabControlPanel11.Style.TextColor.Color = System.Drawing.Color.FromArgb(CType(CType(59, Byte), Integer), CType(CType(59, Byte), Integer), CType(CType(59, Byte), Integer))
        Me.TabControlPanel11.TabItem = Me.TabItem11
        '
        'CheckBoxX1
        '
        Me.CheckBoxX1.Location = New System.Drawing.Point(587, 441)
        Me.CheckBoxX1.Name = "CheckBoxX1"
        Me.CheckBoxX1.Size = New System.Drawing.Size(180, 23)
        Me.CheckBoxX1.TabIndex = 62
        Me.CheckBoxX1.Text = "Strong Authenticator Validated"
        '
        'txtSHA1
        '
        Me.txtSHA1.BackgroundStyle.Class = "TextBoxBorder"
        Me.txtSHA1.Location = New System.Drawing.Point(201, 326)
        Me.txtSHA1.Multiline = True
        Me.txtSHA1.Name = "txtSHA1"
        Me.txtSHA1.Size = New System.Drawing.Size(184, 39)
        Me.txtSHA1.TabIndex = 56
        '
        'btnSymmetric
        '
        Me.btnSymmetric.Location = New System.Drawing.Point(383, 199)
        Me.btnSymmetric.Name = "btnSymmetric"
        Me.btnSymmetric.Size = New System.Drawing.Size(113, 29)
        Me.btnSymmetric.TabIndex = 53
        Me.btnSymmetric.Text = "Use Symmetric Key"
        '
        'ExpandableSplitter5
        '
        Me.ExpandableSplitter5.AnimationLength = 100
        Me.ExpandableSplitter5.ExpandableControl = Me.txtSymmetricKey
        Me.ExpandableSplitter5.ExpandFillColor = System.Drawing.Color.FromArgb(CType(CType(59, Byte), Integer), CType(CType(97, Byte), Integer), CType(CType(156, Byte), Integer))
        Me.ExpandableSplitter5.ExpandLineColor = System.Drawing.Color.FromArgb(CType(CType(59, Byte), Integer), CType(CType(97, Byte), Integer), CType(CType(156, Byte), Integer))
        Me.ExpandableSplitter5.GripDarkColor = System.Drawing.Color.FromArgb(CType(CType(101, Byte), Integer), CType(CType(147, Byte), Integer), CType(CType(207, Byte), Integer))
        Me.ExpandableSplitter5.GripLightColor = System.Drawing.Color.FromArgb(CType(CType(225, Byte), Integer), CType(CType(239, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.ExpandableSplitter5.HotBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(219, Byte), Integer), CType(CType(166, Byte), Integer))
        Me.ExpandableSplitter5.HotBackColor2 = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(207, Byte), Integer))
        Me.ExpandableSplitter5.HotExpandFillColor = System.Drawing.Color.FromArgb(CType(CType(142, Byte), Integer), CType(CType(179, Byte), Integer), CType(CType(231, Byte), Integer))
        Me.ExpandableSplitter5.HotExpandLineColor = System.Drawing.Color.FromArgb(CType(CType(59, Byte), Integer), CType(CType(97, Byte), Integer), CType(CType(156, Byte), Integer))
        Me.ExpandableSplitter5.HotGripDarkColor = System.Drawing.Color.FromArgb(CType(CType(59, Byte), Integer), CType(CType(97, Byte), Integer), CType(CType(156, Byte), Integer))
        Me.ExpandableSplitter5.HotGripLightColor = System.Drawing.Color.FromArgb(CType(CType(189, Byte), Integer), CType(CType(218, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.ExpandableSplitter5.Location = New System.Drawing.Point(92, 228)
        Me.ExpandableSplitter5.Name = "ExpandableSplitter5"
        Me.ExpandableSplitter5.Size = New System.Drawing.Size(800, 8)
        Me.ExpandableSplitter5.Style = DevComponents.DotNetBar.eSplitterStyle.Office2007
        Me.ExpandableSplitter5.TabIndex = 50
        Me.ExpandableSplitter5.TabStop = False
        '
        'txtSymmetricKey
        '
        Me.txtSymmetricKey.Location = New System.Drawing.Point(333, 240)
        Me.txtSymmetricKey.Multiline = True
        Me.txtSymmetricKey.Name = "txtSymmetricKey"
        Me.txtSymmetricKey.Size = New System.Drawing.Size(244, 39)
        Me.txtSymmetricKey.TabIndex = 51
        Me.txtSymmetricKey.Text = "<symmetric-key>"
        Me.txtSymmetricKey.Visible = False
        '
        'ButtonX4
        '
        Me.ButtonX4.Location = New System.Drawing.Point(188, 373)
        Me.ButtonX4.Name = "ButtonX4"
        Me.ButtonX4.Size = New System.Drawing.Size(177, 58)
        Me.ButtonX4.TabIndex = 48
        Me.ButtonX4.Text = "Signature Stored in Database"
        '
        'LabelX3
        '
        Me.LabelX3.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LabelX3.Location = New System.Drawing.Point(187, 438)
        Me.LabelX3.Name = "LabelX3"
        Me.LabelX3.Size = New System.Drawing.Size(148, 18)
        Me.LabelX3.TabIndex = 46
        Me.LabelX3.Text = "Enter text to validate Signature"
        '
        'btnSignWithSHA
        '
        Me.btnSignWithSHA.Location = New System.Drawing.Point(383, 128)
        Me.btnSignWithSHA.Name = "btnSignWithSHA"
        Me.btnSignWithSHA.Size = New System.Drawing.Size(113, 64)
        Me.btnSignWithSHA.TabIndex = 47
        Me.btnSignWithSHA.Text = "Generate SHA Hash"
        '
        'btnValidateSHA
        '
        Me.btnValidateSHA.Location = New System.Drawing.Point(539, 365)
        Me.btnValidateSHA.Name = "btnValidateSHA"
        Me.btnValidateSHA.Size = New System.Drawing.Size(229, 58)
        Me.btnValidateSHA.TabIndex = 29
        Me.btnValidateSHA.Text = "Validate Signed Message with Distributor's SHA Hash"
        '
        'txtSHA2
        '
        Me.txtSHA2.BackgroundStyle.Class = "TextBoxBorder"
        Me.txtSHA2.Location = New System.Drawing.Point(587, 326)
        Me.txtSHA2.Multiline = True
        Me.txtSHA2.Name = "txtSHA2"
        Me.txtSHA2.Size = New System.Drawing.Size(184, 39)
        Me.txtSHA2.TabIndex = 57
        '
        'LabelX4
        '
        Me.LabelX4.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LabelX4.Location = New System.Drawing.Point(536, 301)
        Me.LabelX4.Name = "LabelX4"
        Me.LabelX4.Size = New System.Drawing.Size(285, 18)
        Me.LabelX4.TabIndex = 58
        Me.LabelX4.Text = "Enter ""Certificate.SHA"" here to validate Signature"
        '
        'dgSymmetricKeys
        '
        Me.dgSymmetricKeys.AllowUserToAddRows = False
        Me.dgSymmetricKeys.AllowUserToDeleteRows = False
        Me.dgSymmetricKeys.AllowUserToResizeColumns = False
        Me.dgSymmetricKeys.AllowUserToResizeRows = False
        Me.dgSymmetricKeys.BackgroundColor = System.Drawing.SystemColors.Control
        Me.dgSymmetricKeys.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgSymmetricKeys.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewTextBoxColumn1, Me.DataGridViewTextBoxColumn3, Me.DataGridViewTextBoxColumn2, Me.DataGridViewTextBoxColumn4, Me.DataGridViewTextBoxColumn5})
        Me.dgSymmetricKeys.Location = New System.Drawing.Point(0, 200)
        Me.dgSymmetricKeys.Name = "dgSymmetricKeys"
        Me.dgSymmetricKeys.ReadOnly = True
        Me.dgSymmetricKeys.RowHeadersVisible = False
        Me.dgSymmetricKeys.Size = New System.Drawing.Size(92, 433)
        Me.dgSymmetricKeys.TabIndex = 0
        '
        'DataGridViewTextBoxColumn1
        '
        Me.DataGridViewTextBoxColumn1.HeaderText = "Key"
        Me.DataGridViewTextBoxColumn1.Name = "DataGridViewTextBoxColumn1"
        Me.DataGridViewTextBoxColumn1.ReadOnly = True
        Me.DataGridViewTextBoxColumn1.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridViewTextBoxColumn1.Width = 115
        '
        'DataGridViewTextBoxColumn3
        '
        Me.DataGridViewTextBoxColumn3.HeaderText = "Key"
        Me.DataGridViewTextBoxColumn3.Name = "DataGridViewTextBoxColumn3"
        Me.DataGridViewTextBoxColumn3.Visible = False
        '
        'DataGridViewTextBoxColumn2
        '
        Me.DataGridViewTextBoxColumn2.HeaderText = "Key"
        Me.DataGridViewTextBoxColumn2.Name = "DataGridViewTextBoxColumn2"
        Me.DataGridViewTextBoxColumn2.Visible = False
        '
        'DataGridViewTextBoxColumn4
        '
        Me.DataGridViewTextBoxColumn4.HeaderText = "Key"
        Me.DataGridViewTextBoxColumn4.Name = "DataGridViewTextBoxColumn4"
        Me.DataGridViewTextBoxColumn4.Visible = False
        '
        'DataGridViewTextBoxColumn5
        '
        Me.DataGridViewTextBoxColumn5.HeaderText = "Value"
        Me.DataGridViewTextBoxColumn5.Name = "DataGridViewTextBoxColumn5"
        Me.DataGridViewTextBoxColumn5.Visible = False
        '
        'labelItem2
        '
        Me.labelItem2.Name = "labelItem2"
        Me.labelItem2.Text = "labelItem2"
        '
        'txtSignedData
        '
        Me.txtSignedData.BackgroundStyle.Class = "TextBoxBorder"
        Me.txtSignedData.Location = New System.Drawing.Point(195, 242)
        Me.txtSignedData.Multiline = True
        Me.txtSignedData.Name = "txtSignedData"
        Me.txtSignedData.ScrollBars = System.Windows.Forms.RichTextBoxScrollBars.Both
        Me.txtSignedData.Size = New System.Drawing.Size(119, 62)
        Me.txtSignedData.TabIndex = 52
        '
        'TabItem11
        '
        Me.TabItem11.AttachedControl = Me.TabControlPanel11
        Me.TabItem11.Name = "TabItem11"
        Me.TabItem11.Text = "10. Encrypt and Decrypt"
        '
        'TabControlPanel3
        '
        Me.TabControlPanel3.Controls.Add(Me.btnSaveX509)
        Me.TabControlPanel3.Controls.Add(Me.btnValidateCertStore)
        Me.TabControlPanel3.Controls.Add(Me.btnSignData)
        Me.TabControlPanel3.Controls.Add(Me.btnSelectCert)
        Me.TabControlPanel3.Controls.Add(Me.cbSignatureAlg)
        Me.TabControlPanel3.Controls.Add(Me.btnValidateCertificate)
        Me.TabControlPanel3.Controls.Add(Me.ExpandableSplitter2)
        Me.TabControlPanel3.Controls.Add(Me.PictureBox2)
        Me.TabControlPanel3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControlPanel3.Location = New System.Drawing.Point(0, 26)
        Me.TabControlPanel3.Name = "TabControlPanel3"
        Me.TabControlPanel3.Padding = New System.Windows.Forms.Padding(1)
        Me.TabControlPanel3.Size = New System.Drawing.Size(891, 633)
        Me.TabControlPanel3.Style.Alignment = System.Drawing.StringAlignment.Near
        Me.TabControlPanel3.Style.BackColor1.Color = System.Drawing.Color.FromArgb(CType(CType(142, Byte), Integer), CType(CType(179, Byte), Integer), CType(CType(231, Byte), Integer))
        Me.TabControlPanel3.Style.BackColor2.Color = System.Drawing.Color.FromArgb(CType(CType(223, Byte), Integer), CType(CType(223, Byte), Integer), CType(CType(223, Byte), Integer))
        Me.TabControlPanel3.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.TabControlPanel3.Style.BorderBottom = DevComponents.DotNetBar.eStyleBorderType.None
        Me.TabControlPanel3.Style.BorderBottomColor.Color = System.Drawing.Color.FromArgb(CType(CType(59, Byte), Integer), CType(CType(97, Byte), Integer), CType(CType(156, Byte), Integer))
        Me.TabControlPanel3.Style.BorderBottomWidth = 1
        Me.TabControlPanel3.Style.BorderColor.Color = System.Drawing.Color.FromArgb(CType(CType(59, Byte), Integer), CType(CType(97, Byte), Integer), CType(CType(156, Byte), Integer))
        Me.TabControlPanel3.Style.BorderLeft = DevComponents.DotNetBar.eStyleBorderType.None
        Me.TabControlPanel3.Style.BorderLeftColor.Color = System.Drawing.Color.FromArgb(CType(CType(59, Byte), Integer), CType(CType(97, Byte), Integer), CType(CType(156, Byte), Integer))
        Me.TabControlPanel3.Style.BorderLeftWidth = 1
        Me.TabControlPanel3.Style.BorderRight = DevComponents.DotNetBar.eStyleBorderType.None
        Me.TabControlPanel3.Style.BorderRightColor.Color = System.Drawing.Color.FromArgb(CType(CType(59, Byte), Integer), CType(CType(97, Byte), Integer), CType(CType(156, Byte), Integer))
        Me.TabControlPanel3.Style.BorderRightWidth = 1
        Me.TabControlPanel3.Style.BorderTop = DevComponents.DotNetBar.eStyleBorderType.None
        Me.TabControlPanel3.Style.BorderTopColor.Color = System.Drawing.Color.FromArgb(CType(CType(59, Byte), Integer), CType(CType(97, Byte), Integer), CType(CType(156, Byte), Integer))
        Me.TabControlPanel3.Style.BorderTopWidth = 1
        Me.TabControlPanel3.Style.CornerDiameter = 4
        Me.TabControlPanel3.Style.CornerType = DevComponents.DotNetBar.eCornerType.Rounded
        Me.TabControlPanel3.Style.TextAlignment = DevComponents.DotNetBar.eStyleTextAlignment.Center
        Me.TabControlPanel3.Style.TextColor.Color = System.Drawing.Color.FromArgb(CType(CType(59, Byte), Integer), CType(CType(59, Byte), Integer), CType(CType(59, Byte), Integer))
        Me.TabControlPanel3.TabIndex = 2
        Me.TabControlPanel3.TabItem = Me.TabItem15
        '
        'btnSaveX509
        '
        Me.btnSaveX509.Location = New System.Drawing.Point(17, 336)
        Me.btnSaveX509.Name = "btnSaveX509"
        Me.btnSaveX509.Size = New System.Drawing.Size(140, 147)
        Me.btnSaveX509.TabIndex = 5
        Me.btnSaveX509.Text = "Save Public and Private Keys lo X509 file"
        '
        'btnValidateCertStore
        '
        Me.btnValidateCertStore.Location = New System.Drawing.Point(15, 216)
        Me.btnValidateCertStore.Name = "btnValidateCertStore"
        Me.btnValidateCertStore.Size = New System.Drawing.Size(140, 30)
        Me.btnValidateCertStore.TabIndex = 4
        Me.btnValidateCertStore.Text = "Validate to CertStore"
        '
        'btnSignData
        '
        Me.btnSignData.Location = New System.Drawing.Point(12, 12)
        Me.btnSignData.Name = "btnSignData"
        Me.btnSignData.Size = New System.Drawing.Size(122, 34)
        Me.btnSignData.TabIndex = 3
        Me.btnSignData.Text = "Sign Data"
        '
        'btnSelectCert
        '
        Me.btnSelectCert.Location = New System.Drawing.Point(15, 163)
        Me.btnSelectCert.Name = "btnSelectCert"
        Me.btnSelectCert.Size = New System.Drawing.Size(140, 36)
        Me.btnSelectCert.TabIndex = 2
        Me.btnSelectCert.Text = "Select Certificate2"
        '
        'cbSignatureAlg
        '
        Me.cbSignatureAlg.DisplayMember = "Text"
        Me.cbSignatureAlg.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbSignatureAlg.FormattingEnabled = True
        Me.cbSignatureAlg.Items.AddRange(New Object() {Me.ComboItem1, Me.ComboItem2, Me.ComboItem3, Me.ComboItem4, Me.ComboItem5, Me.ComboItem6, Me.ComboItem7, Me.ComboItem8, Me.ComboItem9, Me.ComboItem10, Me.ComboItem11})
        Me.cbSignatureAlg.Location = New System.Drawing.Point(139, 12)
        Me.cbSignatureAlg.Name = "cbSignatureAlg"
        Me.cbSignatureAlg.Size = New System.Drawing.Size(121, 21)
        Me.cbSignatureAlg.TabIndex = 1
        '
        'btnValidateCertificate
        '
        Me.btnValidateCertificate.Location = New System.Drawing.Point(15, 52)
        Me.btnValidateCertificate.Name = "btnValidateCertificate"
        Me.btnValidateCertificate.Size = New System.Drawing.Size(142, 90)
        Me.btnValidateCertificate.TabIndex = 0
        Me.btnValidateCertificate.Text = "Read and Validate Certificate"
        '
        'ExpandableSplitter2
        '
        Me.ExpandableSplitter2.ExpandableControl = Me.cbSignatureAlg
        Me.ExpandableSplitter2.ExpandFillColor = System.Drawing.Color.FromArgb(CType(CType(208, Byte), Integer), CType(CType(215, Byte), Integer), CType(CType(229, Byte), Integer))
        Me.ExpandableSplitter2.ExpandLineColor = System.Drawing.Color.FromArgb(CType(CType(59, Byte), Integer), CType(CType(97, Byte), Integer), CType(CType(156, Byte), Integer))
        Me.ExpandableSplitter2.GripDarkColor = System.Drawing.Color.FromArgb(CType(CType(101, Byte), Integer), CType(CType(147, Byte), Integer), CType(CType(207, Byte), Integer))
        Me.ExpandableSplitter2.GripLightColor = System.Drawing.Color.FromArgb(CType(CType(225, Byte), Integer), CType(CType(239, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.ExpandableSplitter2.HotBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(219, Byte), Integer), CType(CType(166, Byte), Integer))
        Me.ExpandableSplitter2.HotBackColor2 = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(207, Byte), Integer))
        Me.ExpandableSplitter2.HotExpandFillColor = System.Drawing.Color.FromArgb(CType(CType(142, Byte), Integer), CType(CType(179, Byte), Integer), CType(CType(231, Byte), Integer))
        Me.ExpandableSplitter2.HotExpandLineColor = System.Drawing.Color.FromArgb(CType(CType(59, Byte), Integer), CType(CType(97, Byte), Integer), CType(CType(156, Byte), Integer))
        Me.ExpandableSplitter2.HotGripDarkColor = System.Drawing.Color.FromArgb(CType(CType(59, Byte), Integer), CType(CType(97, Byte), Integer), CType(CType(156, Byte), Integer))
        Me.ExpandableSplitter2.HotGripLightColor = System.Drawing.Color.FromArgb(CType(CType(189, Byte), Integer), CType(CType(218, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.ExpandableSplitter2.Location = New System.Drawing.Point(99, 21)
        Me.ExpandableSplitter2.Name = "ExpandableSplitter2"
        Me.ExpandableSplitter2.Size = New System.Drawing.Size(7, 16)
        Me.ExpandableSplitter2.Style = DevComponents.DotNetBar.eSplitterStyle.Office2007
        Me.ExpandableSplitter2.TabIndex = 44
        Me.ExpandableSplitter2.TabStop = False
        '
        'ComboItem1
        '
        Me.ComboItem1.Text = "sha256WithRSAEncryption"
        '
        'ComboItem2
        '
        Me.ComboItem2.Text = "sha384WithRSAEncryption"
        '
        'ComboItem3
        '
        Me.ComboItem3.Text = "sha512WithRSAEncryption"
        '
        'ComboItem4
        '
        Me.ComboItem4.Text = "rsaEncryption"
        '
        'ComboItem5
        '
        Me.ComboItem5.Text = "md5WithRSAEncryption"
        '
        'ComboItem6
        '
        Me.ComboItem6.Text = "md5"
        '
        'ComboItem7
        '
        Me.ComboItem7.Text = "sha1"
        '
        'ComboItem8
        '
        Me.ComboItem8.Text = "sha256"
        '
        'ComboItem9
        '
        Me.ComboItem9.Text = "sha384"
        '
        'ComboItem10
        '
        Me.ComboItem10.Text = "sha512"
        '
        'ComboItem11
        '
        Me.ComboItem11.Text = "sha1WithRSAEncryption"
        '
        'PictureBox2
        '
        Me.PictureBox2.Location = New System.Drawing.Point(163, 101)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(150, 150)
        Me.PictureBox2.TabIndex = 48
        Me.PictureBox2.TabStop = False
        '
        'labelItem5
        '
        Me.labelItem5.Name = "labelItem5"
        Me.labelItem5.Text = "labelItem5"
        '
        'TabItem15
        '
        Me.TabItem15.AttachedControl = Me.TabControlPanel3
        Me.TabItem15.Name = "TabItem15"
        Me.TabItem15.Text = "5-9. X509"
        '
        'TabControlPanel5
        '
        Me.TabControlPanel5.Controls.Add(Me.btnAutoDecodeCodeFromClipboard)
        Me.TabControlPanel5.Controls.Add(Me.btnRegexDecode)
        Me.TabControlPanel5.Controls.Add(Me.cbCustomExpression)
        Me.TabControlPanel5.Controls.Add(Me.lblCustomExpression)
        Me.TabControlPanel5.Controls.Add(Me.ButtonX5)
        Me.TabControlPanel5.Controls.Add(Me.PictureBox3)
        Me.TabControlPanel5.Controls.Add(Me.txtPaste)
        Me.TabControlPanel5.Controls.Add(Me.txtAutoDecodedResponse)
        Me.TabControlPanel5.Controls.Add(Me.TabControlPanel6)
        Me.TabControlPanel5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControlPanel5.Location = New System.Drawing.Point(0, 26)
        Me.TabControlPanel5.Name = "TabControlPanel5"
        Me.TabControlPanel5.Padding = New System.Windows.Forms.Padding(1)
        Me.TabControlPanel5.Size = New System.Drawing.Size(891, 633)
        Me.TabControlPanel5.Style.Alignment = System.Drawing.StringAlignment.Near
        Me.TabControlPanel5.Style.BackColor1.Color = System.Drawing.Color.FromArgb(CType(CType(142, Byte), Integer), CType(CType(179, Byte), Integer), CType(CType(231, Byte), Integer))
        Me.TabControlPanel5.Style.BackColor2.Color = System.Drawing.Color.FromArgb(CType(CType(223, Byte), Integer), CType(CType(223, Byte), Integer), CType(CType(223, Byte), Integer))
        Me.TabControlPanel5.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.TabControlPanel5.Style.BorderBottom = DevComponents.DotNetBar.eStyleBorderType.None
        Me.TabControlPanel5.Style.BorderBottomColor.Color = System.Drawing.Color.FromArgb(CType(CType(59, Byte), Integer), CType(CType(97, Byte), Integer), CType(CType(156, Byte), Integer))
        Me.TabControlPanel5.Style.BorderBottomWidth = 1
        Me.TabControlPanel5.Style.BorderColor.Color = System.Drawing.Color.FromArgb(CType(CType(59, Byte), Integer), CType(CType(97, Byte), Integer), CType(CType(156, Byte), Integer))
        Me.TabControlPanel5.Style.BorderLeft = DevComponents.DotNetBar.eStyleBorderType.None
        Me.TabControlPanel5.Style.BorderLeftColor.Color = System.Drawing.Color.FromArgb(CType(CType(59, Byte), Integer), CType(CType(97, Byte), Integer), CType(CType(156, Byte), Integer))
        Me.TabControlPanel5.Style.BorderLeftWidth = 1
        Me.TabControlPanel5.Style.BorderRight = DevComponents.DotNetBar.eStyleBorderType.None
        Me.TabControlPanel5.Style.BorderRightColor.Color = System.Drawing.Color.FromArgb(CType(CType(59, Byte), Integer), CType(CType(97, Byte), Integer), CType(CType(156, Byte), Integer))
        Me.TabControlPanel5.Style.BorderRightWidth = 1
        Me.TabControlPanel5.Style.BorderTop = DevComponents.DotNetBar.eStyleBorderType.None
        Me.TabControlPanel5.Style.BorderTopColor.Color = System.Drawing.Color.FromArgb(CType(CType(59, Byte), Integer), CType(CType(97, Byte), Integer), CType(CType(156, Byte), Integer))
        Me.TabControlPanel5.Style.BorderTopWidth = 1
        Me.TabControlPanel5.Style.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.TabControlPanel5.Style.TextAlignment = DevComponents.DotNetBar.eStyleTextAlignment.Center
        Me.TabControlPanel5.Style.TextColor.Color = System.Drawing.Color.FromArgb(CType(CType(59, Byte), Integer), CType(CType(59, Byte), Integer), CType(CType(59, Byte), Integer))
        Me.TabControlPanel5.TabIndex = 8
        Me.TabControlPanel5.TabItem = Me.TabItem16
        '
        'btnAutoDecodeCodeFromClipboard
        '
        Me.btnAutoDecodeCodeFromClipboard.Location = New System.Drawing.Point(734, 206)
        Me.btnAutoDecodeCodeFromClipboard.Name = "btnAutoDecodeCodeFromClipboard"
        Me.btnAutoDecodeCodeFromClipboard.Size = New System.Drawing.Size(152, 43)
        Me.btnAutoDecodeCodeFromClipboard.TabIndex = 10
        Me.btnAutoDecodeCodeFromClipboard.Text = "Todo: Auto-Detect and Decode any Types of Codes in ClipBoard"
        '
        'btnRegexDecode
        '
        Me.btnRegexDecode.Location = New System.Drawing.Point(119, 83)
        Me.btnRegexDecode.Name = "btnRegexDecode"
        Me.btnRegexDecode.Size = New System.Drawing.Size(752, 20)
        Me.btnRegexDecode.TabIndex = 9
        Me.btnRegexDecode.Text = "Auto-Decode by selecting Custom Regular Expression above"
        '
        'cbCustomExpression
        '
        Me.cbCustomExpression.FormattingEnabled = True
        Me.cbCustomExpression.Items.AddRange(New Object() {"ad=([^&#]*)", "CSV \b(?:(?:\+738(4|6|0|2|5|8|7|4|1|6|2|9)(9|0|8|3|4|7|1|5|6|2))|\d{3})\d{3}-?\d{4}\b", "Email Address \b(?<username>[A-Z0-9._%+-]+)@(?<domain>[A-Z0-9.-]+\.[A-Z]{2,6})(?<suffix>\.[" &
            "A-Z]{2,6})?\b", "IP Address: ((25[0-5]|2[0-4][0-9]|[01]?[0-9][0-9]?)\.){3}(25[0-5]|2[0-4][0-9]|[01]?[0-9][0-9]?)", "Html tag: </{0,1}[a-zA-Z]+"})
        Me.cbCustomExpression.Location = New System.Drawing.Point(119, 45)
        Me.cbCustomExpression.Name = "cbCustomExpression"
        Me.cbCustomExpression.Size = New System.Drawing.Size(377, 21)
        Me.cbCustomExpression.TabIndex = 8
        '
        'lblCustomExpression
        '
        Me.lblCustomExpression.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.lblCustomExpression.Location = New System.Drawing.Point(834, 205)
        Me.lblCustomExpression.Name = "lblCustomExpression"
        Me.lblCustomExpression.Size = New System.Drawing.Size(57, 13)
        Me.lblCustomExpression.TabIndex = 7
        Me.lblCustomExpression.Text = "Regex ---> "
        '
        'ButtonX5
        '
        Me.ButtonX5.Location = New System.Drawing.Point(734, 236)
        Me.ButtonX5.Name = "ButtonX5"
        Me.ButtonX5.Size = New System.Drawing.Size(152, 38)
        Me.ButtonX5.TabIndex = 6
        Me.ButtonX5.Text = "Auto-Detect and Decode any Codes in Selected SelviTra Text"
        '
        'PictureBox3
        '
        Me.PictureBox3.Location = New System.Drawing.Point(5, 5)
        Me.PictureBox3.Name = "PictureBox3"
        Me.PictureBox3.Size = New System.Drawing.Size(113, 100)
        Me.PictureBox3.TabIndex = 4
        Me.PictureBox3.TabStop = False
        '
        'txtPaste
        '
        Me.txtPaste.Location = New System.Drawing.Point(5, 111)
        Me.txtPaste.Multiline = True
        Me.txtPaste.Name = "txtPaste"
        Me.txtPaste.Size = New System.Drawing.Size(693, 275)
        Me.txtPaste.TabIndex = 1
        '
        'txtAutoDecodedResponse
        '
        Me.txtAutoDecodedResponse.BackgroundStyle.Class = "TextBoxBorder"
        Me.txtAutoDecodedResponse.Location = New System.Drawing.Point(5, 392)
        Me.txtAutoDecodedResponse.Multiline = True
        Me.txtAutoDecodedResponse.Name = "txtAutoDecodedResponse"
        Me.txtAutoDecodedResponse.ScrollBars = System.Windows.Forms.RichTextBoxScrollBars.Vertical
        Me.txtAutoDecodedResponse.Size = New System.Drawing.Size(867, 238)
        Me.txtAutoDecodedResponse.TabIndex = 2
        '
        'TabControlPanel6
        '
        Me.TabControlPanel6.Controls.Add(Me.btnPasteToken)
        Me.TabControlPanel6.Controls.Add(Me.txtSelectedText)
        Me.TabControlPanel6.Controls.Add(Me.btnDecodeToken)
        Me.TabControlPanel6.Controls.Add(Me.btnLoadJson)
        Me.TabControlPanel6.Controls.Add(Me.cbFieldsToDisplay)
        Me.TabControlPanel6.Controls.Add(Me.lblFields)
        Me.TabControlPanel6.Controls.Add(Me.btnQueryDecode)
        Me.TabControlPanel6.Controls.Add(Me.btnSearchDecode)
        Me.TabControlPanel6.Location = New System.Drawing.Point(400, 5)
        Me.TabControlPanel6.Name = "TabControlPanel6"
        Me.TabControlPanel6.Size = New System.Drawing.Size(326, 100)
        Me.TabControlPanel6.Style.Alignment = System.Drawing.StringAlignment.Near
        Me.TabControlPanel6.Style.BackColor1.Color = System.Drawing.Color.FromArgb(CType(CType(142, Byte), Integer), CType(CType(179, Byte), Integer), CType(CType(231, Byte), Integer))
        Me.TabControlPanel6.Style.BackColor2.Color = System.Drawing.Color.FromArgb(CType(CType(223, Byte), Integer), CType(CType(223, Byte), Integer), CType(CType(223, Byte), Integer))
        Me.TabControlPanel6.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.TabControlPanel6.Style.BorderBottom = DevComponents.DotNetBar.eStyleBorderType.None
        Me.TabControlPanel6.Style.BorderBottomColor.Color = System.Drawing.Color.FromArgb(CType(CType(59, Byte), Integer), CType(CType(97, Byte), Integer), CType(CType(156, Byte), Integer))
        Me.TabControlPanel6.Style.BorderBottomWidth = 1
        Me.TabControlPanel6.Style.BorderColor.Color = System.Drawing.Color.FromArgb(CType(CType(59, Byte), Integer), CType(CType(97, Byte), Integer), CType(CType(156, Byte), Integer))
        Me.TabControlPanel6.Style.BorderLeft = DevComponents.DotNetBar.eStyleBorderType.None
        Me.TabControlPanel6.Style.BorderLeftColor.Color = System.Drawing.Color.FromArgb(CType(CType(59, Byte), Integer), CType(CType(97, Byte), Integer), CType(CType(156, Byte), Integer))
        Me.TabControlPanel6.Style.BorderLeftWidth = 1
        Me.TabControlPanel6.Style.BorderRight = DevComponents.DotNetBar.eStyleBorderType.None
        Me.TabControlPanel6.Style.BorderRightColor.Color = System.Drawing.Color.FromArgb(CType(CType(59, Byte), Integer), CType(CType(97, Byte), Integer), CType(CType(156, Byte), Integer))
        Me.TabControlPanel6.Style.BorderRightWidth = 1
        Me.TabControlPanel6.Style.BorderTop = DevComponents.DotNetBar.eStyleBorderType.None
        Me.TabControlPanel6.Style.BorderTopColor.Color = System.Drawing.Color.FromArgb(CType(CType(59, Byte), Integer), CType(CType(97, Byte), Integer), CType(CType(156, Byte), Integer))
        Me.TabControlPanel6.Style.BorderTopWidth = 1
        Me.TabControlPanel6.Style.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.TabControlPanel6.Style.TextAlignment = DevComponents.DotNetBar.eStyleTextAlignment.Center
        Me.TabControlPanel6.Style.TextColor.Color = System.Drawing.Color.FromArgb(CType(CType(59, Byte), Integer), CType(CType(59, Byte), Integer), CType(CType(59, Byte), Integer))
        Me.TabControlPanel6.TabIndex = 6
        '
        'btnPasteToken
        '
        Me.btnPasteToken.Location = New System.Drawing.Point(3, 21)
        Me.btnPasteToken.Name = "btnPasteToken"
        Me.btnPasteToken.Size = New System.Drawing.Size(110, 20)
        Me.btnPasteToken.TabIndex = 5
        Me.btnPasteToken.Text = "Paste From Clipboard"
        '
        'txtSelectedText
        '
        Me.txtSelectedText.BackgroundStyle.Class = "TextBoxBorder"
        Me.txtSelectedText.Location = New System.Drawing.Point(117, 5)
        Me.txtSelectedText.Multiline = True
        Me.txtSelectedText.Name = "txtSelectedText"
        Me.txtSelectedText.Size = New System.Drawing.Size(207, 92)
        Me.txtSelectedText.TabIndex = 0
        '
        'btnDecodeToken
        '
        Me.btnDecodeToken.Location = New System.Drawing.Point(3, 47)
        Me.btnDecodeToken.Name = "btnDecodeToken"
        Me.btnDecodeToken.Size = New System.Drawing.Size(110, 38)
        Me.btnDecodeToken.TabIndex = 2
        Me.btnDecodeToken.Text = "Json Decode"
        '
        'btnLoadJson
        '
        Me.btnLoadJson.Location = New System.Drawing.Point(732, 5)
        Me.btnLoadJson.Name = "btnLoadJson"
        Me.btnLoadJson.Size = New System.Drawing.Size(75, 19)
        Me.btnLoadJson.TabIndex = 22
        Me.btnLoadJson.Text = "Load Json"
        '
        'cbFieldsToDisplay
        '
        Me.cbFieldsToDisplay.FormattingEnabled = True
        Me.cbFieldsToDisplay.Items.AddRange(New Object() {"ad=([^&#]*)", "CSV \b(?:(?:\+738(4|6|0|2|5|8|7|4|1|6|2|9)(9|0|8|3|4|7|1|5|6|2))|\d{3})\d{3}-?\d{4}\b", "Email Address \b(?<username>[A-Z0-9._%+-]+)@(?<domain>[A-Z0-9.-]+\.[A-Z]{2,6})(?<suffix>\.[" &
            "A-Z]{2,6})?\b", "IP Address: ((25[0-5]|2[0-4][0-9]|[01]?[0-9][0-9]?)\.){3}(25[0-5]|2[0-4][0-9]|[01]?[0-9][0-9]?)", "Html tag: </{0,1}[a-zA-Z]+"})
        Me.cbFieldsToDisplay.Location = New System.Drawing.Point(732, 25)
        Me.cbFieldsToDisplay.Name = "cbFieldsToDisplay"
        Me.cbFieldsToDisplay.Size = New System.Drawing.Size(75, 21)
        Me.cbFieldsToDisplay.TabIndex = 10
        '
        'lblFields
        '
        Me.lblFields.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.lblFields.Location = New System.Drawing.Point(732, 47)
        Me.lblFields.Name = "lblFields"
        Me.lblFields.Size = New System.Drawing.Size(75, 13)
        Me.lblFields.TabIndex = 4
        Me.lblFields.Text = "Select Fields"
        '
        'btnQueryDecode
        '
        Me.btnQueryDecode.Location = New System.Drawing.Point(732, 63)
        Me.btnQueryDecode.Name = "btnQueryDecode"
        Me.btnQueryDecode.Size = New System.Drawing.Size(75, 39)
        Me.btnQueryDecode.TabIndex = 36
        Me.btnQueryDecode.Text = "Automatic URL Decoder"
        '
        'btnSearchDecode
        '
        Me.btnSearchDecode.Location = New System.Drawing.Point(3, 5)
        Me.btnSearchDecode.Name = "btnSearchDecode"
        Me.btnSearchDecode.Size = New System.Drawing.Size(110, 16)
        Me.btnSearchDecode.TabIndex = 38
        Me.btnSearchDecode.Text = "Search"
        '
        'cbSplitDangerousStrings
        '
        Me.cbSplitDangerousStrings.GlobalItem = False
        Me.cbSplitDangerousStrings.ImagePaddingHorizontal = 0
        Me.cbSplitDangerousStrings.ImagePaddingVertical = 0
        Me.cbSplitDangerousStrings.Name = "cbSplitDangerousStrings"
        Me.cbSplitDangerousStrings.Text = "Split dangerous Values into Array()"
        '
        'labelItem6
        '
        Me.labelItem6.Name = "labelItem6"
        Me.labelItem6.Text = "labelItem6"
        '
        'TabItem16
        '
        Me.TabItem16.AttachedControl = Me.TabControlPanel5
        Me.TabItem16.Name = "TabItem16"
        Me.TabItem16.Text = "12. Regex Json Decoder"
        '
        'TabControlPanel7
        '
        Me.TabControlPanel7.Controls.Add(Me.txtX509Results)
        Me.TabControlPanel7.Controls.Add(Me.btnCheckorGenx509)
        Me.TabControlPanel7.Controls.Add(Me.btnSaveCertificate)
        Me.TabControlPanel7.Controls.Add(Me.expandResults)
        Me.TabControlPanel7.Location = New System.Drawing.Point(16, 122)
        Me.TabControlPanel7.Name = "TabControlPanel7"
        Me.TabControlPanel7.Padding = New System.Windows.Forms.Padding(1)
        Me.TabControlPanel7.Size = New System.Drawing.Size(780, 160)
        Me.TabControlPanel7.Style.Alignment = System.Drawing.StringAlignment.Near
        Me.TabControlPanel7.Style.BackColor1.Color = System.Drawing.Color.FromArgb(CType(CType(142, Byte), Integer), CType(CType(179, Byte), Integer), CType(CType(231, Byte), Integer))
        Me.TabControlPanel7.Style.BackColor2.Color = System.Drawing.Color.FromArgb(CType(CType(223, Byte), Integer), CType(CType(223, Byte), Integer), CType(CType(223, Byte), Integer))
        Me.TabControlPanel7.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.TabControlPanel7.Style.BorderBottom = DevComponents.DotNetBar.eStyleBorderType.None
        Me.TabControlPanel7.Style.BorderBottomColor.Color = System.Drawing.Color.FromArgb(CType(CType(59, Byte), Integer), CType(CType(97, Byte), Integer), CType(CType(156, Byte), Integer))
        Me.TabControlPanel7.Style.BorderBottomWidth = 1
        Me.TabControlPanel7.Style.BorderColor.Color = System.Drawing.Color.FromArgb(CType(CType(59, Byte), Integer), CType(CType(97, Byte), Integer), CType(CType(156, Byte), Integer))
        Me.TabControlPanel7.Style.BorderLeft = DevComponents.DotNetBar.eStyleBorderType.None
        Me.TabControlPanel7.Style.BorderLeftColor.Color = System.Drawing.Color.FromArgb(CType(CType(59, Byte), Integer), CType(CType(97, Byte), Integer), CType(CType(156, Byte), Integer))
        Me.TabControlPanel7.Style.BorderLeftWidth = 1
        Me.TabControlPanel7.Style.BorderRight = DevComponents.DotNetBar.eStyleBorderType.None
        Me.TabControlPanel7.Style.BorderRightColor.Color = System.Drawing.Color.FromArgb(CType(CType(59, Byte), Integer), CType(CType(97, Byte), Integer), CType(CType(156, Byte), Integer))
        Me.TabControlPanel7.Style.BorderRightWidth = 1
        Me.TabControlPanel7.Style.BorderTop = DevComponents.DotNetBar.eStyleBorderType.None
        Me.TabControlPanel7.Style.BorderTopColor.Color = System.Drawing.Color.FromArgb(CType(CType(59, Byte), Integer), CType(CType(97, Byte), Integer), CType(CType(156, Byte), Integer))
        Me.TabControlPanel7.Style.BorderTopWidth = 1
        Me.TabControlPanel7.Style.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.TabControlPanel7.Style.TextAlignment = DevComponents.DotNetBar.eStyleTextAlignment.Center
        Me.TabControlPanel7.Style.TextColor.Color = System.Drawing.Color.FromArgb(CType(CType(59, Byte), Integer), CType(CType(59, Byte), Integer), CType(CType(59, Byte), Integer))
        Me.TabControlPanel7.TabIndex = 7
        '
        'txtX509Results
        '
        Me.txtX509Results.BackgroundStyle.Class = "TextBoxBorder"
        Me.txtX509Results.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.txtX509Results.Location = New System.Drawing.Point(86, 1)
        Me.txtX509Results.Multiline = True
        Me.txtX509Results.Name = "txtX509Results"
        Me.txtX509Results.Size = New System.Drawing.Size(375, 151)
        Me.txtX509Results.TabIndex = 4
        '
        'btnCheckorGenx509
        '
        Me.btnCheckorGenx509.Location = New System.Drawing.Point(495, 63)
        Me.btnCheckorGenx509.Name = "btnCheckorGenx509"
        Me.btnCheckorGenx509.Size = New System.Drawing.Size(154, 51)
        Me.btnCheckorGenx509.TabIndex = 1
        Me.btnCheckorGenx509.Text = "Test Cert and make new key if needed"
        '
        'btnSaveCertificate
        '
        Me.btnSaveCertificate.Location = New System.Drawing.Point(495, 5)
        Me.btnSaveCertificate.Name = "btnSaveCertificate"
        Me.btnSaveCertificate.Size = New System.Drawing.Size(154, 52)
        Me.btnSaveCertificate.TabIndex = 2
        Me.btnSaveCertificate.Text = "Save Certificate of OAuth Client ID Pairs"
        '
        'expandResults
        '
        Me.expandResults.ExpandableControl = Me.txtX509Results
        Me.expandResults.ExpandFillColor = System.Drawing.Color.FromArgb(CType(CType(59, Byte), Integer), CType(CType(97, Byte), Integer), CType(CType(156, Byte), Integer))
        Me.expandResults.ExpandLineColor = System.Drawing.Color.FromArgb(CType(CType(59, Byte), Integer), CType(CType(97, Byte), Integer), CType(CType(156, Byte), Integer))
        Me.expandResults.GripDarkColor = System.Drawing.Color.FromArgb(CType(CType(101, Byte), Integer), CType(CType(147, Byte), Integer), CType(CType(207, Byte), Integer))
        Me.expandResults.GripLightColor = System.Drawing.Color.FromArgb(CType(CType(225, Byte), Integer), CType(CType(239, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.expandResults.HotBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(219, Byte), Integer), CType(CType(166, Byte), Integer))
        Me.expandResults.HotBackColor2 = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(207, Byte), Integer))
        Me.expandResults.HotExpandFillColor = System.Drawing.Color.FromArgb(CType(CType(142, Byte), Integer), CType(CType(179, Byte), Integer), CType(CType(231, Byte), Integer))
        Me.expandResults.HotExpandLineColor = System.Drawing.Color.FromArgb(CType(CType(59, Byte), Integer), CType(CType(97, Byte), Integer), CType(CType(156, Byte), Integer))
        Me.expandResults.HotGripDarkColor = System.Drawing.Color.FromArgb(CType(CType(59, Byte), Integer), CType(CType(97, Byte), Integer), CType(CType(156, Byte), Integer))
        Me.expandResults.HotGripLightColor = System.Drawing.Color.FromArgb(CType(CType(189, Byte), Integer), CType(CType(218, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.expandResults.Location = New System.Drawing.Point(1, 1)
        Me.expandResults.Name = "expandResults"
        Me.expandResults.Size = New System.Drawing.Size(85, 158)
        Me.expandResults.Style = DevComponents.DotNetBar.eSplitterStyle.Office2007
        Me.expandResults.TabIndex = 49
        Me.expandResults.TabStop = False
        '
        'TabItem17
        '
        Me.TabItem17.AttachedControl = Me.TabControlPanel7
        Me.TabItem17.Name = "TabItem17"
        Me.TabItem17.Text = "13. X509 Certificate Generator and tester"
        '
        'TabControlPanel8
        '
        Me.TabControlPanel8.Controls.Add(Me.btnCompileAssembly)
        Me.TabControlPanel8.Controls.Add(Me.btnGettheBaseClass)
        Me.TabControlPanel8.Controls.Add(Me.rtbMetadataResults)
        Me.TabControlPanel8.Controls.Add(Me.btnReadAndFormat)
        Me.TabControlPanel8.Controls.Add(Me.btnOpenAssembly)
        Me.TabControlPanel8.Location = New System.Drawing.Point(0, 0)
        Me.TabControlPanel8.Name = "TabControlPanel8"
        Me.TabControlPanel8.Padding = New System.Windows.Forms.Padding(1)
        Me.TabControlPanel8.Size = New System.Drawing.Size(891, 633)
        Me.TabControlPanel8.Style.Alignment = System.Drawing.StringAlignment.Near
        Me.TabControlPanel8.Style.BackColor1.Color = System.Drawing.Color.FromArgb(CType(CType(142, Byte), Integer), CType(CType(179, Byte), Integer), CType(CType(231, Byte), Integer))
        Me.TabControlPanel8.Style.BackColor2.Color = System.Drawing.Color.FromArgb(CType(CType(223, Byte), Integer), CType(CType(223, Byte), Integer), CType(CType(223, Byte), Integer))
        Me.TabControlPanel8.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.TabControlPanel8.Style.BorderBottom = DevComponents.DotNetBar.eStyleBorderType.None
        Me.TabControlPanel8.Style.BorderBottomColor.Color = System.Drawing.Color.FromArgb(CType(CType(59, Byte), Integer), CType(CType(97, Byte), Integer), CType(CType(156, Byte), Integer))
        Me.TabControlPanel8.Style.BorderBottomWidth = 1
        Me.TabControlPanel8.Style.BorderColor.Color = System.Drawing.Color.FromArgb(CType(CType(59, Byte), Integer), CType(CType(97, Byte), Integer), CType(CType(156, Byte), Integer))
        Me.TabControlPanel8.Style.BorderLeft = DevComponents.DotNetBar.eStyleBorderType.None
        Me.TabControlPanel8.Style.BorderLeftColor.Color = System.Drawing.Color.FromArgb(CType(CType(59, Byte), Integer), CType(CType(97, Byte), Integer), CType(CType(156, Byte), Integer))
        Me.TabControlPanel8.Style.BorderLeftWidth = 1
        Me.TabControlPanel8.Style.BorderRight = DevComponents.DotNetBar.eStyleBorderType.None
        Me.TabControlPanel8.Style.BorderRightColor.Color = System.Drawing.Color.FromArgb(CType(CType(59, Byte), Integer), CType(CType(97, Byte), Integer), CType(CType(156, Byte), Integer))
        Me.TabControlPanel8.Style.BorderRightWidth = 1
        Me.TabControlPanel8.Style.BorderTop = DevComponents.DotNetBar.eStyleBorderType.None
        Me.TabControlPanel8.Style.BorderTopColor.Color = System.Drawing.Color.FromArgb(CType(CType(59, Byte), Integer), CType(CType(97, Byte), Integer), CType(CType(156, Byte), Integer))
        Me.TabControlPanel8.Style.BorderTopWidth = 1
        Me.TabControlPanel8.Style.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.TabControlPanel8.Style.TextAlignment = DevComponents.DotNetBar.eStyleTextAlignment.Center
        Me.TabControlPanel8.Style.TextColor.Color = System.Drawing.Color.FromArgb(CType(CType(59, Byte), Integer), CType(CType(59, Byte), Integer), CType(CType(59, Byte), Integer))
        Me.TabControlPanel8.TabIndex = 0
        '
        'btnCompileAssembly
        '
        Me.btnCompileAssembly.Location = New System.Drawing.Point(5, 5)
        Me.btnCompileAssembly.Name = "btnCompileAssembly"
        Me.btnCompileAssembly.Size = New System.Drawing.Size(228, 37)
        Me.btnCompileAssembly.TabIndex = 5
        Me.btnCompileAssembly.Text = "Compile Self into Assembly"
        '
        'btnGettheBaseClass
        '
        Me.btnGettheBaseClass.Location = New System.Drawing.Point(5, 248)
        Me.btnGettheBaseClass.Name = "btnGettheBaseClass"
        Me.btnGettheBaseClass.Size = New System.Drawing.Size(228, 65)
        Me.btnGettheBaseClass.TabIndex = 3
        Me.btnGettheBaseClass.Text = "Todo: Convert Current Application into a single Class"
        '
        'rtbMetadataResults
        '
        Me.rtbMetadataResults.BackgroundStyle.Class = "TextBoxBorder"
        Me.rtbMetadataResults.Location = New System.Drawing.Point(239, 5)
        Me.rtbMetadataResults.Name = "rtbMetadataResults"
        Me.rtbMetadataResults.ScrollBars = System.Windows.Forms.RichTextBoxScrollBars.Both
        Me.rtbMetadataResults.Size = New System.Drawing.Size(642, 623)
        Me.rtbMetadataResults.TabIndex = 2
        '
        'btnReadAndFormat
        '
        Me.btnReadAndFormat.Location = New System.Drawing.Point(5, 196)
        Me.btnReadAndFormat.Name = "btnReadAndFormat"
        Me.btnReadAndFormat.Size = New System.Drawing.Size(228, 46)
        Me.btnReadAndFormat.TabIndex = 1
        Me.btnReadAndFormat.Text = "Todo: Show inheritance hierarchy"
        '
        'btnOpenAssembly
        '
        Me.btnOpenAssembly.Location = New System.Drawing.Point(5, 140)
        Me.btnOpenAssembly.Name = "btnOpenAssembly"
        Me.btnOpenAssembly.Size = New System.Drawing.Size(228, 50)
        Me.btnOpenAssembly.TabIndex = 0
        Me.btnOpenAssembly.Text = "Load Dlls and Parse Metadata in GaldeVel"
        '
        'tiMetadataInspector
        '
        Me.tiMetadataInspector.AttachedControl = Me.TabControlPanel8
        Me.tiMetadataInspector.Name = "tiMetadataInspector"
        Me.tiMetadataInspector.Text = "14. Metadata Inspector"
        '
        'frmDebugTokens
        '
        Me.Location = New System.Drawing.Point(15, -24)
        Me.Name = "frmDebugTokens"
        Me.tcIndividualValues.ResumeLayout(False)
        Me.TabControlPanel1.ResumeLayout(False)
        Me.TabControlPanel1.PerformLayout()
        Me.tcDebugTokens.ResumeLayout(False)
        Me.TabControlPanel2.ResumeLayout(False)
        Me.TabControlPanel10.ResumeLayout(False)
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabControlPanel11.ResumeLayout(False)
        CType(Me.dgSymmetricKeys, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabControlPanel3.ResumeLayout(False)
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabControlPanel5.ResumeLayout(False)
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabControlPanel6.ResumeLayout(False)
        Me.TabControlPanel7.ResumeLayout(False)
        Me.TabControlPanel8.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub


End Class
