' The designer code of the group and user editor, which frmMireNiaAdminGroupsAndUsersEditor.vb declares and calls:
' its declared controls in a plain layout (the user's login, names, e-mail, password, group and report tags, the
' report login choice with its ID and password, the three hide options; OK and Cancel at the bottom), the tag and
' group lists with the items the report editor's lists hold. Cancel's handler (.CancelAndClosing.vb) is wired by its Handles clause,
' the closing prompt here.
Partial Public Class frmMireNiaAdminGroupsAndUsersEditor

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.ReflectionImage1 = New DevComponents.DotNetBar.Controls.ReflectionImage()
        Me.JnButtonCancel = New jnWindowsControlsLibrary.jnButtonControl()
        Me.JnButtonOK = New jnWindowsControlsLibrary.jnButtonControl()
        Me.JnButtonEmail = New jnWindowsControlsLibrary.jnButtonControl()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.JnLabelJNID = New jnWindowsControlsLibrary.jnLabelControl()
        Me.TextBoxID = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.JnLabelJNFirst = New jnWindowsControlsLibrary.jnLabelControl()
        Me.TextBoxFirst = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.JnLabelJNLast = New jnWindowsControlsLibrary.jnLabelControl()
        Me.TextBoxLast = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.JnLabelJNEmail = New jnWindowsControlsLibrary.jnLabelControl()
        Me.TextBoxEmail = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.JnLabelJNPassword = New jnWindowsControlsLibrary.jnLabelControl()
        Me.TextBoxPassword = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.JnLabelJNGroups = New jnWindowsControlsLibrary.jnLabelControl()
        Me.ComboBoxDepartments = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.ComboItemBoolean = New DevComponents.Editors.ComboItem()
        Me.ComboItemDate = New DevComponents.Editors.ComboItem()
        Me.ComboItemDateTime = New DevComponents.Editors.ComboItem()
        Me.ComboItemNumeric = New DevComponents.Editors.ComboItem()
        Me.ComboItemString = New DevComponents.Editors.ComboItem()
        Me.JnLabelJNReportTags = New jnWindowsControlsLibrary.jnLabelControl()
        Me.TextBoxReportTags = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.ComboBoxReportTagsLookup = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.ComboItem1 = New DevComponents.Editors.ComboItem()
        Me.ComboItem2 = New DevComponents.Editors.ComboItem()
        Me.ComboItem3 = New DevComponents.Editors.ComboItem()
        Me.ComboItem4 = New DevComponents.Editors.ComboItem()
        Me.ComboItem5 = New DevComponents.Editors.ComboItem()
        Me.GroupBoxGlobalDataID = New System.Windows.Forms.GroupBox()
        Me.RadioButtonNA = New System.Windows.Forms.RadioButton()
        Me.RadioButtonUseSame = New System.Windows.Forms.RadioButton()
        Me.RadioButtonUseSpecified = New System.Windows.Forms.RadioButton()
        Me.TextBoxReportsID = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.TextBoxReportsPassword = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.CheckBoxHideLeftSideBrowse = New System.Windows.Forms.CheckBox()
        Me.CheckBoxHideRightSideDataConnection = New System.Windows.Forms.CheckBox()
        Me.CheckBoxHideBottomRecordSelection = New System.Windows.Forms.CheckBox()
        Me.Highlighter1 = New DevComponents.DotNetBar.Validator.Highlighter()
        Me.SuspendLayout()

        ' The user's fields, one row each: label, box.
        Me.JnLabelJNID.Text = "Login ID"
        Me.JnLabelJNFirst.Text = "First name"
        Me.JnLabelJNLast.Text = "Last name"
        Me.JnLabelJNEmail.Text = "E-mail"
        Me.JnLabelJNPassword.Text = "Password"
        Me.TextBoxPassword.UseSystemPasswordChar = True
        Me.JnLabelJNGroups.Text = "Group"
        Me.ComboItemBoolean.Text = "Boolean"
        Me.ComboItemDate.Text = "Date"
        Me.ComboItemDateTime.Text = "DateTime"
        Me.ComboItemNumeric.Text = "Numeric"
        Me.ComboItemString.Text = "String"
        Me.ComboBoxDepartments.Items.AddRange(New Object() {Me.ComboItemBoolean, Me.ComboItemDate, Me.ComboItemDateTime, Me.ComboItemNumeric, Me.ComboItemString})
        Me.JnLabelJNReportTags.Text = "Report tags"
        Me.TextBoxReportTags.CharacterCasing = CharacterCasing.Upper
        Me.TextBoxReportTags.WatermarkText = "Report tags"
        Me.ComboItem1.Text = "Boolean"
        Me.ComboItem2.Text = "Date"
        Me.ComboItem3.Text = "DateTime"
        Me.ComboItem4.Text = "Numeric"
        Me.ComboItem5.Text = "String"
        Me.ComboBoxReportTagsLookup.Items.AddRange(New Object() {Me.ComboItem1, Me.ComboItem2, Me.ComboItem3, Me.ComboItem4, Me.ComboItem5})
        Me.ComboBoxReportTagsLookup.WatermarkText = "Choose a tag"
        Dim oFields As New TableLayoutPanel() With {.Dock = DockStyle.Fill, .ColumnCount = 3}
        oFields.ColumnStyles.Add(New ColumnStyle(SizeType.Absolute, 100))
        oFields.ColumnStyles.Add(New ColumnStyle(SizeType.Percent, 100))
        oFields.ColumnStyles.Add(New ColumnStyle(SizeType.Absolute, 140))
        Dim iRow As Integer = 0
        For Each oPair As Control() In New Control()() {
                New Control() {Me.JnLabelJNID, Me.TextBoxID},
                New Control() {Me.JnLabelJNFirst, Me.TextBoxFirst},
                New Control() {Me.JnLabelJNLast, Me.TextBoxLast},
                New Control() {Me.JnLabelJNEmail, Me.TextBoxEmail},
                New Control() {Me.JnLabelJNPassword, Me.TextBoxPassword},
                New Control() {Me.JnLabelJNGroups, Me.ComboBoxDepartments},
                New Control() {Me.JnLabelJNReportTags, Me.TextBoxReportTags, Me.ComboBoxReportTagsLookup}}
            For iColumn As Integer = 0 To oPair.Length - 1
                oPair(iColumn).Dock = DockStyle.Fill
                oFields.Controls.Add(oPair(iColumn), iColumn, iRow)
            Next
            iRow += 1
        Next
        Me.GroupBox1.Text = "User"
        Me.GroupBox1.Dock = DockStyle.Fill
        Me.GroupBox1.Controls.Add(oFields)

        ' The report login: none, the same as the user's, or the ID and password given here; the hide options.
        Me.GroupBoxGlobalDataID.Text = "Report login"
        Me.GroupBoxGlobalDataID.Dock = DockStyle.Bottom
        Me.GroupBoxGlobalDataID.Height = 116
        Me.RadioButtonNA.Text = "None"
        Me.RadioButtonNA.Checked = True
        Me.RadioButtonUseSame.Text = "Same as the user"
        Me.RadioButtonUseSpecified.Text = "This ID and password:"
        Me.TextBoxReportsID.WatermarkText = "Report ID"
        Me.TextBoxReportsPassword.WatermarkText = "Report password"
        Me.TextBoxReportsPassword.UseSystemPasswordChar = True
        Me.CheckBoxHideLeftSideBrowse.Text = "Hide the browse side"
        Me.CheckBoxHideRightSideDataConnection.Text = "Hide the data connection"
        Me.CheckBoxHideBottomRecordSelection.Text = "Hide the record selection"
        Dim oLogin As New FlowLayoutPanel() With {.Dock = DockStyle.Fill}
        For Each oControl As Control In New Control() {Me.RadioButtonNA, Me.RadioButtonUseSame, Me.RadioButtonUseSpecified, Me.TextBoxReportsID, Me.TextBoxReportsPassword, Me.CheckBoxHideLeftSideBrowse, Me.CheckBoxHideRightSideDataConnection, Me.CheckBoxHideBottomRecordSelection}
            oControl.Width = 170
        Next
        oLogin.Controls.AddRange(New Control() {Me.RadioButtonNA, Me.RadioButtonUseSame, Me.RadioButtonUseSpecified, Me.TextBoxReportsID, Me.TextBoxReportsPassword, Me.CheckBoxHideLeftSideBrowse, Me.CheckBoxHideRightSideDataConnection, Me.CheckBoxHideBottomRecordSelection})
        Me.GroupBoxGlobalDataID.Controls.Add(oLogin)
        Me.Panel2.Dock = DockStyle.Fill
        Me.Panel2.Controls.AddRange(New Control() {Me.GroupBox1, Me.GroupBoxGlobalDataID})

        ' OK and Cancel at the bottom.
        Me.ReflectionImage1.Dock = DockStyle.Left
        Me.ReflectionImage1.Width = 40
        Me.JnButtonEmail.Text = "Browse"
        Me.JnButtonEmail.Visible = False
        Me.JnButtonOK.Text = "OK"
        Me.JnButtonCancel.Text = "Cancel"
        For Each oButton As Control In New Control() {Me.JnButtonCancel, Me.JnButtonOK, Me.JnButtonEmail}
            oButton.Dock = DockStyle.Right
            oButton.Width = 90
        Next
        Me.Panel1.Dock = DockStyle.Bottom
        Me.Panel1.Height = 34
        Me.Panel1.Controls.AddRange(New Control() {Me.ReflectionImage1, Me.JnButtonEmail, Me.JnButtonOK, Me.JnButtonCancel})

        ' The window.
        Me.ClientSize = New Size(620, 380)
        Me.Controls.AddRange(New Control() {Me.Panel2, Me.Panel1})
        Me.FormBorderStyle = FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmMireNiaAdminGroupsAndUsersEditor"
        Me.StartPosition = FormStartPosition.CenterParent
        Me.Text = "Group and User Editor"
        Me.ResumeLayout(False)

        AddHandler Me.FormClosing, AddressOf Me.frmMireNiaAdminGroupsAndUsersEditor_FormClosing
    End Sub

End Class
