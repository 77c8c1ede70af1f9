Namespace ReportRunner_Sharepoint_Utility
Partial Class frmDebugSharepoint
    Inherits System.Windows.Forms.Form

    Friend WithEvents ButtonAuthenticate As Button
    Friend WithEvents ButtonListFiles As Button
    Friend WithEvents ButtonUploadWithFolderCheck As Button
    Friend WithEvents TextBoxSiteURL As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents TextBoxJSONTokenFile As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents TextBoxSiteFolder As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents ButtonBrowseJSONTokens As Button
    Friend WithEvents TextBoxDebug As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents ButtonClearDebug As Button
    Friend WithEvents TextBoxLocalFileToUpload As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents ButtonBrowseLocalFile As Button
    Friend WithEvents OpenFileDialog1 As OpenFileDialog
    Friend WithEvents TextBoxDescriptionProperty As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents TextBoxUploadFolderName As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents ButtonOpenSharepointURL As Button
    Friend WithEvents ButtonListFolders As Button
    Friend WithEvents TextBoxTitleProperty As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents Label2 As Label
    Friend WithEvents Label7 As Label
    Friend WithEvents Label8 As Label
    Friend WithEvents Label9 As Label
    Friend WithEvents Label10 As Label
    Friend WithEvents Label11 As Label
    Friend WithEvents Label13 As Label
    Friend WithEvents CheckBoxSaveSettings As CheckBox
    Friend WithEvents Panel1 As Panel
    Friend WithEvents ReflectionImage2 As DevComponents.DotNetBar.Controls.ReflectionImage
    Friend WithEvents ButtonClose As Button
    Friend WithEvents TextBoxStepsInstructions As TextBox
    Friend WithEvents Label1 As Label
    Friend WithEvents LabelX1 As DevComponents.DotNetBar.LabelX
    Friend WithEvents LabelX2 As DevComponents.DotNetBar.LabelX
    Friend WithEvents LabelX3 As DevComponents.DotNetBar.LabelX
    Friend WithEvents LabelRefreshing As Label
    Friend WithEvents ButtonCopyFrom2 As Button
    Friend WithEvents Label3 As Label
    Friend WithEvents Label4 As Label
    Friend WithEvents Label5 As Label
    Friend WithEvents ButtonUploadOnly As Button
    Friend WithEvents LabelPleaseWait As Label
    Friend WithEvents LabelDownLine As Label
    Friend WithEvents Label6 As Label
    Friend WithEvents ButtonListFoldersRecursively As Button
    ' Controls that the window's code uses and that are not declared above.
    Friend WithEvents TextBoxFriendlySiteName As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents TextBoxLibrary As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents TextBoxListId As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents TextBoxDriveId As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents TextboxUserNameSharepointSite As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents TextboxUserNameSharepointDrive As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents TextBoxPasswordToBeDecrypted As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents ButtonListDrives As System.Windows.Forms.Button
    Friend WithEvents ButtonShowPassword As System.Windows.Forms.Button
    Friend WithEvents PanelMain As System.Windows.Forms.Panel
    Friend WithEvents CheckBoxLogTokenUsername As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBoxLogTokenID As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBoxLogTokenClaimsString As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBoxLogConnectAcquireTokenSilently As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBoxLogConnectConsolidateScopes As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBoxLogWordToExcelConnectFail As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBoxNotificationWordToExcelConnectFail As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBoxLogMSALSharepoint As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBoxLogMSALDropbox As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBoxLogTestingGetFileProperty As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBoxLogMSALDBGetFile As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBoxLogMSALDBPutFile As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBoxLogIfTokenExpires As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBoxLogMSALDBCopyFile As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBoxLogMSALDBDeleteFile As System.Windows.Forms.CheckBox
    ' The same controls under the names that other parts of the window's code use (set in InitializeComponent).
    Friend txtLog As DevComponents.DotNetBar.Controls.TextBoxX
    Friend ListBoxListFolders As DevComponents.DotNetBar.Controls.TextBoxX
    Friend TextBoxLocalFile As DevComponents.DotNetBar.Controls.TextBoxX
    Friend txtUploadWithFolderLocalFile As DevComponents.DotNetBar.Controls.TextBoxX
    Friend cboUploadWithFolderFolder As DevComponents.DotNetBar.Controls.TextBoxX
    Friend TextBoxSharePointFolder As DevComponents.DotNetBar.Controls.TextBoxX
    Friend TextBoxDestinationFolder As DevComponents.DotNetBar.Controls.TextBoxX
    Friend cboPathOrFolderMain As DevComponents.DotNetBar.Controls.TextBoxX
    Friend TextBoxSharePointSite As DevComponents.DotNetBar.Controls.TextBoxX
    Friend TextBoxSharePointURL As DevComponents.DotNetBar.Controls.TextBoxX
    Friend ButtonConnectToSharepointSite As System.Windows.Forms.Button
    Friend OpenFileDialog As System.Windows.Forms.OpenFileDialog
    Friend PanelTop As System.Windows.Forms.Panel

    ' The window that frmDebugSharepoint's code uses: its controls in a plain layout, a header (Panel1) over the
    ' main panel; sign-in and upload fields on the left, the log and the logging options on the right.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.PanelMain = New System.Windows.Forms.Panel()
        Me.ReflectionImage2 = New DevComponents.DotNetBar.Controls.ReflectionImage()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.LabelRefreshing = New System.Windows.Forms.Label()
        Me.LabelPleaseWait = New System.Windows.Forms.Label()
        Me.LabelDownLine = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.TextBoxSiteURL = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.ButtonOpenSharepointURL = New System.Windows.Forms.Button()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.TextBoxFriendlySiteName = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.TextBoxLibrary = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.ButtonListDrives = New System.Windows.Forms.Button()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.TextBoxJSONTokenFile = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.ButtonBrowseJSONTokens = New System.Windows.Forms.Button()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.TextboxUserNameSharepointSite = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.TextboxUserNameSharepointDrive = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.ButtonAuthenticate = New System.Windows.Forms.Button()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.TextBoxSiteFolder = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.ButtonCopyFrom2 = New System.Windows.Forms.Button()
        Me.ButtonListFiles = New System.Windows.Forms.Button()
        Me.ButtonListFolders = New System.Windows.Forms.Button()
        Me.ButtonListFoldersRecursively = New System.Windows.Forms.Button()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.TextBoxLocalFileToUpload = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.ButtonBrowseLocalFile = New System.Windows.Forms.Button()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.TextBoxUploadFolderName = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.TextBoxTitleProperty = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.TextBoxDescriptionProperty = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.LabelX1 = New DevComponents.DotNetBar.LabelX()
        Me.TextBoxListId = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.LabelX2 = New DevComponents.DotNetBar.LabelX()
        Me.TextBoxDriveId = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.ButtonUploadWithFolderCheck = New System.Windows.Forms.Button()
        Me.ButtonUploadOnly = New System.Windows.Forms.Button()
        Me.CheckBoxSaveSettings = New System.Windows.Forms.CheckBox()
        Me.LabelX3 = New DevComponents.DotNetBar.LabelX()
        Me.TextBoxPasswordToBeDecrypted = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.ButtonShowPassword = New System.Windows.Forms.Button()
        Me.TextBoxDebug = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.ButtonClearDebug = New System.Windows.Forms.Button()
        Me.ButtonClose = New System.Windows.Forms.Button()
        Me.CheckBoxLogTokenUsername = New System.Windows.Forms.CheckBox()
        Me.CheckBoxLogTokenID = New System.Windows.Forms.CheckBox()
        Me.CheckBoxLogTokenClaimsString = New System.Windows.Forms.CheckBox()
        Me.CheckBoxLogConnectAcquireTokenSilently = New System.Windows.Forms.CheckBox()
        Me.CheckBoxLogConnectConsolidateScopes = New System.Windows.Forms.CheckBox()
        Me.CheckBoxLogWordToExcelConnectFail = New System.Windows.Forms.CheckBox()
        Me.CheckBoxNotificationWordToExcelConnectFail = New System.Windows.Forms.CheckBox()
        Me.CheckBoxLogMSALSharepoint = New System.Windows.Forms.CheckBox()
        Me.CheckBoxLogMSALDropbox = New System.Windows.Forms.CheckBox()
        Me.CheckBoxLogTestingGetFileProperty = New System.Windows.Forms.CheckBox()
        Me.CheckBoxLogMSALDBGetFile = New System.Windows.Forms.CheckBox()
        Me.CheckBoxLogMSALDBPutFile = New System.Windows.Forms.CheckBox()
        Me.CheckBoxLogIfTokenExpires = New System.Windows.Forms.CheckBox()
        Me.CheckBoxLogMSALDBCopyFile = New System.Windows.Forms.CheckBox()
        Me.CheckBoxLogMSALDBDeleteFile = New System.Windows.Forms.CheckBox()
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.Panel1.SuspendLayout()
        Me.PanelMain.SuspendLayout()
        Me.SuspendLayout()
        '
        'ReflectionImage2
        '
        Me.ReflectionImage2.Location = New System.Drawing.Point(8, 8)
        Me.ReflectionImage2.Name = "ReflectionImage2"
        Me.ReflectionImage2.Size = New System.Drawing.Size(44, 44)
        Me.ReflectionImage2.TabIndex = 0
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(60, 8)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(400, 22)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "SharePoint utility"
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold)
        '
        'LabelRefreshing
        '
        Me.LabelRefreshing.Location = New System.Drawing.Point(60, 34)
        Me.LabelRefreshing.Name = "LabelRefreshing"
        Me.LabelRefreshing.Size = New System.Drawing.Size(620, 20)
        Me.LabelRefreshing.TabIndex = 2
        '
        'LabelPleaseWait
        '
        Me.LabelPleaseWait.Location = New System.Drawing.Point(700, 8)
        Me.LabelPleaseWait.Name = "LabelPleaseWait"
        Me.LabelPleaseWait.Size = New System.Drawing.Size(280, 22)
        Me.LabelPleaseWait.TabIndex = 3
        Me.LabelPleaseWait.Text = "Please wait..."
        Me.LabelPleaseWait.Visible = False
        '
        'LabelDownLine
        '
        Me.LabelDownLine.Location = New System.Drawing.Point(0, 58)
        Me.LabelDownLine.Name = "LabelDownLine"
        Me.LabelDownLine.Size = New System.Drawing.Size(1000, 2)
        Me.LabelDownLine.TabIndex = 4
        Me.LabelDownLine.Dock = System.Windows.Forms.DockStyle.Bottom
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(12, 15)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(135, 20)
        Me.Label2.TabIndex = 5
        Me.Label2.Text = "Site URL"
        '
        'TextBoxSiteURL
        '
        Me.TextBoxSiteURL.Location = New System.Drawing.Point(150, 12)
        Me.TextBoxSiteURL.Name = "TextBoxSiteURL"
        Me.TextBoxSiteURL.Size = New System.Drawing.Size(300, 22)
        Me.TextBoxSiteURL.TabIndex = 6
        '
        'ButtonOpenSharepointURL
        '
        Me.ButtonOpenSharepointURL.Location = New System.Drawing.Point(456, 11)
        Me.ButtonOpenSharepointURL.Name = "ButtonOpenSharepointURL"
        Me.ButtonOpenSharepointURL.Size = New System.Drawing.Size(90, 25)
        Me.ButtonOpenSharepointURL.TabIndex = 7
        Me.ButtonOpenSharepointURL.Text = "Open"
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(12, 45)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(135, 20)
        Me.Label3.TabIndex = 8
        Me.Label3.Text = "Site name"
        '
        'TextBoxFriendlySiteName
        '
        Me.TextBoxFriendlySiteName.Location = New System.Drawing.Point(150, 42)
        Me.TextBoxFriendlySiteName.Name = "TextBoxFriendlySiteName"
        Me.TextBoxFriendlySiteName.Size = New System.Drawing.Size(300, 22)
        Me.TextBoxFriendlySiteName.TabIndex = 9
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(12, 75)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(135, 20)
        Me.Label4.TabIndex = 10
        Me.Label4.Text = "Library"
        '
        'TextBoxLibrary
        '
        Me.TextBoxLibrary.Location = New System.Drawing.Point(150, 72)
        Me.TextBoxLibrary.Name = "TextBoxLibrary"
        Me.TextBoxLibrary.Size = New System.Drawing.Size(300, 22)
        Me.TextBoxLibrary.TabIndex = 11
        '
        'ButtonListDrives
        '
        Me.ButtonListDrives.Location = New System.Drawing.Point(456, 71)
        Me.ButtonListDrives.Name = "ButtonListDrives"
        Me.ButtonListDrives.Size = New System.Drawing.Size(90, 25)
        Me.ButtonListDrives.TabIndex = 12
        Me.ButtonListDrives.Text = "List drives"
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(12, 105)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(135, 20)
        Me.Label5.TabIndex = 13
        Me.Label5.Text = "Token file"
        '
        'TextBoxJSONTokenFile
        '
        Me.TextBoxJSONTokenFile.Location = New System.Drawing.Point(150, 102)
        Me.TextBoxJSONTokenFile.Name = "TextBoxJSONTokenFile"
        Me.TextBoxJSONTokenFile.Size = New System.Drawing.Size(300, 22)
        Me.TextBoxJSONTokenFile.TabIndex = 14
        '
        'ButtonBrowseJSONTokens
        '
        Me.ButtonBrowseJSONTokens.Location = New System.Drawing.Point(456, 101)
        Me.ButtonBrowseJSONTokens.Name = "ButtonBrowseJSONTokens"
        Me.ButtonBrowseJSONTokens.Size = New System.Drawing.Size(90, 25)
        Me.ButtonBrowseJSONTokens.TabIndex = 15
        Me.ButtonBrowseJSONTokens.Text = "Browse..."
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(12, 135)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(135, 20)
        Me.Label6.TabIndex = 16
        Me.Label6.Text = "Site user name"
        '
        'TextboxUserNameSharepointSite
        '
        Me.TextboxUserNameSharepointSite.Location = New System.Drawing.Point(150, 132)
        Me.TextboxUserNameSharepointSite.Name = "TextboxUserNameSharepointSite"
        Me.TextboxUserNameSharepointSite.Size = New System.Drawing.Size(300, 22)
        Me.TextboxUserNameSharepointSite.TabIndex = 17
        '
        'Label7
        '
        Me.Label7.Location = New System.Drawing.Point(12, 165)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(135, 20)
        Me.Label7.TabIndex = 18
        Me.Label7.Text = "Drive user name"
        '
        'TextboxUserNameSharepointDrive
        '
        Me.TextboxUserNameSharepointDrive.Location = New System.Drawing.Point(150, 162)
        Me.TextboxUserNameSharepointDrive.Name = "TextboxUserNameSharepointDrive"
        Me.TextboxUserNameSharepointDrive.Size = New System.Drawing.Size(300, 22)
        Me.TextboxUserNameSharepointDrive.TabIndex = 19
        '
        'ButtonAuthenticate
        '
        Me.ButtonAuthenticate.Location = New System.Drawing.Point(456, 161)
        Me.ButtonAuthenticate.Name = "ButtonAuthenticate"
        Me.ButtonAuthenticate.Size = New System.Drawing.Size(90, 25)
        Me.ButtonAuthenticate.TabIndex = 20
        Me.ButtonAuthenticate.Text = "Authenticate"
        '
        'Label8
        '
        Me.Label8.Location = New System.Drawing.Point(12, 201)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(135, 20)
        Me.Label8.TabIndex = 21
        Me.Label8.Text = "Site folder"
        '
        'TextBoxSiteFolder
        '
        Me.TextBoxSiteFolder.Location = New System.Drawing.Point(150, 198)
        Me.TextBoxSiteFolder.Name = "TextBoxSiteFolder"
        Me.TextBoxSiteFolder.Size = New System.Drawing.Size(300, 22)
        Me.TextBoxSiteFolder.TabIndex = 22
        '
        'ButtonCopyFrom2
        '
        Me.ButtonCopyFrom2.Location = New System.Drawing.Point(456, 197)
        Me.ButtonCopyFrom2.Name = "ButtonCopyFrom2"
        Me.ButtonCopyFrom2.Size = New System.Drawing.Size(110, 25)
        Me.ButtonCopyFrom2.TabIndex = 23
        Me.ButtonCopyFrom2.Text = "To upload folder"
        '
        'ButtonListFiles
        '
        Me.ButtonListFiles.Location = New System.Drawing.Point(150, 228)
        Me.ButtonListFiles.Name = "ButtonListFiles"
        Me.ButtonListFiles.Size = New System.Drawing.Size(95, 25)
        Me.ButtonListFiles.TabIndex = 24
        Me.ButtonListFiles.Text = "List files"
        '
        'ButtonListFolders
        '
        Me.ButtonListFolders.Location = New System.Drawing.Point(250, 228)
        Me.ButtonListFolders.Name = "ButtonListFolders"
        Me.ButtonListFolders.Size = New System.Drawing.Size(95, 25)
        Me.ButtonListFolders.TabIndex = 25
        Me.ButtonListFolders.Text = "List folders"
        '
        'ButtonListFoldersRecursively
        '
        Me.ButtonListFoldersRecursively.Location = New System.Drawing.Point(350, 228)
        Me.ButtonListFoldersRecursively.Name = "ButtonListFoldersRecursively"
        Me.ButtonListFoldersRecursively.Size = New System.Drawing.Size(196, 25)
        Me.ButtonListFoldersRecursively.TabIndex = 26
        Me.ButtonListFoldersRecursively.Text = "List folders recursively"
        '
        'Label9
        '
        Me.Label9.Location = New System.Drawing.Point(12, 267)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(135, 20)
        Me.Label9.TabIndex = 27
        Me.Label9.Text = "Local file"
        '
        'TextBoxLocalFileToUpload
        '
        Me.TextBoxLocalFileToUpload.Location = New System.Drawing.Point(150, 264)
        Me.TextBoxLocalFileToUpload.Name = "TextBoxLocalFileToUpload"
        Me.TextBoxLocalFileToUpload.Size = New System.Drawing.Size(300, 22)
        Me.TextBoxLocalFileToUpload.TabIndex = 28
        '
        'ButtonBrowseLocalFile
        '
        Me.ButtonBrowseLocalFile.Location = New System.Drawing.Point(456, 263)
        Me.ButtonBrowseLocalFile.Name = "ButtonBrowseLocalFile"
        Me.ButtonBrowseLocalFile.Size = New System.Drawing.Size(90, 25)
        Me.ButtonBrowseLocalFile.TabIndex = 29
        Me.ButtonBrowseLocalFile.Text = "Browse..."
        '
        'Label10
        '
        Me.Label10.Location = New System.Drawing.Point(12, 297)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(135, 20)
        Me.Label10.TabIndex = 30
        Me.Label10.Text = "Upload folder"
        '
        'TextBoxUploadFolderName
        '
        Me.TextBoxUploadFolderName.Location = New System.Drawing.Point(150, 294)
        Me.TextBoxUploadFolderName.Name = "TextBoxUploadFolderName"
        Me.TextBoxUploadFolderName.Size = New System.Drawing.Size(300, 22)
        Me.TextBoxUploadFolderName.TabIndex = 31
        '
        'Label11
        '
        Me.Label11.Location = New System.Drawing.Point(12, 327)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(135, 20)
        Me.Label11.TabIndex = 32
        Me.Label11.Text = "Title"
        '
        'TextBoxTitleProperty
        '
        Me.TextBoxTitleProperty.Location = New System.Drawing.Point(150, 324)
        Me.TextBoxTitleProperty.Name = "TextBoxTitleProperty"
        Me.TextBoxTitleProperty.Size = New System.Drawing.Size(300, 22)
        Me.TextBoxTitleProperty.TabIndex = 33
        '
        'Label13
        '
        Me.Label13.Location = New System.Drawing.Point(12, 357)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(135, 20)
        Me.Label13.TabIndex = 34
        Me.Label13.Text = "Description"
        '
        'TextBoxDescriptionProperty
        '
        Me.TextBoxDescriptionProperty.Location = New System.Drawing.Point(150, 354)
        Me.TextBoxDescriptionProperty.Name = "TextBoxDescriptionProperty"
        Me.TextBoxDescriptionProperty.Size = New System.Drawing.Size(300, 22)
        Me.TextBoxDescriptionProperty.TabIndex = 35
        '
        'LabelX1
        '
        Me.LabelX1.Location = New System.Drawing.Point(12, 387)
        Me.LabelX1.Name = "LabelX1"
        Me.LabelX1.Size = New System.Drawing.Size(135, 20)
        Me.LabelX1.TabIndex = 36
        Me.LabelX1.Text = "List ID"
        '
        'TextBoxListId
        '
        Me.TextBoxListId.Location = New System.Drawing.Point(150, 384)
        Me.TextBoxListId.Name = "TextBoxListId"
        Me.TextBoxListId.Size = New System.Drawing.Size(300, 22)
        Me.TextBoxListId.TabIndex = 37
        '
        'LabelX2
        '
        Me.LabelX2.Location = New System.Drawing.Point(12, 417)
        Me.LabelX2.Name = "LabelX2"
        Me.LabelX2.Size = New System.Drawing.Size(135, 20)
        Me.LabelX2.TabIndex = 38
        Me.LabelX2.Text = "Drive ID"
        '
        'TextBoxDriveId
        '
        Me.TextBoxDriveId.Location = New System.Drawing.Point(150, 414)
        Me.TextBoxDriveId.Name = "TextBoxDriveId"
        Me.TextBoxDriveId.Size = New System.Drawing.Size(300, 22)
        Me.TextBoxDriveId.TabIndex = 39
        '
        'ButtonUploadWithFolderCheck
        '
        Me.ButtonUploadWithFolderCheck.Location = New System.Drawing.Point(150, 448)
        Me.ButtonUploadWithFolderCheck.Name = "ButtonUploadWithFolderCheck"
        Me.ButtonUploadWithFolderCheck.Size = New System.Drawing.Size(196, 25)
        Me.ButtonUploadWithFolderCheck.TabIndex = 40
        Me.ButtonUploadWithFolderCheck.Text = "Upload with folder check"
        '
        'ButtonUploadOnly
        '
        Me.ButtonUploadOnly.Location = New System.Drawing.Point(350, 448)
        Me.ButtonUploadOnly.Name = "ButtonUploadOnly"
        Me.ButtonUploadOnly.Size = New System.Drawing.Size(196, 25)
        Me.ButtonUploadOnly.TabIndex = 41
        Me.ButtonUploadOnly.Text = "Upload only"
        '
        'CheckBoxSaveSettings
        '
        Me.CheckBoxSaveSettings.Location = New System.Drawing.Point(150, 482)
        Me.CheckBoxSaveSettings.Name = "CheckBoxSaveSettings"
        Me.CheckBoxSaveSettings.Size = New System.Drawing.Size(300, 22)
        Me.CheckBoxSaveSettings.TabIndex = 42
        Me.CheckBoxSaveSettings.Text = "Save the upload location"
        '
        'LabelX3
        '
        Me.LabelX3.Location = New System.Drawing.Point(12, 515)
        Me.LabelX3.Name = "LabelX3"
        Me.LabelX3.Size = New System.Drawing.Size(135, 20)
        Me.LabelX3.TabIndex = 43
        Me.LabelX3.Text = "Password"
        '
        'TextBoxPasswordToBeDecrypted
        '
        Me.TextBoxPasswordToBeDecrypted.Location = New System.Drawing.Point(150, 512)
        Me.TextBoxPasswordToBeDecrypted.Name = "TextBoxPasswordToBeDecrypted"
        Me.TextBoxPasswordToBeDecrypted.Size = New System.Drawing.Size(300, 22)
        Me.TextBoxPasswordToBeDecrypted.TabIndex = 44
        Me.TextBoxPasswordToBeDecrypted.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        '
        'ButtonShowPassword
        '
        Me.ButtonShowPassword.Location = New System.Drawing.Point(456, 511)
        Me.ButtonShowPassword.Name = "ButtonShowPassword"
        Me.ButtonShowPassword.Size = New System.Drawing.Size(90, 25)
        Me.ButtonShowPassword.TabIndex = 45
        Me.ButtonShowPassword.Text = "Show"
        '
        'TextBoxDebug
        '
        Me.TextBoxDebug.Location = New System.Drawing.Point(572, 12)
        Me.TextBoxDebug.Name = "TextBoxDebug"
        Me.TextBoxDebug.Size = New System.Drawing.Size(413, 420)
        Me.TextBoxDebug.TabIndex = 46
        Me.TextBoxDebug.Multiline = True
        Me.TextBoxDebug.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        '
        'ButtonClearDebug
        '
        Me.ButtonClearDebug.Location = New System.Drawing.Point(572, 438)
        Me.ButtonClearDebug.Name = "ButtonClearDebug"
        Me.ButtonClearDebug.Size = New System.Drawing.Size(90, 25)
        Me.ButtonClearDebug.TabIndex = 47
        Me.ButtonClearDebug.Text = "Clear log"
        '
        'ButtonClose
        '
        Me.ButtonClose.Location = New System.Drawing.Point(895, 438)
        Me.ButtonClose.Name = "ButtonClose"
        Me.ButtonClose.Size = New System.Drawing.Size(90, 25)
        Me.ButtonClose.TabIndex = 48
        Me.ButtonClose.Text = "Close"
        '
        'CheckBoxLogTokenUsername
        '
        Me.CheckBoxLogTokenUsername.Location = New System.Drawing.Point(572, 474)
        Me.CheckBoxLogTokenUsername.Name = "CheckBoxLogTokenUsername"
        Me.CheckBoxLogTokenUsername.Size = New System.Drawing.Size(210, 22)
        Me.CheckBoxLogTokenUsername.TabIndex = 49
        Me.CheckBoxLogTokenUsername.Text = "Log token user name"
        '
        'CheckBoxLogTokenID
        '
        Me.CheckBoxLogTokenID.Location = New System.Drawing.Point(572, 496)
        Me.CheckBoxLogTokenID.Name = "CheckBoxLogTokenID"
        Me.CheckBoxLogTokenID.Size = New System.Drawing.Size(210, 22)
        Me.CheckBoxLogTokenID.TabIndex = 50
        Me.CheckBoxLogTokenID.Text = "Log token ID"
        '
        'CheckBoxLogTokenClaimsString
        '
        Me.CheckBoxLogTokenClaimsString.Location = New System.Drawing.Point(572, 518)
        Me.CheckBoxLogTokenClaimsString.Name = "CheckBoxLogTokenClaimsString"
        Me.CheckBoxLogTokenClaimsString.Size = New System.Drawing.Size(210, 22)
        Me.CheckBoxLogTokenClaimsString.TabIndex = 51
        Me.CheckBoxLogTokenClaimsString.Text = "Log token claims"
        '
        'CheckBoxLogConnectAcquireTokenSilently
        '
        Me.CheckBoxLogConnectAcquireTokenSilently.Location = New System.Drawing.Point(572, 540)
        Me.CheckBoxLogConnectAcquireTokenSilently.Name = "CheckBoxLogConnectAcquireTokenSilently"
        Me.CheckBoxLogConnectAcquireTokenSilently.Size = New System.Drawing.Size(210, 22)
        Me.CheckBoxLogConnectAcquireTokenSilently.TabIndex = 52
        Me.CheckBoxLogConnectAcquireTokenSilently.Text = "Log silent token requests"
        '
        'CheckBoxLogConnectConsolidateScopes
        '
        Me.CheckBoxLogConnectConsolidateScopes.Location = New System.Drawing.Point(572, 562)
        Me.CheckBoxLogConnectConsolidateScopes.Name = "CheckBoxLogConnectConsolidateScopes"
        Me.CheckBoxLogConnectConsolidateScopes.Size = New System.Drawing.Size(210, 22)
        Me.CheckBoxLogConnectConsolidateScopes.TabIndex = 53
        Me.CheckBoxLogConnectConsolidateScopes.Text = "Log scope consolidation"
        '
        'CheckBoxLogWordToExcelConnectFail
        '
        Me.CheckBoxLogWordToExcelConnectFail.Location = New System.Drawing.Point(572, 584)
        Me.CheckBoxLogWordToExcelConnectFail.Name = "CheckBoxLogWordToExcelConnectFail"
        Me.CheckBoxLogWordToExcelConnectFail.Size = New System.Drawing.Size(210, 22)
        Me.CheckBoxLogWordToExcelConnectFail.TabIndex = 54
        Me.CheckBoxLogWordToExcelConnectFail.Text = "Log Word to Excel failures"
        '
        'CheckBoxNotificationWordToExcelConnectFail
        '
        Me.CheckBoxNotificationWordToExcelConnectFail.Location = New System.Drawing.Point(572, 606)
        Me.CheckBoxNotificationWordToExcelConnectFail.Name = "CheckBoxNotificationWordToExcelConnectFail"
        Me.CheckBoxNotificationWordToExcelConnectFail.Size = New System.Drawing.Size(210, 22)
        Me.CheckBoxNotificationWordToExcelConnectFail.TabIndex = 55
        Me.CheckBoxNotificationWordToExcelConnectFail.Text = "Notify Word to Excel failures"
        '
        'CheckBoxLogMSALSharepoint
        '
        Me.CheckBoxLogMSALSharepoint.Location = New System.Drawing.Point(572, 628)
        Me.CheckBoxLogMSALSharepoint.Name = "CheckBoxLogMSALSharepoint"
        Me.CheckBoxLogMSALSharepoint.Size = New System.Drawing.Size(210, 22)
        Me.CheckBoxLogMSALSharepoint.TabIndex = 56
        Me.CheckBoxLogMSALSharepoint.Text = "Log SharePoint calls"
        '
        'CheckBoxLogMSALDropbox
        '
        Me.CheckBoxLogMSALDropbox.Location = New System.Drawing.Point(787, 474)
        Me.CheckBoxLogMSALDropbox.Name = "CheckBoxLogMSALDropbox"
        Me.CheckBoxLogMSALDropbox.Size = New System.Drawing.Size(210, 22)
        Me.CheckBoxLogMSALDropbox.TabIndex = 57
        Me.CheckBoxLogMSALDropbox.Text = "Log Dropbox calls"
        '
        'CheckBoxLogTestingGetFileProperty
        '
        Me.CheckBoxLogTestingGetFileProperty.Location = New System.Drawing.Point(787, 496)
        Me.CheckBoxLogTestingGetFileProperty.Name = "CheckBoxLogTestingGetFileProperty"
        Me.CheckBoxLogTestingGetFileProperty.Size = New System.Drawing.Size(210, 22)
        Me.CheckBoxLogTestingGetFileProperty.TabIndex = 58
        Me.CheckBoxLogTestingGetFileProperty.Text = "Log file property tests"
        '
        'CheckBoxLogMSALDBGetFile
        '
        Me.CheckBoxLogMSALDBGetFile.Location = New System.Drawing.Point(787, 518)
        Me.CheckBoxLogMSALDBGetFile.Name = "CheckBoxLogMSALDBGetFile"
        Me.CheckBoxLogMSALDBGetFile.Size = New System.Drawing.Size(210, 22)
        Me.CheckBoxLogMSALDBGetFile.TabIndex = 59
        Me.CheckBoxLogMSALDBGetFile.Text = "Log Dropbox downloads"
        '
        'CheckBoxLogMSALDBPutFile
        '
        Me.CheckBoxLogMSALDBPutFile.Location = New System.Drawing.Point(787, 540)
        Me.CheckBoxLogMSALDBPutFile.Name = "CheckBoxLogMSALDBPutFile"
        Me.CheckBoxLogMSALDBPutFile.Size = New System.Drawing.Size(210, 22)
        Me.CheckBoxLogMSALDBPutFile.TabIndex = 60
        Me.CheckBoxLogMSALDBPutFile.Text = "Log Dropbox uploads"
        '
        'CheckBoxLogIfTokenExpires
        '
        Me.CheckBoxLogIfTokenExpires.Location = New System.Drawing.Point(787, 562)
        Me.CheckBoxLogIfTokenExpires.Name = "CheckBoxLogIfTokenExpires"
        Me.CheckBoxLogIfTokenExpires.Size = New System.Drawing.Size(210, 22)
        Me.CheckBoxLogIfTokenExpires.TabIndex = 61
        Me.CheckBoxLogIfTokenExpires.Text = "Log token expiry"
        '
        'CheckBoxLogMSALDBCopyFile
        '
        Me.CheckBoxLogMSALDBCopyFile.Location = New System.Drawing.Point(787, 584)
        Me.CheckBoxLogMSALDBCopyFile.Name = "CheckBoxLogMSALDBCopyFile"
        Me.CheckBoxLogMSALDBCopyFile.Size = New System.Drawing.Size(210, 22)
        Me.CheckBoxLogMSALDBCopyFile.TabIndex = 62
        Me.CheckBoxLogMSALDBCopyFile.Text = "Log Dropbox copies"
        '
        'CheckBoxLogMSALDBDeleteFile
        '
        Me.CheckBoxLogMSALDBDeleteFile.Location = New System.Drawing.Point(787, 606)
        Me.CheckBoxLogMSALDBDeleteFile.Name = "CheckBoxLogMSALDBDeleteFile"
        Me.CheckBoxLogMSALDBDeleteFile.Size = New System.Drawing.Size(210, 22)
        Me.CheckBoxLogMSALDBDeleteFile.TabIndex = 63
        Me.CheckBoxLogMSALDBDeleteFile.Text = "Log Dropbox deletes"
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.White
        Me.Panel1.Controls.Add(Me.ReflectionImage2)
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Controls.Add(Me.LabelRefreshing)
        Me.Panel1.Controls.Add(Me.LabelPleaseWait)
        Me.Panel1.Controls.Add(Me.LabelDownLine)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(1000, 60)
        '
        'PanelMain
        '
        Me.PanelMain.AutoScroll = True
        Me.PanelMain.Controls.Add(Me.Label2)
        Me.PanelMain.Controls.Add(Me.TextBoxSiteURL)
        Me.PanelMain.Controls.Add(Me.ButtonOpenSharepointURL)
        Me.PanelMain.Controls.Add(Me.Label3)
        Me.PanelMain.Controls.Add(Me.TextBoxFriendlySiteName)
        Me.PanelMain.Controls.Add(Me.Label4)
        Me.PanelMain.Controls.Add(Me.TextBoxLibrary)
        Me.PanelMain.Controls.Add(Me.ButtonListDrives)
        Me.PanelMain.Controls.Add(Me.Label5)
        Me.PanelMain.Controls.Add(Me.TextBoxJSONTokenFile)
        Me.PanelMain.Controls.Add(Me.ButtonBrowseJSONTokens)
        Me.PanelMain.Controls.Add(Me.Label6)
        Me.PanelMain.Controls.Add(Me.TextboxUserNameSharepointSite)
        Me.PanelMain.Controls.Add(Me.Label7)
        Me.PanelMain.Controls.Add(Me.TextboxUserNameSharepointDrive)
        Me.PanelMain.Controls.Add(Me.ButtonAuthenticate)
        Me.PanelMain.Controls.Add(Me.Label8)
        Me.PanelMain.Controls.Add(Me.TextBoxSiteFolder)
        Me.PanelMain.Controls.Add(Me.ButtonCopyFrom2)
        Me.PanelMain.Controls.Add(Me.ButtonListFiles)
        Me.PanelMain.Controls.Add(Me.ButtonListFolders)
        Me.PanelMain.Controls.Add(Me.ButtonListFoldersRecursively)
        Me.PanelMain.Controls.Add(Me.Label9)
        Me.PanelMain.Controls.Add(Me.TextBoxLocalFileToUpload)
        Me.PanelMain.Controls.Add(Me.ButtonBrowseLocalFile)
        Me.PanelMain.Controls.Add(Me.Label10)
        Me.PanelMain.Controls.Add(Me.TextBoxUploadFolderName)
        Me.PanelMain.Controls.Add(Me.Label11)
        Me.PanelMain.Controls.Add(Me.TextBoxTitleProperty)
        Me.PanelMain.Controls.Add(Me.Label13)
        Me.PanelMain.Controls.Add(Me.TextBoxDescriptionProperty)
        Me.PanelMain.Controls.Add(Me.LabelX1)
        Me.PanelMain.Controls.Add(Me.TextBoxListId)
        Me.PanelMain.Controls.Add(Me.LabelX2)
        Me.PanelMain.Controls.Add(Me.TextBoxDriveId)
        Me.PanelMain.Controls.Add(Me.ButtonUploadWithFolderCheck)
        Me.PanelMain.Controls.Add(Me.ButtonUploadOnly)
        Me.PanelMain.Controls.Add(Me.CheckBoxSaveSettings)
        Me.PanelMain.Controls.Add(Me.LabelX3)
        Me.PanelMain.Controls.Add(Me.TextBoxPasswordToBeDecrypted)
        Me.PanelMain.Controls.Add(Me.ButtonShowPassword)
        Me.PanelMain.Controls.Add(Me.TextBoxDebug)
        Me.PanelMain.Controls.Add(Me.ButtonClearDebug)
        Me.PanelMain.Controls.Add(Me.ButtonClose)
        Me.PanelMain.Controls.Add(Me.CheckBoxLogTokenUsername)
        Me.PanelMain.Controls.Add(Me.CheckBoxLogTokenID)
        Me.PanelMain.Controls.Add(Me.CheckBoxLogTokenClaimsString)
        Me.PanelMain.Controls.Add(Me.CheckBoxLogConnectAcquireTokenSilently)
        Me.PanelMain.Controls.Add(Me.CheckBoxLogConnectConsolidateScopes)
        Me.PanelMain.Controls.Add(Me.CheckBoxLogWordToExcelConnectFail)
        Me.PanelMain.Controls.Add(Me.CheckBoxNotificationWordToExcelConnectFail)
        Me.PanelMain.Controls.Add(Me.CheckBoxLogMSALSharepoint)
        Me.PanelMain.Controls.Add(Me.CheckBoxLogMSALDropbox)
        Me.PanelMain.Controls.Add(Me.CheckBoxLogTestingGetFileProperty)
        Me.PanelMain.Controls.Add(Me.CheckBoxLogMSALDBGetFile)
        Me.PanelMain.Controls.Add(Me.CheckBoxLogMSALDBPutFile)
        Me.PanelMain.Controls.Add(Me.CheckBoxLogIfTokenExpires)
        Me.PanelMain.Controls.Add(Me.CheckBoxLogMSALDBCopyFile)
        Me.PanelMain.Controls.Add(Me.CheckBoxLogMSALDBDeleteFile)
        Me.PanelMain.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanelMain.Name = "PanelMain"
        '
        'frmDebugSharepoint
        '
        Me.ClientSize = New System.Drawing.Size(1000, 720)
        Me.Controls.Add(Me.PanelMain)
        Me.Controls.Add(Me.Panel1)
        Me.Name = "frmDebugSharepoint"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "SharePoint utility"
        Me.Panel1.ResumeLayout(False)
        Me.PanelMain.ResumeLayout(False)
        Me.PanelMain.PerformLayout()
        Me.ResumeLayout(False)

        ' The same controls under their other names.
        Me.txtLog = Me.TextBoxDebug
        Me.ListBoxListFolders = Me.TextBoxDebug
        Me.TextBoxLocalFile = Me.TextBoxLocalFileToUpload
        Me.txtUploadWithFolderLocalFile = Me.TextBoxLocalFileToUpload
        Me.cboUploadWithFolderFolder = Me.TextBoxUploadFolderName
        Me.TextBoxSharePointFolder = Me.TextBoxUploadFolderName
        Me.TextBoxDestinationFolder = Me.TextBoxUploadFolderName
        Me.cboPathOrFolderMain = Me.TextBoxSiteFolder
        Me.TextBoxSharePointSite = Me.TextBoxSiteURL
        Me.TextBoxSharePointURL = Me.TextBoxSiteURL
        Me.ButtonConnectToSharepointSite = Me.ButtonAuthenticate
        Me.OpenFileDialog = Me.OpenFileDialog1
        Me.PanelTop = Me.Panel1
    End Sub
End Class
End Namespace
