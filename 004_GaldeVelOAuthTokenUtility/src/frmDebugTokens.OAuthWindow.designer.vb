Partial Class frmDebugTokens
    Inherits System.Windows.Forms.Form

    Friend WithEvents ButtonShowPassword As System.Windows.Forms.Button
    Friend WithEvents TextBoxDebug As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents ButtonClearDebug As System.Windows.Forms.Button
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents CheckBoxSaveSettings As System.Windows.Forms.CheckBox
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents ReflectionImage2 As DevComponents.DotNetBar.Controls.ReflectionImage
    Friend WithEvents ButtonClose As System.Windows.Forms.Button
    Friend WithEvents TextBoxStepsInstructions As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents LabelRefreshing As System.Windows.Forms.Label
    Friend WithEvents LabelPleaseWait As System.Windows.Forms.Label
    Friend WithEvents GroupBoxType As System.Windows.Forms.GroupBox
    Friend WithEvents RadioButtonSMTPOnly As System.Windows.Forms.RadioButton
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents RadioButtonSharepoint As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButtonSMTPPop As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButtonSMTPImap As System.Windows.Forms.RadioButton
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents RadioButtonGmail As System.Windows.Forms.RadioButton
    Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents LabelJSONFileName As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents TextBoxTokenFileName As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents LabelLocalHostURL As System.Windows.Forms.Label
    Friend WithEvents TextBoxRedirectURI As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents TextBoxPort As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents TextBoxScope As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents ButtonAuthenticate As System.Windows.Forms.Button
    Friend WithEvents LabelAPIINIFileName As System.Windows.Forms.Label
    Friend WithEvents ButtonRefresh As System.Windows.Forms.Button
    Friend WithEvents LabelDotJSON As System.Windows.Forms.Label
    Friend WithEvents ButtonRefreshAPIKeys As System.Windows.Forms.Button
    Friend WithEvents txtConfigJson As System.Windows.Forms.TextBox
    Friend WithEvents GroupBoxEnvironment As System.Windows.Forms.GroupBox
    Friend WithEvents RadioButtonPersonal As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButtonUpdate As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButtonDev As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButtonTest As System.Windows.Forms.RadioButton
    Friend WithEvents LabelRootFolder As System.Windows.Forms.Label
    Friend WithEvents TextBoxRootFolder As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents LabelAccessToken As System.Windows.Forms.Label
    Friend WithEvents TextBoxAccessToken As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents listView_Main As System.Windows.Forms.ListView

    ' The window of frmDebugTokens.vb and frmDebugTokens.TokenRenewal.vb: the declared controls in a plain layout.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.PictureBox2 = New System.Windows.Forms.PictureBox()
        Me.LabelRefreshing = New System.Windows.Forms.Label()
        Me.GroupBoxType = New System.Windows.Forms.GroupBox()
        Me.RadioButtonGmail = New System.Windows.Forms.RadioButton()
        Me.RadioButtonSMTPOnly = New System.Windows.Forms.RadioButton()
        Me.RadioButtonSMTPPop = New System.Windows.Forms.RadioButton()
        Me.RadioButtonSMTPImap = New System.Windows.Forms.RadioButton()
        Me.RadioButtonSharepoint = New System.Windows.Forms.RadioButton()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.TextBoxRedirectURI = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.TextBoxScope = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.TextBoxPort = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.LabelLocalHostURL = New System.Windows.Forms.Label()
        Me.LabelJSONFileName = New System.Windows.Forms.Label()
        Me.TextBoxTokenFileName = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.LabelDotJSON = New System.Windows.Forms.Label()
        Me.LabelAPIINIFileName = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.txtConfigJson = New System.Windows.Forms.TextBox()
        Me.ButtonAuthenticate = New System.Windows.Forms.Button()
        Me.ButtonRefresh = New System.Windows.Forms.Button()
        Me.ButtonRefreshAPIKeys = New System.Windows.Forms.Button()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.ButtonShowPassword = New System.Windows.Forms.Button()
        Me.GroupBoxEnvironment = New System.Windows.Forms.GroupBox()
        Me.RadioButtonPersonal = New System.Windows.Forms.RadioButton()
        Me.RadioButtonUpdate = New System.Windows.Forms.RadioButton()
        Me.RadioButtonDev = New System.Windows.Forms.RadioButton()
        Me.RadioButtonTest = New System.Windows.Forms.RadioButton()
        Me.LabelRootFolder = New System.Windows.Forms.Label()
        Me.TextBoxRootFolder = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.LabelAccessToken = New System.Windows.Forms.Label()
        Me.TextBoxAccessToken = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.listView_Main = New System.Windows.Forms.ListView()
        Me.CheckBoxSaveSettings = New System.Windows.Forms.CheckBox()
        Me.TextBoxStepsInstructions = New System.Windows.Forms.TextBox()
        Me.TextBoxDebug = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.LabelPleaseWait = New System.Windows.Forms.Label()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.ButtonClearDebug = New System.Windows.Forms.Button()
        Me.ButtonClose = New System.Windows.Forms.Button()
        Me.ReflectionImage2 = New DevComponents.DotNetBar.Controls.ReflectionImage()
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.Panel1.SuspendLayout()
        Me.GroupBoxType.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBoxEnvironment.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.White
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Controls.Add(Me.PictureBox2)
        Me.Panel1.Controls.Add(Me.LabelRefreshing)
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(760, 56)
        Me.Panel1.TabIndex = 0
        '
        'PictureBox2
        '
        Me.PictureBox2.Location = New System.Drawing.Point(12, 8)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(40, 40)
        Me.PictureBox2.TabStop = False
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold)
        Me.Label1.Location = New System.Drawing.Point(60, 8)
        Me.Label1.Name = "Label1"
        Me.Label1.Text = "OAuth Token Utility"
        '
        'LabelRefreshing
        '
        Me.LabelRefreshing.AutoSize = True
        Me.LabelRefreshing.Location = New System.Drawing.Point(62, 34)
        Me.LabelRefreshing.Name = "LabelRefreshing"
        Me.LabelRefreshing.Text = "Get, refresh and check the OAuth tokens of a provider."
        '
        'GroupBoxType
        '
        Me.GroupBoxType.Controls.Add(Me.RadioButtonGmail)
        Me.GroupBoxType.Controls.Add(Me.RadioButtonSMTPOnly)
        Me.GroupBoxType.Controls.Add(Me.RadioButtonSMTPPop)
        Me.GroupBoxType.Controls.Add(Me.RadioButtonSMTPImap)
        Me.GroupBoxType.Controls.Add(Me.RadioButtonSharepoint)
        Me.GroupBoxType.Location = New System.Drawing.Point(12, 64)
        Me.GroupBoxType.Name = "GroupBoxType"
        Me.GroupBoxType.Size = New System.Drawing.Size(200, 172)
        Me.GroupBoxType.TabIndex = 1
        Me.GroupBoxType.TabStop = False
        Me.GroupBoxType.Text = "Type"
        '
        'RadioButtonGmail
        '
        Me.RadioButtonGmail.Location = New System.Drawing.Point(12, 22)
        Me.RadioButtonGmail.Name = "RadioButtonGmail"
        Me.RadioButtonGmail.Size = New System.Drawing.Size(180, 24)
        Me.RadioButtonGmail.TabIndex = 0
        Me.RadioButtonGmail.Text = "Gmail"
        '
        'RadioButtonSMTPOnly
        '
        Me.RadioButtonSMTPOnly.Location = New System.Drawing.Point(12, 50)
        Me.RadioButtonSMTPOnly.Name = "RadioButtonSMTPOnly"
        Me.RadioButtonSMTPOnly.Size = New System.Drawing.Size(180, 24)
        Me.RadioButtonSMTPOnly.TabIndex = 1
        Me.RadioButtonSMTPOnly.Text = "SMTP only"
        '
        'RadioButtonSMTPPop
        '
        Me.RadioButtonSMTPPop.Location = New System.Drawing.Point(12, 78)
        Me.RadioButtonSMTPPop.Name = "RadioButtonSMTPPop"
        Me.RadioButtonSMTPPop.Size = New System.Drawing.Size(180, 24)
        Me.RadioButtonSMTPPop.TabIndex = 2
        Me.RadioButtonSMTPPop.Text = "SMTP and POP3"
        '
        'RadioButtonSMTPImap
        '
        Me.RadioButtonSMTPImap.Location = New System.Drawing.Point(12, 106)
        Me.RadioButtonSMTPImap.Name = "RadioButtonSMTPImap"
        Me.RadioButtonSMTPImap.Size = New System.Drawing.Size(180, 24)
        Me.RadioButtonSMTPImap.TabIndex = 3
        Me.RadioButtonSMTPImap.Text = "SMTP and IMAP"
        '
        'RadioButtonSharepoint
        '
        Me.RadioButtonSharepoint.Location = New System.Drawing.Point(12, 134)
        Me.RadioButtonSharepoint.Name = "RadioButtonSharepoint"
        Me.RadioButtonSharepoint.Size = New System.Drawing.Size(180, 24)
        Me.RadioButtonSharepoint.TabIndex = 4
        Me.RadioButtonSharepoint.Text = "SharePoint"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Label12)
        Me.GroupBox1.Controls.Add(Me.TextBoxRedirectURI)
        Me.GroupBox1.Controls.Add(Me.Label13)
        Me.GroupBox1.Controls.Add(Me.TextBoxScope)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.TextBoxPort)
        Me.GroupBox1.Controls.Add(Me.LabelLocalHostURL)
        Me.GroupBox1.Controls.Add(Me.LabelJSONFileName)
        Me.GroupBox1.Controls.Add(Me.TextBoxTokenFileName)
        Me.GroupBox1.Controls.Add(Me.LabelDotJSON)
        Me.GroupBox1.Controls.Add(Me.LabelAPIINIFileName)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.txtConfigJson)
        Me.GroupBox1.Location = New System.Drawing.Point(224, 64)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(524, 172)
        Me.GroupBox1.TabIndex = 2
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Token"
        '
        'Label12
        '
        Me.Label12.Location = New System.Drawing.Point(10, 24)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(110, 20)
        Me.Label12.Text = "Redirect URI:"
        '
        'TextBoxRedirectURI
        '
        Me.TextBoxRedirectURI.Location = New System.Drawing.Point(124, 22)
        Me.TextBoxRedirectURI.Name = "TextBoxRedirectURI"
        Me.TextBoxRedirectURI.Size = New System.Drawing.Size(388, 20)
        Me.TextBoxRedirectURI.TabIndex = 0
        '
        'Label13
        '
        Me.Label13.Location = New System.Drawing.Point(10, 50)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(110, 20)
        Me.Label13.Text = "Scope:"
        '
        'TextBoxScope
        '
        Me.TextBoxScope.Location = New System.Drawing.Point(124, 48)
        Me.TextBoxScope.Name = "TextBoxScope"
        Me.TextBoxScope.Size = New System.Drawing.Size(388, 20)
        Me.TextBoxScope.TabIndex = 1
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(10, 76)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(110, 20)
        Me.Label2.Text = "Local port:"
        '
        'TextBoxPort
        '
        Me.TextBoxPort.Location = New System.Drawing.Point(124, 74)
        Me.TextBoxPort.Name = "TextBoxPort"
        Me.TextBoxPort.Size = New System.Drawing.Size(60, 20)
        Me.TextBoxPort.TabIndex = 2
        Me.TextBoxPort.Text = "2036"
        '
        'LabelLocalHostURL
        '
        Me.LabelLocalHostURL.Location = New System.Drawing.Point(196, 76)
        Me.LabelLocalHostURL.Name = "LabelLocalHostURL"
        Me.LabelLocalHostURL.Size = New System.Drawing.Size(316, 20)
        Me.LabelLocalHostURL.Text = "localhost"
        '
        'LabelJSONFileName
        '
        Me.LabelJSONFileName.Location = New System.Drawing.Point(10, 102)
        Me.LabelJSONFileName.Name = "LabelJSONFileName"
        Me.LabelJSONFileName.Size = New System.Drawing.Size(110, 20)
        Me.LabelJSONFileName.Text = "Token file:"
        '
        'TextBoxTokenFileName
        '
        Me.TextBoxTokenFileName.Location = New System.Drawing.Point(124, 100)
        Me.TextBoxTokenFileName.Name = "TextBoxTokenFileName"
        Me.TextBoxTokenFileName.Size = New System.Drawing.Size(330, 20)
        Me.TextBoxTokenFileName.TabIndex = 3
        '
        'LabelDotJSON
        '
        Me.LabelDotJSON.Location = New System.Drawing.Point(458, 102)
        Me.LabelDotJSON.Name = "LabelDotJSON"
        Me.LabelDotJSON.Size = New System.Drawing.Size(54, 20)
        Me.LabelDotJSON.Text = ".JSON"
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(10, 128)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(110, 20)
        Me.Label4.Text = "Configuration:"
        '
        'txtConfigJson
        '
        Me.txtConfigJson.Location = New System.Drawing.Point(124, 126)
        Me.txtConfigJson.Name = "txtConfigJson"
        Me.txtConfigJson.Size = New System.Drawing.Size(388, 20)
        Me.txtConfigJson.TabIndex = 4
        '
        'LabelAPIINIFileName
        '
        Me.LabelAPIINIFileName.Location = New System.Drawing.Point(10, 150)
        Me.LabelAPIINIFileName.Name = "LabelAPIINIFileName"
        Me.LabelAPIINIFileName.Size = New System.Drawing.Size(502, 18)
        '
        'ButtonAuthenticate
        '
        Me.ButtonAuthenticate.Location = New System.Drawing.Point(12, 246)
        Me.ButtonAuthenticate.Name = "ButtonAuthenticate"
        Me.ButtonAuthenticate.Size = New System.Drawing.Size(110, 26)
        Me.ButtonAuthenticate.TabIndex = 3
        Me.ButtonAuthenticate.Text = "Authenticate"
        '
        'ButtonRefresh
        '
        Me.ButtonRefresh.Location = New System.Drawing.Point(130, 246)
        Me.ButtonRefresh.Name = "ButtonRefresh"
        Me.ButtonRefresh.Size = New System.Drawing.Size(110, 26)
        Me.ButtonRefresh.TabIndex = 4
        Me.ButtonRefresh.Text = "Refresh"
        '
        'ButtonRefreshAPIKeys
        '
        Me.ButtonRefreshAPIKeys.Location = New System.Drawing.Point(248, 246)
        Me.ButtonRefreshAPIKeys.Name = "ButtonRefreshAPIKeys"
        Me.ButtonRefreshAPIKeys.Size = New System.Drawing.Size(130, 26)
        Me.ButtonRefreshAPIKeys.TabIndex = 5
        Me.ButtonRefreshAPIKeys.Text = "Refresh API keys"
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(386, 246)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(80, 26)
        Me.Button1.TabIndex = 6
        Me.Button1.Text = "Button1"
        '
        'ButtonShowPassword
        '
        Me.ButtonShowPassword.Location = New System.Drawing.Point(474, 246)
        Me.ButtonShowPassword.Name = "ButtonShowPassword"
        Me.ButtonShowPassword.Size = New System.Drawing.Size(120, 26)
        Me.ButtonShowPassword.TabIndex = 7
        Me.ButtonShowPassword.Text = "Show password"
        '
        'CheckBoxSaveSettings
        '
        Me.CheckBoxSaveSettings.Location = New System.Drawing.Point(604, 248)
        Me.CheckBoxSaveSettings.Name = "CheckBoxSaveSettings"
        Me.CheckBoxSaveSettings.Size = New System.Drawing.Size(144, 24)
        Me.CheckBoxSaveSettings.TabIndex = 8
        Me.CheckBoxSaveSettings.Text = "Save settings"
        '
        'GroupBoxEnvironment
        '
        Me.GroupBoxEnvironment.Controls.Add(Me.RadioButtonPersonal)
        Me.GroupBoxEnvironment.Controls.Add(Me.RadioButtonUpdate)
        Me.GroupBoxEnvironment.Controls.Add(Me.RadioButtonDev)
        Me.GroupBoxEnvironment.Controls.Add(Me.RadioButtonTest)
        Me.GroupBoxEnvironment.Controls.Add(Me.LabelRootFolder)
        Me.GroupBoxEnvironment.Controls.Add(Me.TextBoxRootFolder)
        Me.GroupBoxEnvironment.Controls.Add(Me.LabelAccessToken)
        Me.GroupBoxEnvironment.Controls.Add(Me.TextBoxAccessToken)
        Me.GroupBoxEnvironment.Controls.Add(Me.listView_Main)
        Me.GroupBoxEnvironment.Location = New System.Drawing.Point(12, 282)
        Me.GroupBoxEnvironment.Name = "GroupBoxEnvironment"
        Me.GroupBoxEnvironment.Size = New System.Drawing.Size(736, 210)
        Me.GroupBoxEnvironment.TabIndex = 9
        Me.GroupBoxEnvironment.TabStop = False
        Me.GroupBoxEnvironment.Text = "Environment"
        '
        'RadioButtonPersonal
        '
        Me.RadioButtonPersonal.Location = New System.Drawing.Point(124, 18)
        Me.RadioButtonPersonal.Name = "RadioButtonPersonal"
        Me.RadioButtonPersonal.Size = New System.Drawing.Size(100, 24)
        Me.RadioButtonPersonal.TabIndex = 0
        Me.RadioButtonPersonal.Text = "Personal"
        '
        'RadioButtonUpdate
        '
        Me.RadioButtonUpdate.Location = New System.Drawing.Point(228, 18)
        Me.RadioButtonUpdate.Name = "RadioButtonUpdate"
        Me.RadioButtonUpdate.Size = New System.Drawing.Size(100, 24)
        Me.RadioButtonUpdate.TabIndex = 1
        Me.RadioButtonUpdate.Text = "Update"
        '
        'RadioButtonDev
        '
        Me.RadioButtonDev.Location = New System.Drawing.Point(332, 18)
        Me.RadioButtonDev.Name = "RadioButtonDev"
        Me.RadioButtonDev.Size = New System.Drawing.Size(100, 24)
        Me.RadioButtonDev.TabIndex = 2
        Me.RadioButtonDev.Text = "Dev"
        '
        'RadioButtonTest
        '
        Me.RadioButtonTest.Location = New System.Drawing.Point(436, 18)
        Me.RadioButtonTest.Name = "RadioButtonTest"
        Me.RadioButtonTest.Size = New System.Drawing.Size(100, 24)
        Me.RadioButtonTest.TabIndex = 3
        Me.RadioButtonTest.Text = "Test"
        '
        'LabelRootFolder
        '
        Me.LabelRootFolder.Location = New System.Drawing.Point(10, 50)
        Me.LabelRootFolder.Name = "LabelRootFolder"
        Me.LabelRootFolder.Size = New System.Drawing.Size(110, 20)
        Me.LabelRootFolder.Text = "Root folder:"
        '
        'TextBoxRootFolder
        '
        Me.TextBoxRootFolder.Location = New System.Drawing.Point(124, 48)
        Me.TextBoxRootFolder.Name = "TextBoxRootFolder"
        Me.TextBoxRootFolder.Size = New System.Drawing.Size(600, 20)
        Me.TextBoxRootFolder.TabIndex = 4
        '
        'LabelAccessToken
        '
        Me.LabelAccessToken.Location = New System.Drawing.Point(10, 76)
        Me.LabelAccessToken.Name = "LabelAccessToken"
        Me.LabelAccessToken.Size = New System.Drawing.Size(110, 20)
        Me.LabelAccessToken.Text = "Access token:"
        '
        'TextBoxAccessToken
        '
        Me.TextBoxAccessToken.Location = New System.Drawing.Point(124, 74)
        Me.TextBoxAccessToken.Name = "TextBoxAccessToken"
        Me.TextBoxAccessToken.Size = New System.Drawing.Size(600, 20)
        Me.TextBoxAccessToken.TabIndex = 5
        '
        'listView_Main
        '
        Me.listView_Main.Columns.Add("Messages", 700)
        Me.listView_Main.FullRowSelect = True
        Me.listView_Main.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.None
        Me.listView_Main.Location = New System.Drawing.Point(10, 102)
        Me.listView_Main.Name = "listView_Main"
        Me.listView_Main.Size = New System.Drawing.Size(716, 98)
        Me.listView_Main.TabIndex = 6
        Me.listView_Main.View = System.Windows.Forms.View.Details
        '
        'TextBoxStepsInstructions
        '
        Me.TextBoxStepsInstructions.Location = New System.Drawing.Point(12, 502)
        Me.TextBoxStepsInstructions.Multiline = True
        Me.TextBoxStepsInstructions.Name = "TextBoxStepsInstructions"
        Me.TextBoxStepsInstructions.ReadOnly = True
        Me.TextBoxStepsInstructions.Size = New System.Drawing.Size(736, 48)
        Me.TextBoxStepsInstructions.TabIndex = 10
        '
        'TextBoxDebug
        '
        Me.TextBoxDebug.Location = New System.Drawing.Point(12, 558)
        Me.TextBoxDebug.Multiline = True
        Me.TextBoxDebug.Name = "TextBoxDebug"
        Me.TextBoxDebug.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.TextBoxDebug.Size = New System.Drawing.Size(736, 160)
        Me.TextBoxDebug.TabIndex = 11
        '
        'PictureBox1
        '
        Me.PictureBox1.Location = New System.Drawing.Point(12, 728)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(24, 24)
        Me.PictureBox1.TabStop = False
        Me.PictureBox1.Visible = False
        '
        'LabelPleaseWait
        '
        Me.LabelPleaseWait.Location = New System.Drawing.Point(40, 732)
        Me.LabelPleaseWait.Name = "LabelPleaseWait"
        Me.LabelPleaseWait.Size = New System.Drawing.Size(180, 20)
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(12, 764)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(400, 20)
        '
        'ButtonClearDebug
        '
        Me.ButtonClearDebug.Location = New System.Drawing.Point(240, 728)
        Me.ButtonClearDebug.Name = "ButtonClearDebug"
        Me.ButtonClearDebug.Size = New System.Drawing.Size(75, 26)
        Me.ButtonClearDebug.TabIndex = 12
        Me.ButtonClearDebug.Text = "Clear"
        '
        'ButtonClose
        '
        Me.ButtonClose.Location = New System.Drawing.Point(673, 728)
        Me.ButtonClose.Name = "ButtonClose"
        Me.ButtonClose.Size = New System.Drawing.Size(75, 26)
        Me.ButtonClose.TabIndex = 13
        Me.ButtonClose.Text = "Close"
        '
        'ReflectionImage2
        '
        Me.ReflectionImage2.Location = New System.Drawing.Point(698, 760)
        Me.ReflectionImage2.Name = "ReflectionImage2"
        Me.ReflectionImage2.Size = New System.Drawing.Size(50, 30)
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.Filter = "JSON files (*.json)|*.json|INI files (*.ini)|*.ini|All files (*.*)|*.*"
        '
        'frmDebugTokens
        '
        Me.ClientSize = New System.Drawing.Size(760, 796)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.GroupBoxType)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.ButtonAuthenticate)
        Me.Controls.Add(Me.ButtonRefresh)
        Me.Controls.Add(Me.ButtonRefreshAPIKeys)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.ButtonShowPassword)
        Me.Controls.Add(Me.CheckBoxSaveSettings)
        Me.Controls.Add(Me.GroupBoxEnvironment)
        Me.Controls.Add(Me.TextBoxStepsInstructions)
        Me.Controls.Add(Me.TextBoxDebug)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.LabelPleaseWait)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.ButtonClearDebug)
        Me.Controls.Add(Me.ButtonClose)
        Me.Controls.Add(Me.ReflectionImage2)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.Name = "frmDebugTokens"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "GaldeVel OAuth Token Utility"
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.GroupBoxType.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBoxEnvironment.ResumeLayout(False)
        Me.GroupBoxEnvironment.PerformLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub
End Class
