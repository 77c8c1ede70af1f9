Partial Class frmEventsEditorMail
    Inherits DevComponents.DotNetBar.Office2007Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart7()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmEventsEditorMail))
        Me.lblUserID.Location = New System.Drawing.Point(11818, 67)
        Me.lblUserID.Name = "lblUserID"
        Me.lblUserID.Size = New System.Drawing.Size(149, 12)
        Me.lblUserID.TabIndex = 48
        Me.lblUserID.Text = "00000000-0000-0000-0000-000000000000"
        Me.lblUserID.WordWrap = True
        '
        'lblNotificationServerLocation
        '
        Me.lblNotificationServerLocation._txtbox.Location = New System.Drawing.Point(1191, 11)
        Me.lblNotificationServerLocation._txtbox.Name = "_txtbox"
        Me.lblNotificationServerLocation._txtbox.Size = New System.Drawing.Size(0, 18)
        Me.lblNotificationServerLocation._txtbox.TabIndex = 88
        Me.lblNotificationServerLocation._txtbox.WordWrap = False
        Me.lblNotificationServerLocation.Border_Thickness = 1
        Me.lblNotificationServerLocation.ConfidentialTextMode = False
        Me.lblNotificationServerLocation.Content = ""
        Me.lblNotificationServerLocation.ContentAlignment = Global.jnWindowsControlsLibrary46.jnLabelAlignment.MiddleLeft
        Me.lblNotificationServerLocation.EasyCopy = False
        Me.lblNotificationServerLocation.ExtraBottomMargin = 0
        Me.lblNotificationServerLocation.ExtraTopMargin = 0
        Me.lblNotificationServerLocation.Location = New System.Drawing.Point(5479, 16)
        Me.lblNotificationServerLocation.Name = "lblNotificationServerLocation"
        Me.lblNotificationServerLocation.ReadOnlyMode = True
        Me.lblNotificationServerLocation.Size = New System.Drawing.Size(113, 18)
        Me.lblNotificationServerLocation.TabIndex = 89
        '
        'industryHelp
        '
        Me.industryHelp.BackColor = System.Drawing.Color.White
        Me.industryHelp.ForComboBox = Me.igForm
        Me.industryHelp.ForeColor = System.Drawing.Color.Black
        Me.industryHelp.Location = New System.Drawing.Point(7710, 21)
        Me.industryHelp.Name = "industryHelp"
        Me.industryHelp.Shortcut = DevComponents.DotNetBar.eShortcut.F1
        Me.industryHelp.Size = New System.Drawing.Size(212, 32)
        Me.industryHelp.TabIndex = 90
        Me.industryHelp.Text = "Industry Form Help"
        '
        'cboNotificationServerLogOnMe
        '
        Me.cboNotificationServerLogOnMe.DisplayMember = "Key"
        Me.cboNotificationServerLogOnMe.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cboNotificationServerLogOnMe.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboNotificationServerLogOnMe.DropDownWidth = 174
        Me.cboNotificationServerLogOnMe.ItemHeight = 14
        Me.cboNotificationServerLogOnMe.Items.AddRange(New Object() {Me.ComboItem39, Me.ComboItem40})
        Me.cboNotificationServerLogOnMe.Location = New System.Drawing.Point(6228, 83)
        Me.cboNotificationServerLogOnMe.Name = "cboNotificationServerLogOnMe"
        Me.cboNotificationServerLogOnMe.Size = New System.Drawing.Size(67, 20)
        Me.cboNotificationServerLogOnMe.TabIndex = 91
        '
        'lblNotificationServerLogOnMe
        '
        Me.lblNotificationServerLogOnMe.Location = New System.Drawing.Point(5649, 86)
        Me.lblNotificationServerLogOnMe.Multiline = True
        Me.lblNotificationServerLocation.BringToFront()
        Me.lblNotificationServerLogOnMe.Name = "lblNotificationServerLogOnMe"
        Me.lblNotificationServerLogOnMe.Size = New System.Drawing.Size(573, 42)
        Me.lblNotificationServerLogOnMe.TabIndex = 92
        Me.lblNotificationServerLogOnMe.Text = "Offload generated report to the designated Report Producer Notification Server fr" & _
    "om this location. (Windows Service Startup Account must have access to this loca" & _
    "tion.)"
        '
        'txtNotificationServerLogOnMe
        '
        '
        'txtNotificationServerLogOnMe.Border
        '
        Me.txtNotificationServerLogOnMe.Border.BackColor = System.Drawing.Color.Transparent
        Me.txtNotificationServerLogOnMe.Border.BorderColor = System.Drawing.Color.Transparent
        Me.txtNotificationServerLogOnMe.Location = New System.Drawing.Point(6444, 70)
        Me.txtNotificationServerLogOnMe.Multiline = True
        Me.txtNotificationServerLogOnMe.Name = "txtNotificationServerLogOnMe"
        Me.txtNotificationServerLogOnMe.Size = New System.Drawing.Size(162, 64)
        Me.txtNotificationServerLogOnMe.TabIndex = 93
        '
        'chkReports
        '
        Me.chkReports.AutoSize = True
        Me.chkReports.Enabled = False
        Me.chkReports.Location = New System.Drawing.Point(5480, 170)
        Me.chkReports.Name = "chkReports"
        Me.chkReports.Size = New System.Drawing.Size(97, 15)
        Me.chkReports.TabIndex = 96
        Me.chkReports.Text = "Reports Folder"
        '
        'nssReports
        '
        Me.nssReports.BackColor = System.Drawing.Color.White
        '
        '
        '
        Me.nssReports.ConfiguredPath = ""
        Me.nssReports.ContainingAccountLabel = "Containing Folder Name:"
        Me.nssReports.ContainingPath = "Browse to Containing Folder:"
        Me.nssReports.Enabled = False
        Me.nssReports.EnterpriseLocationLabelText = resources.GetString("nssReports.EnterpriseLocationLabelText")
        Me.nssReports.FolderOnlyBrowse = True
        Me.nssReports.LocationPathFolderName = Nothing
        Me.nssReports.Location = New System.Drawing.Point(5479, 171)
        Me.nssReports.Name = "nssReports"
        Me.nssReports.ReportJobLabelText = resources.GetString("nssReports.ReportJobLabelText")
        Me.nssReports.ReportJobLoadOnly = True
        Me.nssReports.Size = New System.Drawing.Size(353, 25)
        Me.nssReports.TabIndex = 95
        Me.nssReports.TemporaryDirectory = False
        '
        'txtReports
        '
        '
        'txtReports.Border
        '
        Me.txtReports.Border.BackColor = System.Drawing.Color.Transparent
        Me.txtReports.Border.BorderColor = System.Drawing.Color.Transparent
        Me.txtReports.Location = New System.Drawing.Point(1198, 383)
        Me.txtReports.Name = "txtReports"
        Me.txtReports.ReadOnly = True
        Me.txtReports.Size = New System.Drawing.Size(252, 22)
        Me.txtReports.TabIndex = 94
        Me.txtReports.TabStop = False
        '
        'txtTelephone
        '
        '
        'txtTelephone.Border
        '
        Me.txtTelephone.Border.BackColor = System.Drawing.Color.Transparent
        Me.txtTelephone.Border.BorderColor = System.Drawing.Color.Transparent
        Me.txtTelephone.Location = New System.Drawing.Point(6444, 172)
        Me.txtTelephone.Name = "txtTelephone"
        Me.txtTelephone.Size = New System.Drawing.Size(162, 22)
        Me.txtTelephone.TabIndex = 106
        '
        'cboTelephone
        '
        Me.cboTelephone.DisplayMember = "Key"
        Me.cboTelephone.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cboTelephone.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboTelephone.DropDownWidth = 174
        Me.cboTelephone.ItemHeight = 14
        Me.cboTelephone.Items.AddRange(New Object() {Me.ComboItem53, Me.ComboItem54})
        Me.cboTelephone.Location = New System.Drawing.Point(6228, 172)
        Me.cboTelephone.Name = "cboTelephone"
        Me.cboTelephone.Size = New System.Drawing.Size(67, 20)
        Me.cboTelephone.TabIndex = 105
        '
        'lblTelephone
        '
        Me.lblTelephone.Location = New System.Drawing.Point(5649, 172)
        Me.lblTelephone.Name = "lblTelephone"
        Me.lblTelephone.Size = New System.Drawing.Size(100, 23)
        Me.lblTelephone.TabIndex = 107
        Me.lblTelephone.Text = "Telephone:"
        '
        'chkNetSendReportSucceeded
        '
        Me.chkNetSendReportSucceeded.AutoSize = True
        Me.chkNetSendReportSucceeded.Location = New System.Drawing.Point(5480, 203)
        Me.chkNetSendReportSucceeded.Name = "chkNetSendReportSucceeded"
        Me.chkNetSendReportSucceeded.Size = New System.Drawing.Size(160, 15)
        Me.chkNetSendReportSucceeded.TabIndex = 108
        Me.chkNetSendReportSucceeded.Text = "Report succeeded messages"
        '
        'nssReportSucceeded
        '
        Me.nssReportSucceeded.BackColor = System.Drawing.Color.White
        '
        '
        '
        Me.nssReportSucceeded.ConfiguredPath = ""
        Me.nssReportSucceeded.ContainingAccountLabel = "Containing Folder Name:"
        Me.nssReportSucceeded.ContainingPath = "Browse to Containing Folder:"
        Me.nssReportSucceeded.Enabled = False
        Me.nssReportSucceeded.EnterpriseLocationLabelText = resources.GetString("nssReportSucceeded.EnterpriseLocationLabelText")
        Me.nssReportSucceeded.FolderOnlyBrowse = True
        Me.nssReportSucceeded.LocationPathFolderName = Nothing
        Me.nssReportSucceeded.Location = New System.Drawing.Point(5479, 204)
        Me.nssReportSucceeded.Name = "nssReportSucceeded"
        Me.nssReportSucceeded.ReportJobLabelText = resources.GetString("nssReportSucceeded.ReportJobLabelText")
        Me.nssReportSucceeded.ReportJobLoadOnly = True
        Me.nssReportSucceeded.Size = New System.Drawing.Size(353, 25)
        Me.nssReportSucceeded.TabIndex = 109
        Me.nssReportSucceeded.TemporaryDirectory = False
        '
        'txtReportSucceeded
        '
        '
        'txtReportSucceeded.Border
        '
        Me.txtReportSucceeded.Border.BackColor = System.Drawing.Color.Transparent
        Me.txtReportSucceeded.Border.BorderColor = System.Drawing.Color.Transparent
        Me.txtReportSucceeded.Location = New System.Drawing.Point(1200, 492)
        Me.txtReportSucceeded.Name = "txtReportSucceeded"
        Me.txtReportSucceeded.ReadOnly = True
        Me.txtReportSucceeded.Size = New System.Drawing.Size(252, 22)
        Me.txtReportSucceeded.TabIndex = 110
        Me.txtReportSucceeded.TabStop = False
        '
        'txtTelephoneReportSucceeded
        '
        '
        'txtTelephoneReportSucceeded.Border
        '
        Me.txtTelephoneReportSucceeded.Border.BackColor = System.Drawing.Color.Transparent
        Me.txtTelephoneReportSucceeded.Border.BorderColor = System.Drawing.Color.Transparent
        Me.txtTelephoneReportSucceeded.Location = New System.Drawing.Point(6444, 205)
        Me.txtTelephoneReportSucceeded.Name = "txtTelephoneReportSucceeded"
        Me.txtTelephoneReportSucceeded.Size = New System.Drawing.Size(162, 22)
        Me.txtTelephoneReportSucceeded.TabIndex = 116
        '
        'cboTelephoneReportSucceeded
        '
        Me.cboTelephoneReportSucceeded.DisplayMember = "Key"
        Me.cboTelephoneReportSucceeded.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cboTelephoneReportSucceeded.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboTelephoneReportSucceeded.DropDownWidth = 174
        Me.cboTelephoneReportSucceeded.ItemHeight = 14
        Me.cboTelephoneReportSucceeded.Items.AddRange(New Object() {Me.ComboItem63, Me.ComboItem64})
        Me.cboTelephoneReportSucceeded.Location = New System.Drawing.Point(6228, 204)
        Me.cboTelephoneReportSucceeded.Name = "cboTelephoneReportSucceeded"
        Me.cboTelephoneReportSucceeded.Size = New System.Drawing.Size(67, 20)
        Me.cboTelephoneReportSucceeded.TabIndex = 115
        '
        'lblTelephoneReportSucceeded
        '
        Me.lblTelephoneReportSucceeded.Location = New System.Drawing.Point(5649, 205)
        Me.lblTelephoneReportSucceeded.Name = "lblTelephoneReportSucceeded"
        Me.lblTelephoneReportSucceeded.Size = New System.Drawing.Size(100, 23)
        Me.lblTelephoneReportSucceeded.TabIndex = 117
        Me.lblTelephoneReportSucceeded.Text = "Telephone:"
        '
        'chkNetSendReportFailed
        '
        Me.chkNetSendReportFailed.AutoSize = True
        Me.chkNetSendReportFailed.Location = New System.Drawing.Point(5479, 236)
        Me.chkNetSendReportFailed.Name = "chkNetSendReportFailed"
        Me.chkNetSendReportFailed.Size = New System.Drawing.Size(151, 15)
        Me.chkNetSendReportFailed.TabIndex = 118
        Me.chkNetSendReportFailed.Text = "Report failed messages"
        '
        'nssReportFailed
        '
        Me.nssReportFailed.BackColor = System.Drawing.Color.White
        '
        '
        '
        Me.nssReportFailed.ConfiguredPath = ""
        Me.nssReportFailed.ContainingAccountLabel = "Containing Folder Name:"
        Me.nssReportFailed.ContainingPath = "Browse to Containing Folder:"
        Me.nssReportFailed.Enabled = False
        Me.nssReportFailed.EnterpriseLocationLabelText = resources.GetString("nssReportFailed.EnterpriseLocationLabelText")
        Me.nssReportFailed.FolderOnlyBrowse = True
        Me.nssReportFailed.LocationPathFolderName = Nothing
        Me.nssReportFailed.Location = New System.Drawing.Point(5479, 237)
        Me.nssReportFailed.Name = "nssReportFailed"
        Me.nssReportFailed.ReportJobLabelText = resources.GetString("nssReportFailed.ReportJobLabelText")
        Me.nssReportFailed.ReportJobLoadOnly = True
        Me.nssReportFailed.Size = New System.Drawing.Size(353, 25)
        Me.nssReportFailed.TabIndex = 119
        Me.nssReportFailed.TemporaryDirectory = False
        '
        'txtReportFailed
        '
        '
        'txtReportFailed.Border
        '
        Me.txtReportFailed.Border.BackColor = System.Drawing.Color.Transparent
        Me.txtReportFailed.Border.BorderColor = System.Drawing.Color.Transparent
        Me.txtReportFailed.Location = New System.Drawing.Point(1200, 541)
        Me.txtReportFailed.Name = "txtReportFailed"
        Me.txtReportFailed.ReadOnly = True
        Me.txtReportFailed.Size = New System.Drawing.Size(252, 22)
        Me.txtReportFailed.TabIndex = 120
        Me.txtReportFailed.TabStop = False
        '
        'txtTelephoneReportFailed
        '
        '
        'txtTelephoneReportFailed.Border
        '
        Me.txtTelephoneReportFailed.Border.BackColor = System.Drawing.Color.Transparent
        Me.txtTelephoneReportFailed.Border.BorderColor = System.Drawing.Color.Transparent
        Me.txtTelephoneReportFailed.Location = New System.Drawing.Point(6444, 238)
        Me.txtTelephoneReportFailed.Name = "txtTelephoneReportFailed"
        Me.txtTelephoneReportFailed.Size = New System.Drawing.Size(162, 22)
        Me.txtTelephoneReportFailed.TabIndex = 126
        '
        'cboTelephoneReportFailed
        '
        Me.cboTelephoneReportFailed.DisplayMember = "Key"
        Me.cboTelephoneReportFailed.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cboTelephoneReportFailed.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboTelephoneReportFailed.DropDownWidth = 174
        Me.cboTelephoneReportFailed.ItemHeight = 14
        Me.cboTelephoneReportFailed.Items.AddRange(New Object() {Me.ComboItem65, Me.ComboItem66})
        Me.cboTelephoneReportFailed.Location = New System.Drawing.Point(6228, 238)
        Me.cboTelephoneReportFailed.Name = "cboTelephoneReportFailed"
        Me.cboTelephoneReportFailed.Size = New System.Drawing.Size(67, 20)
        Me.cboTelephoneReportFailed.TabIndex = 125
        '
        'lblTelephoneReportFailed
        '
        Me.lblTelephoneReportFailed.Location = New System.Drawing.Point(5649, 238)
        Me.lblTelephoneReportFailed.Name = "lblTelephoneReportFailed"
        Me.lblTelephoneReportFailed.Size = New System.Drawing.Size(100, 23)
        Me.lblTelephoneReportFailed.TabIndex = 127
        Me.lblTelephoneReportFailed.Text = "Telephone:"
        '
        'chkNetSendAlwaysReport
        '
        Me.chkNetSendAlwaysReport.AutoSize = True
        Me.chkNetSendAlwaysReport.Location = New System.Drawing.Point(5480, 269)
        Me.chkNetSendAlwaysReport.Name = "chkNetSendAlwaysReport"
        Me.chkNetSendAlwaysReport.Size = New System.Drawing.Size(162, 15)
        Me.chkNetSendAlwaysReport.TabIndex = 128
        Me.chkNetSendAlwaysReport.Text = "Always notify report status"
        '
        'nssAlwaysReport
        '
        Me.nssAlwaysReport.BackColor = System.Drawing.Color.White
        '
        '
        '
        Me.nssAlwaysReport.ConfiguredPath = ""
        Me.nssAlwaysReport.ContainingAccountLabel = "Containing Folder Name:"
        Me.nssAlwaysReport.ContainingPath = "Browse to Containing Folder:"
        Me.nssAlwaysReport.Enabled = False
        Me.nssAlwaysReport.EnterpriseLocationLabelText = resources.GetString("nssAlwaysReport.EnterpriseLocationLabelText")
        Me.nssAlwaysReport.FolderOnlyBrowse = True
        Me.nssAlwaysReport.LocationPathFolderName = Nothing
        Me.nssAlwaysReport.Location = New System.Drawing.Point(5479, 270)
        Me.nssAlwaysReport.Name = "nssAlwaysReport"
        Me.nssAlwaysReport.ReportJobLabelText = resources.GetString("nssAlwaysReport.ReportJobLabelText")
        Me.nssAlwaysReport.ReportJobLoadOnly = True
        Me.nssAlwaysReport.Size = New System.Drawing.Size(353, 25)
        Me.nssAlwaysReport.TabIndex = 129
        Me.nssAlwaysReport.TemporaryDirectory = False
        '
        'txtAlwaysReport
        '
        '
        'txtAlwaysReport.Border
        '
        Me.txtAlwaysReport.Border.BackColor = System.Drawing.Color.Transparent
        Me.txtAlwaysReport.Border.BorderColor = System.Drawing.Color.Transparent
        Me.txtAlwaysReport.Location = New System.Drawing.Point(1200, 588)
        Me.txtAlwaysReport.Name = "txtAlwaysReport"
        Me.txtAlwaysReport.ReadOnly = True
        Me.txtAlwaysReport.Size = New System.Drawing.Size(252, 22)
        Me.txtAlwaysReport.TabIndex = 130
        Me.txtAlwaysReport.TabStop = False
        '
        'txtTelephoneAlwaysReport
        '
        '
        'txtTelephoneAlwaysReport.Border
        '
        Me.txtTelephoneAlwaysReport.Border.BackColor = System.Drawing.Color.Transparent
        Me.txtTelephoneAlwaysReport.Border.BorderColor = System.Drawing.Color.Transparent
        Me.txtTelephoneAlwaysReport.Location = New System.Drawing.Point(6444, 271)
        Me.txtTelephoneAlwaysReport.Name = "txtTelephoneAlwaysReport"
        Me.txtTelephoneAlwaysReport.Size = New System.Drawing.Size(162, 22)
        Me.txtTelephoneAlwaysReport.TabIndex = 136
        '
        'cboTelephoneAlwaysReport
        '
        Me.cboTelephoneAlwaysReport.DisplayMember = "Key"
        Me.cboTelephoneAlwaysReport.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cboTelephoneAlwaysReport.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboTelephoneAlwaysReport.DropDownWidth = 174
        Me.cboTelephoneAlwaysReport.ItemHeight = 14
        Me.cboTelephoneAlwaysReport.Items.AddRange(New Object() {Me.ComboItem67, Me.ComboItem68})
        Me.cboTelephoneAlwaysReport.Location = New System.Drawing.Point(6228, 271)
        Me.cboTelephoneAlwaysReport.Name = "cboTelephoneAlwaysReport"
        Me.cboTelephoneAlwaysReport.Size = New System.Drawing.Size(67, 20)
        Me.cboTelephoneAlwaysReport.TabIndex = 135
        '
        'lblTelephoneAlwaysReport
        '
        Me.lblTelephoneAlwaysReport.Location = New System.Drawing.Point(5649, 271)
        Me.lblTelephoneAlwaysReport.Name = "lblTelephoneAlwaysReport"
        Me.lblTelephoneAlwaysReport.Size = New System.Drawing.Size(100, 23)
        Me.lblTelephoneAlwaysReport.TabIndex = 137
        Me.lblTelephoneAlwaysReport.Text = "Telephone:"
        '
        'rbFormoltoSMS
        '
        '
        '
        '
        Me.rbFormoltoSMS.BackgroundStyle.Class = ""
        Me.rbFormoltoSMS.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.rbFormoltoSMS.Location = New System.Drawing.Point(5480, 302)
        Me.rbFormoltoSMS.Name = "rbFormoltoSMS"
        Me.rbFormoltoSMS.Size = New System.Drawing.Size(82, 18)
        Me.rbFormoltoSMS.TabIndex = 138
        Me.rbFormoltoSMS.Text = "Formolto"
        '
        'txtFormoltoSMS
        '
        '
        'txtFormoltoSMS.Border
        '
        Me.txtFormoltoSMS.Border.BackColor = System.Drawing.Color.Transparent
        Me.txtFormoltoSMS.Border.BorderColor = System.Drawing.Color.Transparent
        Me.txtFormoltoSMS.Location = New System.Drawing.Point(5575, 301)
        Me.txtFormoltoSMS.Name = "txtFormoltoSMS"
        Me.txtFormoltoSMS.Size = New System.Drawing.Size(231, 22)
        Me.txtFormoltoSMS.TabIndex = 140
        '
        'rbAWSSMS
        '
        '
        '
        '
        Me.rbAWSSMS.BackgroundStyle.Class = ""
        Me.rbAWSSMS.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.rbAWSSMS.Location = New System.Drawing.Point(5480, 331)
        Me.rbAWSSMS.Name = "rbAWSSMS"
        Me.rbAWSSMS.Size = New System.Drawing.Size(64, 18)
        Me.rbAWSSMS.TabIndex = 141
        Me.rbAWSSMS.Text = "AWS"
        '
        'txtAWSID
        '
        '
        'txtAWSID.Border
        '
        Me.txtAWSID.Border.BackColor = System.Drawing.Color.Transparent
        Me.txtAWSID.Border.BorderColor = System.Drawing.Color.Transparent
        Me.txtAWSID.Location = New System.Drawing.Point(5575, 330)
        Me.txtAWSID.Name = "txtAWSID"
        Me.txtAWSID.Size = New System.Drawing.Size(178, 22)
        Me.txtAWSID.TabIndex = 142
        '
        'lblAWSID
        '
        Me.lblAWSID.Location = New System.Drawing.Point(5770, 332)
        Me.lblAWSID.Name = "lblAWSID"
        Me.lblAWSID.Size = New System.Drawing.Size(21, 23)
        Me.lblAWSID.TabIndex = 143
        Me.lblAWSID.Text = "ID"
        '
        'txtAWSSecret
        '
        '
        'txtAWSSecret.Border
        '
        Me.txtAWSSecret.Border.BackColor = System.Drawing.Color.Transparent
        Me.txtAWSSecret.Border.BorderColor = System.Drawing.Color.Transparent
        Me.txtAWSSecret.Location = New System.Drawing.Point(5899, 330)
        Me.txtAWSSecret.Name = "txtAWSSecret"
        Me.txtAWSSecret.Size = New System.Drawing.Size(179, 22)
        Me.txtAWSSecret.TabIndex = 144
        '
        'lblAWSSecret
        '
        Me.lblAWSSecret.Location = New System.Drawing.Point(6089, 332)
        Me.lblAWSSecret.Name = "lblAWSSecret"
        Me.lblAWSSecret.Size = New System.Drawing.Size(45, 23)
        Me.lblAWSSecret.TabIndex = 145
        Me.lblAWSSecret.Text = "Secret"
        '
        'Password
        '
        '
        'Password.Border
        '
        Me.Password.Border.BackColor = System.Drawing.Color.Transparent
        Me.Password.Border.BorderColor = System.Drawing.Color.Transparent
        Me.Password.Location = New System.Drawing.Point(6444, 331)
        Me.Password.Name = "Password"
        Me.Password.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.Password.Size = New System.Drawing.Size(162, 22)
        Me.Password.TabIndex = 148
        '
        'cboPassword
        '
        Me.cboPassword.DisplayMember = "Key"
        Me.cboPassword.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cboPassword.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboPassword.DropDownWidth = 174
        Me.cboPassword.ItemHeight = 14
        Me.cboPassword.Items.AddRange(New Object() {Me.ComboItem69, Me.ComboItem70})
        Me.cboPassword.Location = New System.Drawing.Point(6228, 331)
        Me.cboPassword.Name = "cboPassword"
        Me.cboPassword.Size = New System.Drawing.Size(67, 20)
        Me.cboPassword.TabIndex = 147
        '
        'lblPassword
        '
        Me.lblPassword.Location = New System.Drawing.Point(5649, 332)
        Me.lblPassword.Name = "lblPassword"
        Me.lblPassword.Size = New System.Drawing.Size(100, 23)
        Me.lblPassword.TabIndex = 149
        Me.lblPassword.Text = "Password:"
        '
        'Parameter2
        '
        '
        'Parameter2.Border
        '
        Me.Parameter2.Border.BackColor = System.Drawing.Color.Transparent
        Me.Parameter2.Border.BorderColor = System.Drawing.Color.Transparent
        Me.Parameter2.Location = New System.Drawing.Point(5516, 517)
        Me.Parameter2.Name = "Parameter2"
        Me.Parameter2.Size = New System.Drawing.Size(162, 22)
        Me.Parameter2.TabIndex = 155
        '
        'cboParameter2
        '
        Me.cboParameter2.DisplayMember = "Key"
        Me.cboParameter2.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cboParameter2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboParameter2.DropDownWidth = 174
        Me.cboParameter2.ItemHeight = 14
        Me.cboParameter2.Items.AddRange(New Object() {Me.ComboItem25, Me.ComboItem26})
        Me.cboParameter2.Location = New System.Drawing.Point(5300, 517)
        Me.cboParameter2.Name = "cboParameter2"
        Me.cboParameter2.Size = New System.Drawing.Size(67, 20)
        Me.cboParameter2.TabIndex = 154
        '
        'lblParameter2
        '
        Me.lblParameter2.Location = New System.Drawing.Point(4721, 517)
        Me.lblParameter2.Name = "lblParameter2"
        Me.lblParameter2.Size = New System.Drawing.Size(100, 23)
        Me.lblParameter2.TabIndex = 156
        Me.lblParameter2.Text = "Parameter 2:"
        '
        'txtKey1
        '
        '
        'txtKey1.Border
        '
        Me.txtKey1.Border.BackColor = System.Drawing.Color.Transparent
        Me.txtKey1.Border.BorderColor = System.Drawing.Color.Transparent
        Me.txtKey1.Location = New System.Drawing.Point(5516, 451)
        Me.txtKey1.Name = "txtKey1"
        Me.txtKey1.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtKey1.Size = New System.Drawing.Size(162, 22)
        Me.txtKey1.TabIndex = 157
        '
        'cboKey1
        '
        Me.cboKey1.DisplayMember = "Key"
        Me.cboKey1.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cboKey1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboKey1.DropDownWidth = 174
        Me.cboKey1.ItemHeight = 14
        Me.cboKey1.Items.AddRange(New Object() {Me.ComboItem27, Me.ComboItem28})
        Me.cboKey1.Location = New System.Drawing.Point(5300, 451)
        Me.cboKey1.Name = "cboKey1"
        Me.cboKey1.Size = New System.Drawing.Size(67, 20)
        Me.cboKey1.TabIndex = 156
        '
        'lblKey1
        '
        Me.lblKey1.Location = New System.Drawing.Point(4721, 451)
        Me.lblKey1.Name = "lblKey1"
        Me.lblKey1.Size = New System.Drawing.Size(100, 23)
        Me.lblKey1.TabIndex = 158
        Me.lblKey1.Text = "Key 1:"
        '
        'Key2
        '
        '
        'Key2.Border
        '
        Me.Key2.Border.BackColor = System.Drawing.Color.Transparent
        Me.Key2.Border.BorderColor = System.Drawing.Color.Transparent
        Me.Key2.Location = New System.Drawing.Point(5516, 484)
        Me.Key2.Name = "Key2"
        Me.Key2.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.Key2.Size = New System.Drawing.Size(162, 22)
        Me.Key2.TabIndex = 159
        '
        'cboKey2
        '
        Me.cboKey2.DisplayMember = "Key"
        Me.cboKey2.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cboKey2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboKey2.DropDownWidth = 174
        Me.cboKey2.ItemHeight = 14
        Me.cboKey2.Items.AddRange(New Object() {Me.ComboItem29, Me.ComboItem30})
        Me.cboKey2.Location = New System.Drawing.Point(5300, 484)
        Me.cboKey2.Name = "cboKey2"
        Me.cboKey2.Size = New System.Drawing.Size(67, 20)
        Me.cboKey2.TabIndex = 158
        '
        'lblKey2
        '
        Me.lblKey2.Location = New System.Drawing.Point(4721, 484)
        Me.lblKey2.Name = "lblKey2"
        Me.lblKey2.Size = New System.Drawing.Size(100, 23)
        Me.lblKey2.TabIndex = 160
        Me.lblKey2.Text = "Key 2:"
        '
        'Parameter1
        '
        '
        'Parameter1.Border
        '
        Me.Parameter1.Border.BackColor = System.Drawing.Color.Transparent
        Me.Parameter1.Border.BorderColor = System.Drawing.Color.Transparent
        Me.Parameter1.Location = New System.Drawing.Point(5516, 418)
        Me.Parameter1.Name = "Parameter1"
        Me.Parameter1.Size = New System.Drawing.Size(162, 22)
        Me.Parameter1.TabIndex = 153
        '
        'cboParameter1
        '
        Me.cboParameter1.DisplayMember = "Key"
        Me.cboParameter1.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cboParameter1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboParameter1.DropDownWidth = 174
        Me.cboParameter1.ItemHeight = 14
        Me.cboParameter1.Items.AddRange(New Object() {Me.ComboItem23, Me.ComboItem24})
        Me.cboParameter1.Location = New System.Drawing.Point(5300, 418)
        Me.cboParameter1.Name = "cboParameter1"
        Me.cboParameter1.Size = New System.Drawing.Size(67, 20)
        Me.cboParameter1.TabIndex = 152
        '
        'lblParameter1
        '
        Me.lblParameter1.Location = New System.Drawing.Point(4721, 418)
        Me.lblParameter1.Name = "lblParameter1"
        Me.lblParameter1.Size = New System.Drawing.Size(100, 23)
        Me.lblParameter1.TabIndex = 161
        Me.lblParameter1.Text = "Parameter 1:"
        '
        'pnlBorder2
        '
        Me.pnlBorder2.BackColor = System.Drawing.Color.FromArgb(CType(CType(219, Byte), Integer), CType(CType(229, Byte), Integer), CType(CType(241, Byte), Integer))
        Me.pnlBorder2.Controls.Add(Me.txtKey1)
        Me.pnlBorder2.Controls.Add(Me.lblParameter2)
        Me.pnlBorder2.Controls.Add(Me.Key2)
        Me.pnlBorder2.Controls.Add(Me.lblParameter1)
        Me.pnlBorder2.Controls.Add(Me.cboParameter2)
        Me.pnlBorder2.Controls.Add(Me.lblKey2)
        Me.pnlBorder2.Controls.Add(Me.cboKey1)
        Me.pnlBorder2.Controls.Add(Me.Parameter2)
        Me.pnlBorder2.Controls.Add(Me.lblKey1)
        Me.pnlBorder2.Controls.Add(Me.Parameter1)
        Me.pnlBorder2.Controls.Add(Me.cboParameter1)
        Me.pnlBorder2.Controls.Add(Me.cboKey2)
        Me.decorationProvider.SetDecoration(Me.pnlBorder2, DevComponents.DotNetBar.Validator.eStyleRef.None)
        Me.pnlBorder2.Location = New System.Drawing.Point(472, 62)
        Me.pnlBorder2.Name = "pnlBorder2"
        Me.pnlBorder2.Size = New System.Drawing.Size(5347, 564)
        Me.pnlBorder2.TabIndex = 162
        '
        'txtEventServer
        '
        '
        'txtEventServer.Border
        '
        Me.txtEventServer.Border.BackColor = System.Drawing.Color.Transparent
        Me.txtEventServer.Border.BorderColor = System.Drawing.Color.Transparent
        Me.txtEventServer.Location = New System.Drawing.Point(1592, 643)
        Me.txtEventServer.Name = "txtEventServer"
        Me.txtEventServer.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtEventServer.Size = New System.Drawing.Size(252, 22)
        Me.txtEventServer.TabIndex = 164
        '
        'pnlBorder21
        '
        Me.pnlBorder21.BackColor = System.Drawing.Color.FromArgb(CType(CType(101, Byte), Integer), CType(CType(147, Byte), Integer), CType(CType(207, Byte), Integer))
        Me.decorationProvider.SetDecoration(Me.pnlBorder21, DevComponents.DotNetBar.Validator.eStyleRef.None)
        Me.pnlBorder21.Location = New System.Drawing.Point(-296, 643)
        Me.pnlBorder21.Name = "pnlBorder21"
        Me.pnlBorder21.Size = New System.Drawing.Size(424, 0)
        Me.pnlBorder21.TabIndex = 167
        '
        'txtBorderToEventServer
        '
        Me.txtBorderToEventServer.Controls.Add(Me.txtEventServer)
        Me.txtBorderToEventServer.Controls.Add(Me.pnlBorder21)
        Me.txtBorderToEventServer.Controls.Add(Me.chkEventServer)
        Me.txtBorderToEventServer.Controls.Add(Me.cboEventServer)
        Me.txtBorderToEventServer.Controls.Add(Me.lblEventServer)
        Me.txtBorderToEventServer.Controls.Add(Me.lblEventServerTemplate)
        Me.txtBorderToEventServer.Enabled = False
        Me.txtBorderToEventServer.Location = New System.Drawing.Point(1194, 628)
        Me.txtBorderToEventServer.Name = "txtBorderToEventServer"
        Me.txtBorderToEventServer.Size = New System.Drawing.Size(662, 28)
        Me.txtBorderToEventServer.TabIndex = 172
        '
        'frmEventsEditorMail
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 14.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1205, 714)
        Me.Controls.Add(Me.pnlBorder2)
        Me.Controls.Add(Me.txtAWSID)
        Me.Controls.Add(Me.Password)
        Me.Controls.Add(Me.cboPassword)
        Me.Controls.Add(Me.lblPassword)
        Me.Controls.Add(Me.txtFormoltoSMS)
        Me.Controls.Add(Me.rbAWSSMS)
        Me.Controls.Add(Me.lblAWSID)
        Me.Controls.Add(Me.txtAWSSecret)
        Me.Controls.Add(Me.lblAWSSecret)
        Me.Controls.Add(Me.rbFormoltoSMS)
        Me.Controls.Add(Me.txtTelephoneAlwaysReport)
        Me.Controls.Add(Me.lblTelephoneAlwaysReport)
        Me.Controls.Add(Me.txtTelephoneReportFailed)
        Me.Controls.Add(Me.lblTelephoneReportFailed)
        Me.Controls.Add(Me.nssAlwaysReport)
        Me.Controls.Add(Me.chkNetSendAlwaysReport)
        Me.Controls.Add(Me.cboTelephoneAlwaysReport)
        Me.Controls.Add(Me.txtAlwaysReport)
        Me.Controls.Add(Me.txtTelephoneReportSucceeded)
        Me.Controls.Add(Me.lblTelephoneReportSucceeded)
        Me.Controls.Add(Me.nssReportFailed)
        Me.Controls.Add(Me.txtReportFailed)
        Me.Controls.Add(Me.chkNetSendReportFailed)
        Me.Controls.Add(Me.cboTelephoneReportFailed)
        Me.Controls.Add(Me.cboTelephoneReportSucceeded)
        Me.Controls.Add(Me.nssReportSucceeded)
        Me.Controls.Add(Me.txtReportSucceeded)
        Me.Controls.Add(Me.chkNetSendReportSucceeded)
        Me.Controls.Add(Me.lblTelephone)
        Me.Controls.Add(Me.txtTelephone)
        Me.Controls.Add(Me.cboTelephone)
        Me.Controls.Add(Me.nssReports)
        Me.Controls.Add(Me.txtReports)
        Me.Controls.Add(Me.chkReports)
        Me.Controls.Add(Me.txtNotificationServerLogOnMe)
        Me.Controls.Add(Me.lblNotificationServerLogOnMe)
        Me.Controls.Add(Me.cboNotificationServerLogOnMe)
        Me.Controls.Add(Me.txtBorderToEventServer)
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.Name = "frmEventsEditorMail"

    End Sub


End Class
