' The send-a-mail window's designer code (its designer file holds only another form's BeginInit/EndInit calls): the
' sender, the recipients, the subject and message, the format the report is attached as and its file name, the mail
' server choice, and the send, address list and template buttons (the templates folder under the template button), in
' a plain layout, each handler wired here.
Partial Public Class frmCrystalViewerSendAMail

    ' The same controls under the other names the window's code reads them by.
    Friend WithEvents TextBoxFileSaveAs As DevComponents.DotNetBar.Controls.TextBoxX
    ''' <summary>
    ''' TextBoxTo and TextBoxX_SendMailTo both refer to TextBoxToAddress, so writing either one
    ''' changes the single To box; none of these names gets a control or layout slot of its own.
    ''' </summary>
    Friend WithEvents TextBoxTo As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents TextBoxCC As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents TextBoxX_SendMailTo As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents TextBoxX_SendMailFrom As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents TextBoxX_SendMailFromName As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents TextBoxX_SendMailSubject As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents TextBoxX_SendMailCC As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents TextBoxX_SendMailBCC As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents TextBoxX_SendMailBody As DevComponents.DotNetBar.Controls.TextBoxX
    ''' <summary>
    ''' Refers to LabelSuccessfulEmail, which starts hidden, so code reporting a sent mail must make
    ''' it visible.
    ''' </summary>
    Friend WithEvents LabelX_SendMailSent As System.Windows.Forms.Label

    ' Controls the code uses that the designer file did not declare: the second To address and the mail server choice.
    Friend WithEvents TextBoxX_SendMailTo2 As DevComponents.DotNetBar.Controls.TextBoxX
    ''' <summary>
    ''' Its two items are added in the order of enumSendMailType, so SelectedIndex doubles as the
    ''' enum value, and SaveSendMailSettings stores that index as MailType.
    ''' </summary>
    Friend WithEvents ComboBoxEx_SendMailType As DevComponents.DotNetBar.Controls.ComboBoxEx

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.ReflectionImage1 = New DevComponents.DotNetBar.Controls.ReflectionImage()
        Me.JnButtonCancel = New jnWindowsControlsLibrary.jnButtonControl()
        Me.JnButtonSend = New jnWindowsControlsLibrary.jnButtonControl()
        Me.JnButtonSettings = New jnWindowsControlsLibrary.jnButtonControl()
        Me.JnButtonBrowseDest = New jnWindowsControlsLibrary.jnButtonControl()
        Me.JnButtonBrowseAddresses = New jnWindowsControlsLibrary.jnButtonControl()
        Me.JnButtonSaveTemplate = New jnWindowsControlsLibrary.jnButtonControl()
        Me.JnButtonGetTemplate = New jnWindowsControlsLibrary.jnButtonControl()
        Me.ButtonItemOpenTemplateDirectory = New DevComponents.DotNetBar.ButtonItem()
        Me.TextBoxMailMessage = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.TextBoxSubject = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.TextBoxBCCAddress = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.TextBoxToName = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.TextBoxCCAddress = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.TextBoxToAddress = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.TextBoxAttachmentFileName = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.TextBoxFromName = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.TextBoxFromAddress = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.TextBoxX_SendMailTo2 = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.JnLabelControl1 = New jnWindowsControlsLibrary.jnLabelControl()
        Me.JnLabelControl3 = New jnWindowsControlsLibrary.jnLabelControl()
        Me.JnLabelSubject = New jnWindowsControlsLibrary.jnLabelControl()
        Me.JnLabelCCAndBCC = New jnWindowsControlsLibrary.jnLabelControl()
        Me.JnLabelTo = New jnWindowsControlsLibrary.jnLabelControl()
        Me.JnLabelAttachAs = New jnWindowsControlsLibrary.jnLabelControl()
        Me.JnLabelFromAddressName = New jnWindowsControlsLibrary.jnLabelControl()
        Me.JnLabelShowMailerAddress = New jnWindowsControlsLibrary.jnLabelControl()
        Me.RadioButtonPDF = New System.Windows.Forms.RadioButton()
        Me.RadioButtonPDFBookmarks = New System.Windows.Forms.RadioButton()
        Me.RadioButtonExcel = New System.Windows.Forms.RadioButton()
        Me.RadioButtonExcelDataOnly = New System.Windows.Forms.RadioButton()
        Me.RadioButtonCSVWithQuotes = New System.Windows.Forms.RadioButton()
        Me.RadioButtonCSVNoQuotes = New System.Windows.Forms.RadioButton()
        Me.RadioButtonCRReports = New System.Windows.Forms.RadioButton()
        Me.RadioButtonMicrosoftDOC = New System.Windows.Forms.RadioButton()
        Me.CheckBoxUseReportRunnerSMTPServer = New DevComponents.DotNetBar.Controls.CheckBoxX()
        Me.ComboBoxEx_SendMailType = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.LabelSuccessfulEmail = New System.Windows.Forms.Label()

        ' The other names of the same controls.
        Me.TextBoxFileSaveAs = Me.TextBoxAttachmentFileName
        Me.TextBoxTo = Me.TextBoxToAddress
        Me.TextBoxCC = Me.TextBoxCCAddress
        Me.TextBoxX_SendMailTo = Me.TextBoxToAddress
        Me.TextBoxX_SendMailFrom = Me.TextBoxFromAddress
        Me.TextBoxX_SendMailFromName = Me.TextBoxFromName
        Me.TextBoxX_SendMailSubject = Me.TextBoxSubject
        Me.TextBoxX_SendMailCC = Me.TextBoxCCAddress
        Me.TextBoxX_SendMailBCC = Me.TextBoxBCCAddress
        Me.TextBoxX_SendMailBody = Me.TextBoxMailMessage
        Me.LabelX_SendMailSent = Me.LabelSuccessfulEmail

        Me.SuspendLayout()
        Me.JnLabelFromAddressName.Text = "From (address, name)"
        Me.JnLabelTo.Text = "To (address, name)"
        Me.JnLabelControl1.Text = "Second To"
        Me.JnLabelCCAndBCC.Text = "CC, BCC"
        Me.JnLabelSubject.Text = "Subject"
        Me.JnLabelControl3.Text = "Message"
        Me.JnLabelAttachAs.Text = "Attach as"
        Me.JnLabelShowMailerAddress.Text = "Mail server"
        Me.RadioButtonPDF.Text = "PDF"
        Me.RadioButtonPDFBookmarks.Text = "PDF with bookmarks"
        Me.RadioButtonExcel.Text = "Excel"
        Me.RadioButtonExcelDataOnly.Text = "Excel data only"
        Me.RadioButtonCSVWithQuotes.Text = "CSV"
        Me.RadioButtonCSVNoQuotes.Text = "CSV, no quotes"
        Me.RadioButtonCRReports.Text = "Report (RPT)"
        Me.RadioButtonMicrosoftDOC.Text = "Word"
        Me.CheckBoxUseReportRunnerSMTPServer.Text = "Use the program's mail server"
        Me.CheckBoxUseReportRunnerSMTPServer.Checked = True
        Me.ComboBoxEx_SendMailType.DropDownStyle = ComboBoxStyle.DropDownList
        Me.ComboBoxEx_SendMailType.Items.AddRange(New Object() {"Default", "MireNia"})
        Me.ComboBoxEx_SendMailType.SelectedIndex = enumSendMailType.Default
        Me.TextBoxMailMessage.Multiline = True
        Me.TextBoxMailMessage.Height = 120
        Me.JnButtonSend.Text = "Send"
        Me.JnButtonCancel.Text = "Cancel"
        Me.JnButtonSettings.Text = "Settings"
        Me.JnButtonBrowseDest.Text = "Browse..."
        Me.JnButtonBrowseAddresses.Text = "Addresses..."
        Me.JnButtonSaveTemplate.Text = "Save Template"
        Me.JnButtonGetTemplate.Text = "Get Template"
        Me.ButtonItemOpenTemplateDirectory.Text = "Templates folder"
        Me.JnButtonGetTemplate.SubItems.Add(Me.ButtonItemOpenTemplateDirectory)
        Me.LabelSuccessfulEmail.Text = "The e-mail was sent."
        Me.LabelSuccessfulEmail.AutoSize = True
        Me.LabelSuccessfulEmail.Visible = False
        Me.ReflectionImage1.Visible = False

        Dim oFormats As New FlowLayoutPanel() With {.AutoSize = True, .Dock = DockStyle.Fill}
        oFormats.Controls.AddRange(New Control() {Me.RadioButtonPDF, Me.RadioButtonPDFBookmarks, Me.RadioButtonExcel, Me.RadioButtonExcelDataOnly, Me.RadioButtonCSVWithQuotes, Me.RadioButtonCSVNoQuotes, Me.RadioButtonCRReports, Me.RadioButtonMicrosoftDOC})
        For Each oRadio As RadioButton In oFormats.Controls
            oRadio.AutoSize = True
        Next
        Me.GroupBox4.Text = "Attachment"
        Me.GroupBox4.Dock = DockStyle.Top
        Me.GroupBox4.Height = 90
        Me.GroupBox4.Controls.Add(oFormats)

        Dim oFields As New TableLayoutPanel() With {.Dock = DockStyle.Fill, .ColumnCount = 3, .AutoSize = True}
        oFields.Controls.Add(Me.JnLabelFromAddressName) : oFields.Controls.Add(Me.TextBoxFromAddress) : oFields.Controls.Add(Me.TextBoxFromName)
        oFields.Controls.Add(Me.JnLabelTo) : oFields.Controls.Add(Me.TextBoxToAddress) : oFields.Controls.Add(Me.TextBoxToName)
        oFields.Controls.Add(Me.JnLabelControl1) : oFields.Controls.Add(Me.TextBoxX_SendMailTo2) : oFields.Controls.Add(Me.JnButtonBrowseAddresses)
        oFields.Controls.Add(Me.JnLabelCCAndBCC) : oFields.Controls.Add(Me.TextBoxCCAddress) : oFields.Controls.Add(Me.TextBoxBCCAddress)
        oFields.Controls.Add(Me.JnLabelSubject) : oFields.Controls.Add(Me.TextBoxSubject) : oFields.Controls.Add(New Label())
        oFields.Controls.Add(Me.JnLabelAttachAs) : oFields.Controls.Add(Me.TextBoxAttachmentFileName) : oFields.Controls.Add(Me.JnButtonBrowseDest)
        oFields.Controls.Add(Me.JnLabelShowMailerAddress) : oFields.Controls.Add(Me.ComboBoxEx_SendMailType) : oFields.Controls.Add(Me.CheckBoxUseReportRunnerSMTPServer)
        oFields.Controls.Add(Me.JnLabelControl3) : oFields.Controls.Add(Me.TextBoxMailMessage) : oFields.SetColumnSpan(Me.TextBoxMailMessage, 2)
        For Each oControl As Control In New Control() {Me.TextBoxFromAddress, Me.TextBoxFromName, Me.TextBoxToAddress, Me.TextBoxToName, Me.TextBoxX_SendMailTo2, Me.TextBoxCCAddress, Me.TextBoxBCCAddress, Me.TextBoxSubject, Me.TextBoxAttachmentFileName, Me.ComboBoxEx_SendMailType, Me.CheckBoxUseReportRunnerSMTPServer}
            oControl.Width = 240
        Next
        Me.TextBoxMailMessage.Width = 484
        For Each oLabel As Control In New Control() {Me.JnLabelFromAddressName, Me.JnLabelTo, Me.JnLabelControl1, Me.JnLabelCCAndBCC, Me.JnLabelSubject, Me.JnLabelAttachAs, Me.JnLabelShowMailerAddress, Me.JnLabelControl3}
            oLabel.AutoSize = True
        Next
        Me.GroupBox1.Text = "E-mail"
        Me.GroupBox1.Dock = DockStyle.Fill
        Me.GroupBox1.Controls.Add(oFields)
        Me.GroupBox2.Dock = DockStyle.Fill
        Me.GroupBox2.Controls.Add(Me.GroupBox1)
        Me.GroupBox2.Controls.Add(Me.GroupBox4)
        Me.Panel2.Dock = DockStyle.Fill
        Me.Panel2.Controls.Add(Me.GroupBox2)

        Dim oButtons As New FlowLayoutPanel() With {.Dock = DockStyle.Fill, .FlowDirection = FlowDirection.RightToLeft}
        For Each oButton As jnWindowsControlsLibrary.jnButtonControl In New jnWindowsControlsLibrary.jnButtonControl() {Me.JnButtonCancel, Me.JnButtonSend, Me.JnButtonSettings, Me.JnButtonSaveTemplate, Me.JnButtonGetTemplate}
            oButton.Size = New System.Drawing.Size(100, 30)
            oButtons.Controls.Add(oButton)
        Next
        oButtons.Controls.Add(Me.LabelSuccessfulEmail)
        Me.Panel1.Dock = DockStyle.Bottom
        Me.Panel1.Height = 40
        Me.Panel1.Controls.Add(oButtons)

        ' The window's handlers.
        AddHandler Me.Load, AddressOf Me.frmCrystalViewerSendAMail_Load
        AddHandler Me.FormClosing, AddressOf Me.frmCrystalViewerSendAMail_FormClosing
        AddHandler Me.JnButtonSend.Click, AddressOf Me.JnButtonSend_SendMail_Click
        AddHandler Me.JnButtonBrowseAddresses.Click, AddressOf Me.JnButtonBrowseUserAddressList
        AddHandler Me.JnButtonGetTemplate.Click, AddressOf Me.JnButtonGetTemplate_Click
        AddHandler Me.ButtonItemOpenTemplateDirectory.Click, AddressOf Me.ButtonItemOpenTemplateDirectory_Click
        AddHandler Me.RadioButtonPDF.CheckedChanged, AddressOf Me.RadioButtonPDF_CheckedChanged
        AddHandler Me.RadioButtonPDFBookmarks.CheckedChanged, AddressOf Me.RadioButtonPDFBookmarks_CheckedChanged
        AddHandler Me.RadioButtonExcel.CheckedChanged, AddressOf Me.RadioButtonExcel_CheckedChanged
        AddHandler Me.RadioButtonExcelDataOnly.CheckedChanged, AddressOf Me.RadioButtonExcelDataOnly_CheckedChanged
        AddHandler Me.RadioButtonCSVWithQuotes.CheckedChanged, AddressOf Me.RadioButtonCSVWithQuotes_CheckedChanged
        AddHandler Me.RadioButtonCSVNoQuotes.CheckedChanged, AddressOf Me.RadioButtonCSVNoQuotes_CheckedChanged
        AddHandler Me.RadioButtonCRReports.CheckedChanged, AddressOf Me.RadioButtonCRReports_CheckedChanged
        AddHandler Me.RadioButtonMicrosoftDOC.CheckedChanged, AddressOf Me.RadioButtonMicrosoftDOC_CheckedChanged

        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.Panel1)
        Me.ClientSize = New System.Drawing.Size(640, 520)
        Me.Name = "frmCrystalViewerSendAMail"
        Me.Text = "Send a Mail"
        Me.StartPosition = FormStartPosition.CenterParent
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub

End Class
