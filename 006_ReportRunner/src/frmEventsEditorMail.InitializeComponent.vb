' The designer code of the mail rule editor: the controls frmEventsEditorMail.vb, .RuleControls.Designer.vb and .ParseControls.designer.vb
' declare (rule name, mailbox server, port, SSL, user and password or token file, search words, batch template, the
' ten parse rows, on/off switch, auto-reply and delete check boxes), in a plain layout, with the OK and Cancel
' handlers of frmEventsEditorMail.SaveRule.vb and .Cancel.vb wired. (frmEventsEditorMail.designer.vb builds another window.)
Partial Public Class frmEventsEditorMail

    ''' <summary>
    ''' Builds every control and wires the OK and Cancel handlers through InitializeComponent, so
    ''' both buttons work.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            ' Only a call with disposing True releases the component container.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' Placed in Finally so the base form is disposed even if releasing the container
            ' throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.ReflectionImage1 = New DevComponents.DotNetBar.Controls.ReflectionImage()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.LabelPleaseWait = New System.Windows.Forms.Label()
        Me.JnButtonOK = New jnWindowsControlsLibrary.jnButtonControl()
        Me.JnButtonCancel = New jnWindowsControlsLibrary.jnButtonControl()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.JnLabelRuleName = New jnWindowsControlsLibrary.jnLabelControl()
        Me.TextBoxRuleName = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.LabelOnOff = New DevComponents.DotNetBar.LabelX()
        Me.SwitchButtonEnableDisable = New DevComponents.DotNetBar.Controls.SwitchButton()
        Me.JnLabelServer = New jnWindowsControlsLibrary.jnLabelControl()
        Me.TextBoxServer = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.JnLabelPopPort = New jnWindowsControlsLibrary.jnLabelControl()
        Me.TextBoxPort = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.JnLabelUseSSL = New jnWindowsControlsLibrary.jnLabelControl()
        Me.ComboBoxUseSSL = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.ComboItem1 = New DevComponents.Editors.ComboItem()
        Me.ComboItem2 = New DevComponents.Editors.ComboItem()
        Me.RadioButtonSimpleAuthentication = New System.Windows.Forms.RadioButton()
        Me.RadioButtonTokenOAuthAuthentication = New System.Windows.Forms.RadioButton()
        Me.JnLabelAuthenticationID = New jnWindowsControlsLibrary.jnLabelControl()
        Me.TextBoxAuthenticationID = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.JnLabelAuthPasswordOrToken = New jnWindowsControlsLibrary.jnLabelControl()
        Me.TextBoxAuthenticationPassword = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.JnButtonBrowseJSON = New jnWindowsControlsLibrary.jnButtonControl()
        Me.JnButtonControlGetToken = New jnWindowsControlsLibrary.jnButtonControl()
        Me.JnButtonTestPOPSettings = New jnWindowsControlsLibrary.jnButtonControl()
        Me.PanelExAutoConfig = New DevComponents.DotNetBar.PanelEx()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.JnButtonGmailAutoConfigure = New jnWindowsControlsLibrary.jnButtonControl()
        Me.JnButtonOffice365AutoConfigure = New jnWindowsControlsLibrary.jnButtonControl()
        Me.JnLabelAddressContains = New jnWindowsControlsLibrary.jnLabelControl()
        Me.TextBoxAddressContains = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.JnLabelSubjectContains = New jnWindowsControlsLibrary.jnLabelControl()
        Me.TextBoxSubjectContains = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.JnLabelMessageContains = New jnWindowsControlsLibrary.jnLabelControl()
        Me.TextBoxMessageContains = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.LabelBrace = New System.Windows.Forms.Label()
        Me.ComboBoxSearchAndOr = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.ComboItemAny = New DevComponents.Editors.ComboItem()
        Me.ComboItemAll = New DevComponents.Editors.ComboItem()
        Me.JnLabelValueGE = New jnWindowsControlsLibrary.jnLabelControl()
        Me.TextBoxBatchTemplate = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.JnButtonBrowseBatchTemplate = New jnWindowsControlsLibrary.jnButtonControl()
        Me.CheckBoxAutoReply = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.CheckBoxDeleteEmailAfterFetch = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.JnLabelControl2 = New jnWindowsControlsLibrary.jnLabelControl()
        Me.JnLabelControl3 = New jnWindowsControlsLibrary.jnLabelControl()
        Me.JnLabelControl4 = New jnWindowsControlsLibrary.jnLabelControl()
        Me.JnLabelControl5 = New jnWindowsControlsLibrary.jnLabelControl()
        Me.JnLabelControl6 = New jnWindowsControlsLibrary.jnLabelControl()
        Me.JnLabelControl7 = New jnWindowsControlsLibrary.jnLabelControl()
        Me.Highlighter1 = New DevComponents.DotNetBar.Validator.Highlighter()
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.ComboBoxParse1MessageOrSubject = New DevComponents.DotNetBar.Controls.ComboBoxEx() : Me.TextBox1After = New DevComponents.DotNetBar.Controls.TextBoxX() : Me.TextBox1Before = New DevComponents.DotNetBar.Controls.TextBoxX() : Me.TextBox1RecordNumber = New DevComponents.DotNetBar.Controls.TextBoxX() : Me.TextBox1Field = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.ComboBoxParse2MessageOrSubject = New DevComponents.DotNetBar.Controls.ComboBoxEx() : Me.TextBox2After = New DevComponents.DotNetBar.Controls.TextBoxX() : Me.TextBox2Before = New DevComponents.DotNetBar.Controls.TextBoxX() : Me.TextBox2RecordNumber = New DevComponents.DotNetBar.Controls.TextBoxX() : Me.TextBox2Field = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.ComboBoxParse3MessageOrSubject = New DevComponents.DotNetBar.Controls.ComboBoxEx() : Me.TextBox3After = New DevComponents.DotNetBar.Controls.TextBoxX() : Me.TextBox3Before = New DevComponents.DotNetBar.Controls.TextBoxX() : Me.TextBox3RecordNumber = New DevComponents.DotNetBar.Controls.TextBoxX() : Me.TextBox3Field = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.ComboBoxParse4MessageOrSubject = New DevComponents.DotNetBar.Controls.ComboBoxEx() : Me.TextBox4After = New DevComponents.DotNetBar.Controls.TextBoxX() : Me.TextBox4Before = New DevComponents.DotNetBar.Controls.TextBoxX() : Me.TextBox4RecordNumber = New DevComponents.DotNetBar.Controls.TextBoxX() : Me.TextBox4Field = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.ComboBoxParse5MessageOrSubject = New DevComponents.DotNetBar.Controls.ComboBoxEx() : Me.TextBox5After = New DevComponents.DotNetBar.Controls.TextBoxX() : Me.TextBox5Before = New DevComponents.DotNetBar.Controls.TextBoxX() : Me.TextBox5RecordNumber = New DevComponents.DotNetBar.Controls.TextBoxX() : Me.TextBox5Field = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.ComboBoxParse6MessageOrSubject = New DevComponents.DotNetBar.Controls.ComboBoxEx() : Me.TextBox6After = New DevComponents.DotNetBar.Controls.TextBoxX() : Me.TextBox6Before = New DevComponents.DotNetBar.Controls.TextBoxX() : Me.TextBox6RecordNumber = New DevComponents.DotNetBar.Controls.TextBoxX() : Me.TextBox6Field = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.ComboBoxParse7MessageOrSubject = New DevComponents.DotNetBar.Controls.ComboBoxEx() : Me.TextBox7After = New DevComponents.DotNetBar.Controls.TextBoxX() : Me.TextBox7Before = New DevComponents.DotNetBar.Controls.TextBoxX() : Me.TextBox7RecordNumber = New DevComponents.DotNetBar.Controls.TextBoxX() : Me.TextBox7Field = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.ComboBoxParse8MessageOrSubject = New DevComponents.DotNetBar.Controls.ComboBoxEx() : Me.TextBox8After = New DevComponents.DotNetBar.Controls.TextBoxX() : Me.TextBox8Before = New DevComponents.DotNetBar.Controls.TextBoxX() : Me.TextBox8RecordNumber = New DevComponents.DotNetBar.Controls.TextBoxX() : Me.TextBox8Field = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.ComboBoxParse9MessageOrSubject = New DevComponents.DotNetBar.Controls.ComboBoxEx() : Me.TextBox9After = New DevComponents.DotNetBar.Controls.TextBoxX() : Me.TextBox9Before = New DevComponents.DotNetBar.Controls.TextBoxX() : Me.TextBox9RecordNumber = New DevComponents.DotNetBar.Controls.TextBoxX() : Me.TextBox9Field = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.ComboBoxParse10MessageOrSubject = New DevComponents.DotNetBar.Controls.ComboBoxEx() : Me.TextBox10After = New DevComponents.DotNetBar.Controls.TextBoxX() : Me.TextBox10Before = New DevComponents.DotNetBar.Controls.TextBoxX() : Me.TextBox10RecordNumber = New DevComponents.DotNetBar.Controls.TextBoxX() : Me.TextBox10Field = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.SuspendLayout()
        '
        'Panel1: the title bar
        '
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(900, 40)
        Me.ReflectionImage1.Location = New System.Drawing.Point(4, 4)
        Me.ReflectionImage1.Name = "ReflectionImage1"
        Me.ReflectionImage1.Size = New System.Drawing.Size(30, 30)
        Me.Label1.Location = New System.Drawing.Point(40, 8)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(600, 24)
        Me.Label1.Text = "Mail Event Rule"
        Me.Panel1.Controls.AddRange(New System.Windows.Forms.Control() {Me.ReflectionImage1, Me.Label1})
        '
        'GroupBox1: the mailbox, the search and the batch
        '
        Me.GroupBox1.Location = New System.Drawing.Point(8, 46)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(884, 300)
        Me.GroupBox1.Text = "Mailbox"
        Place(Me.GroupBox1, Me.JnLabelRuleName, "Rule Name:", 10, 20, 110)
        Place(Me.GroupBox1, Me.TextBoxRuleName, "", 125, 20, 330)
        Place(Me.GroupBox1, Me.LabelOnOff, "Enabled:", 680, 20, 70)
        Place(Me.GroupBox1, Me.SwitchButtonEnableDisable, "", 755, 20, 110)
        Place(Me.GroupBox1, Me.JnLabelServer, "POP3 Server:", 10, 48, 110)
        Place(Me.GroupBox1, Me.TextBoxServer, "", 125, 48, 330)
        Place(Me.GroupBox1, Me.JnLabelPopPort, "Port:", 465, 48, 40)
        Place(Me.GroupBox1, Me.TextBoxPort, "", 505, 48, 60)
        Place(Me.GroupBox1, Me.JnLabelUseSSL, "SSL:", 580, 48, 40)
        Place(Me.GroupBox1, Me.ComboBoxUseSSL, "", 620, 48, 90)
        Me.ComboItem1.Text = "True"
        Me.ComboItem2.Text = "False"
        Me.ComboBoxUseSSL.Items.AddRange(New Object() {Me.ComboItem1, Me.ComboItem2})
        Place(Me.GroupBox1, Me.RadioButtonSimpleAuthentication, "User and password", 125, 76, 170)
        Place(Me.GroupBox1, Me.RadioButtonTokenOAuthAuthentication, "OAuth token file", 300, 76, 170)
        Me.RadioButtonSimpleAuthentication.Checked = True
        Place(Me.GroupBox1, Me.JnLabelAuthenticationID, "User ID:", 10, 104, 110)
        Place(Me.GroupBox1, Me.TextBoxAuthenticationID, "", 125, 104, 330)
        Place(Me.GroupBox1, Me.JnLabelAuthPasswordOrToken, "Password or token:", 10, 132, 110)
        Place(Me.GroupBox1, Me.TextBoxAuthenticationPassword, "", 125, 132, 330)
        Me.TextBoxAuthenticationPassword.UseSystemPasswordChar = True
        Place(Me.GroupBox1, Me.JnButtonBrowseJSON, "Token File...", 465, 132, 100)
        Place(Me.GroupBox1, Me.JnButtonControlGetToken, "Get Token", 570, 132, 100)
        Place(Me.GroupBox1, Me.JnButtonTestPOPSettings, "Test Mailbox", 675, 132, 100)
        Place(Me.GroupBox1, Me.JnLabelAddressContains, "From contains:", 10, 160, 110)
        Place(Me.GroupBox1, Me.TextBoxAddressContains, "", 125, 160, 330)
        Place(Me.GroupBox1, Me.JnLabelSubjectContains, "Subject contains:", 10, 188, 110)
        Place(Me.GroupBox1, Me.TextBoxSubjectContains, "", 125, 188, 330)
        Place(Me.GroupBox1, Me.JnLabelMessageContains, "Message contains:", 10, 216, 110)
        Place(Me.GroupBox1, Me.TextBoxMessageContains, "", 125, 216, 330)
        Place(Me.GroupBox1, Me.LabelBrace, "Match:", 465, 188, 50)
        Place(Me.GroupBox1, Me.ComboBoxSearchAndOr, "", 515, 188, 90)
        Me.ComboItemAny.Text = "Or"
        Me.ComboItemAll.Text = "And"
        Me.ComboBoxSearchAndOr.Items.AddRange(New Object() {Me.ComboItemAny, Me.ComboItemAll})
        Place(Me.GroupBox1, Me.JnLabelValueGE, "Batch Template:", 10, 244, 110)
        Place(Me.GroupBox1, Me.TextBoxBatchTemplate, "", 125, 244, 330)
        Place(Me.GroupBox1, Me.JnButtonBrowseBatchTemplate, "Browse...", 465, 244, 100)
        Place(Me.GroupBox1, Me.CheckBoxAutoReply, "Reply to the sender", 125, 272, 200)
        Place(Me.GroupBox1, Me.CheckBoxDeleteEmailAfterFetch, "Delete the mail after processing", 330, 272, 250)
        Me.PanelExAutoConfig.Location = New System.Drawing.Point(620, 160)
        Me.PanelExAutoConfig.Name = "PanelExAutoConfig"
        Me.PanelExAutoConfig.Size = New System.Drawing.Size(250, 84)
        Place(Me.PanelExAutoConfig, Me.Label2, "Settings of a known provider:", 4, 4, 240)
        Place(Me.PanelExAutoConfig, Me.JnButtonGmailAutoConfigure, "Gmail", 4, 30, 110)
        Place(Me.PanelExAutoConfig, Me.JnButtonOffice365AutoConfigure, "Office 365", 124, 30, 110)
        Me.GroupBox1.Controls.Add(Me.PanelExAutoConfig)
        '
        'Panel3: the parse rows (the part of the mail, the text after and before the value, the batch record and
        'field the value goes to)
        '
        Me.Panel3.AutoScroll = True
        Me.Panel3.Location = New System.Drawing.Point(8, 352)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(884, 320)
        Place(Me.Panel3, Me.JnLabelControl2, "Part", 10, 2, 120)
        Place(Me.Panel3, Me.JnLabelControl3, "After this text", 140, 2, 200)
        Place(Me.Panel3, Me.JnLabelControl4, "Before this text", 350, 2, 200)
        Place(Me.Panel3, Me.JnLabelControl5, "Record", 560, 2, 120)
        Place(Me.Panel3, Me.JnLabelControl6, "Field", 690, 2, 170)
        Dim parseRows As System.Windows.Forms.Control()() = {
            New System.Windows.Forms.Control() {Me.ComboBoxParse1MessageOrSubject, Me.TextBox1After, Me.TextBox1Before, Me.TextBox1RecordNumber, Me.TextBox1Field},
            New System.Windows.Forms.Control() {Me.ComboBoxParse2MessageOrSubject, Me.TextBox2After, Me.TextBox2Before, Me.TextBox2RecordNumber, Me.TextBox2Field},
            New System.Windows.Forms.Control() {Me.ComboBoxParse3MessageOrSubject, Me.TextBox3After, Me.TextBox3Before, Me.TextBox3RecordNumber, Me.TextBox3Field},
            New System.Windows.Forms.Control() {Me.ComboBoxParse4MessageOrSubject, Me.TextBox4After, Me.TextBox4Before, Me.TextBox4RecordNumber, Me.TextBox4Field},
            New System.Windows.Forms.Control() {Me.ComboBoxParse5MessageOrSubject, Me.TextBox5After, Me.TextBox5Before, Me.TextBox5RecordNumber, Me.TextBox5Field},
            New System.Windows.Forms.Control() {Me.ComboBoxParse6MessageOrSubject, Me.TextBox6After, Me.TextBox6Before, Me.TextBox6RecordNumber, Me.TextBox6Field},
            New System.Windows.Forms.Control() {Me.ComboBoxParse7MessageOrSubject, Me.TextBox7After, Me.TextBox7Before, Me.TextBox7RecordNumber, Me.TextBox7Field},
            New System.Windows.Forms.Control() {Me.ComboBoxParse8MessageOrSubject, Me.TextBox8After, Me.TextBox8Before, Me.TextBox8RecordNumber, Me.TextBox8Field},
            New System.Windows.Forms.Control() {Me.ComboBoxParse9MessageOrSubject, Me.TextBox9After, Me.TextBox9Before, Me.TextBox9RecordNumber, Me.TextBox9Field},
            New System.Windows.Forms.Control() {Me.ComboBoxParse10MessageOrSubject, Me.TextBox10After, Me.TextBox10Before, Me.TextBox10RecordNumber, Me.TextBox10Field}}
        Dim columnLefts As Integer() = {10, 140, 350, 560, 690}
        Dim columnWidths As Integer() = {120, 200, 200, 120, 170}
        For intRow As Integer = 0 To parseRows.Length - 1
            For intColumn As Integer = 0 To 4
                Place(Me.Panel3, parseRows(intRow)(intColumn), "", columnLefts(intColumn), 26 + intRow * 28, columnWidths(intColumn))
            Next
            CType(parseRows(intRow)(0), System.Windows.Forms.ComboBox).Items.AddRange(New Object() {"", "Message", "Subject"})
        Next
        Place(Me.Panel3, Me.JnLabelControl7, "The text between the two texts of a row goes into the batch template at the row's record and field.", 10, 26 + 10 * 28, 850)
        '
        'Panel2: the buttons
        '
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(900, 40)
        Place(Me.Panel2, Me.LabelPleaseWait, "", 8, 10, 500)
        Place(Me.Panel2, Me.JnButtonOK, "OK", 700, 8, 90)
        Place(Me.Panel2, Me.JnButtonCancel, "Cancel", 800, 8, 90)
        '
        'frmEventsEditorMail
        '
        Me.ClientSize = New System.Drawing.Size(900, 720)
        Me.Controls.Add(Me.Panel3)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.Panel1)
        Me.Name = "frmEventsEditorMail"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Mail Event Rule"
        Me.ResumeLayout(False)

        AddHandler Me.JnButtonOK.Click, AddressOf JnButtonOK_Click
        AddHandler Me.JnButtonCancel.Click, AddressOf JnButtonCancel_Click
    End Sub

    ''' <summary>Puts a control with its text at a place of its container, one row high.</summary>
    Private Shared Sub Place(ByVal container As System.Windows.Forms.Control, ByVal control As System.Windows.Forms.Control, ByVal strText As String, ByVal intLeft As Integer, ByVal intTop As Integer, ByVal intWidth As Integer)
        control.Location = New System.Drawing.Point(intLeft, intTop)
        control.Size = New System.Drawing.Size(intWidth, 24)
        ' An empty text leaves the control's text unchanged, so text boxes and combo boxes keep
        ' their default.
        If strText <> "" Then control.Text = strText
        container.Controls.Add(control)
    End Sub

End Class
