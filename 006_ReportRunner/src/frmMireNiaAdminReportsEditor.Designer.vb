Imports DevComponents.DotNetBar

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMireNiaAdminReportsEditor
    Inherits Office2007Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing Then
                If components IsNot Nothing Then
                    components.Dispose()
                End If
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMireNiaAdminReportsEditor))
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.JnButtonEmail = New jnWindowsControlsLibrary.jnButtonControl()
        Me.ReflectionImage1 = New DevComponents.DotNetBar.Controls.ReflectionImage()
        Me.JnButtonCancel = New jnWindowsControlsLibrary.jnButtonControl()
        Me.JnButtonOK = New jnWindowsControlsLibrary.jnButtonControl()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.JnButtonChooseActiveDirectoryGroups = New jnWindowsControlsLibrary.jnButtonControl()
        Me.JnLabelReportTagHelp1 = New jnWindowsControlsLibrary.jnLabelControl()
        Me.JnLabelTypeHelp1 = New jnWindowsControlsLibrary.jnLabelControl()
        Me.ComboBoxReportTagsLookup = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.ComboItem1 = New DevComponents.Editors.ComboItem()
        Me.ComboItem2 = New DevComponents.Editors.ComboItem()
        Me.ComboItem3 = New DevComponents.Editors.ComboItem()
        Me.ComboItem4 = New DevComponents.Editors.ComboItem()
        Me.ComboItem5 = New DevComponents.Editors.ComboItem()
        Me.ComboBoxTypes = New DevComponents.DotNetBar.Controls.ComboBoxEx()
        Me.ComboItemBoolean = New DevComponents.Editors.ComboItem()
        Me.ComboItemDate = New DevComponents.Editors.ComboItem()
        Me.ComboItemDateTime = New DevComponents.Editors.ComboItem()
        Me.ComboItemNumeric = New DevComponents.Editors.ComboItem()
        Me.ComboItemString = New DevComponents.Editors.ComboItem()
        Me.JnButtonBrowseReport = New jnWindowsControlsLibrary.jnButtonControl()
        Me.TextBoxReportTags = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.JnLabelJNReportTags = New jnWindowsControlsLibrary.jnLabelControl()
        Me.TextBoxName = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.JnLabelJNName = New jnWindowsControlsLibrary.jnLabelControl()
        Me.JnLabelJNReportType = New jnWindowsControlsLibrary.jnLabelControl()
        Me.TextBoxDescription = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.JnLabelJNDescription = New jnWindowsControlsLibrary.jnLabelControl()
        Me.TextBoxFileName = New DevComponents.DotNetBar.Controls.TextBoxX()
        Me.JnLabelJNFileName = New jnWindowsControlsLibrary.jnLabelControl()
        Me.Highlighter1 = New DevComponents.DotNetBar.Validator.Highlighter()
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.Panel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel1.BackColor = System.Drawing.Color.FromArgb(CType(CType(194, Byte), Integer), CType(CType(217, Byte), Integer), CType(CType(247, Byte), Integer))
        Me.Panel1.Controls.Add(Me.JnButtonEmail)
        Me.Panel1.Controls.Add(Me.ReflectionImage1)
        Me.Panel1.Controls.Add(Me.JnButtonCancel)
        Me.Panel1.Controls.Add(Me.JnButtonOK)
        Me.Panel1.Location = New System.Drawing.Point(0, 213)
        Me.Panel1.Margin = New System.Windows.Forms.Padding(0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(626, 68)
        Me.Panel1.TabIndex = 18
        '
        'JnButtonEmail
        '
        Me.JnButtonEmail.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.JnButtonEmail.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.JnButtonEmail.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.JnButtonEmail.Location = New System.Drawing.Point(492, 17)
        Me.JnButtonEmail.Name = "JnButtonEmail"
        Me.JnButtonEmail.Size = New System.Drawing.Size(102, 24)
        Me.JnButtonEmail.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.JnButtonEmail.TabIndex = 4
        Me.JnButtonEmail.Text = "Browse"
        Me.JnButtonEmail.Visible = False
        '
        'ReflectionImage1
        '
        Me.ReflectionImage1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        '
        '
        '
        Me.ReflectionImage1.BackgroundStyle.Class = ""
        Me.ReflectionImage1.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ReflectionImage1.BackgroundStyle.TextAlignment = DevComponents.DotNetBar.eStyleTextAlignment.Center
        Me.ReflectionImage1.Image = CType(resources.GetObject("ReflectionImage1.Image"), System.Drawing.Image)
        Me.ReflectionImage1.Location = New System.Drawing.Point(11, 11)
        Me.ReflectionImage1.Name = "ReflectionImage1"
        Me.ReflectionImage1.Size = New System.Drawing.Size(147, 31)
        Me.ReflectionImage1.TabIndex = 18
        '
        'JnButtonCancel
        '
        Me.JnButtonCancel.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.JnButtonCancel.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.JnButtonCancel.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.JnButtonCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.JnButtonCancel.Location = New System.Drawing.Point(391, 34)
        Me.JnButtonCancel.Name = "JnButtonCancel"
        Me.JnButtonCancel.Size = New System.Drawing.Size(90, 28)
        Me.JnButtonCancel.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.JnButtonCancel.TabIndex = 16
        Me.JnButtonCancel.Text = "Cancel"
        '
        'JnButtonOK
        '
        Me.JnButtonOK.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.JnButtonOK.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.JnButtonOK.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.JnButtonOK.Location = New System.Drawing.Point(503, 34)
        Me.JnButtonOK.Name = "JnButtonOK"
        Me.JnButtonOK.Size = New System.Drawing.Size(90, 28)
        Me.JnButtonOK.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.JnButtonOK.TabIndex = 15
        Me.JnButtonOK.Text = "OK"
        '
        'Panel2
        '
        Me.Panel2.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel2.BackColor = System.Drawing.Color.Transparent
        Me.Panel2.Controls.Add(Me.GroupBox1)
        Me.Panel2.Location = New System.Drawing.Point(0, 0)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(626, 213)
        Me.Panel2.TabIndex = 19
        '
        'GroupBox1
        '
        Me.GroupBox1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox1.Controls.Add(Me.JnButtonChooseActiveDirectoryGroups)
        Me.GroupBox1.Controls.Add(Me.JnLabelReportTagHelp1)
        Me.GroupBox1.Controls.Add(Me.JnLabelTypeHelp1)
        Me.GroupBox1.Controls.Add(Me.ComboBoxReportTagsLookup)
        Me.GroupBox1.Controls.Add(Me.ComboBoxTypes)
        Me.GroupBox1.Controls.Add(Me.JnButtonBrowseReport)
        Me.GroupBox1.Controls.Add(Me.TextBoxReportTags)
        Me.GroupBox1.Controls.Add(Me.JnLabelJNReportTags)
        Me.GroupBox1.Controls.Add(Me.TextBoxName)
        Me.GroupBox1.Controls.Add(Me.JnLabelJNName)
        Me.GroupBox1.Controls.Add(Me.JnLabelJNReportType)
        Me.GroupBox1.Controls.Add(Me.TextBoxDescription)
        Me.GroupBox1.Controls.Add(Me.JnLabelJNDescription)
        Me.GroupBox1.Controls.Add(Me.TextBoxFileName)
        Me.GroupBox1.Controls.Add(Me.JnLabelJNFileName)
        Me.GroupBox1.Location = New System.Drawing.Point(12, 33)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(602, 159)
        Me.GroupBox1.TabIndex = 29
        Me.GroupBox1.TabStop = False
        '
        'JnButtonChooseActiveDirectoryGroups
        '
        Me.JnButtonChooseActiveDirectoryGroups.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.JnButtonChooseActiveDirectoryGroups.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.JnButtonChooseActiveDirectoryGroups.Location = New System.Drawing.Point(397, 6)
        Me.JnButtonChooseActiveDirectoryGroups.Name = "JnButtonChooseActiveDirectoryGroups"
        Me.JnButtonChooseActiveDirectoryGroups.Size = New System.Drawing.Size(180, 22)
        Me.JnButtonChooseActiveDirectoryGroups.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.JnButtonChooseActiveDirectoryGroups.TabIndex = 13
        Me.JnButtonChooseActiveDirectoryGroups.Text = "Active Directory Groups"
        '
        'JnLabelReportTagHelp1
        '
        Me.JnLabelReportTagHelp1.BackColor = System.Drawing.Color.Transparent
        '
        '
        '
        Me.JnLabelReportTagHelp1.BackgroundStyle.Class = ""
        Me.JnLabelReportTagHelp1.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.JnLabelReportTagHelp1.Location = New System.Drawing.Point(24, 194)
        Me.JnLabelReportTagHelp1.Name = "JnLabelReportTagHelp1"
        Me.JnLabelReportTagHelp1.Size = New System.Drawing.Size(519, 18)
        Me.JnLabelReportTagHelp1.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.JnLabelReportTagHelp1.TabIndex = 24
        Me.JnLabelReportTagHelp1.Text = "Report Tags are needed for scheduling purposes in the future."
        Me.JnLabelReportTagHelp1.TextLineAlignment = System.Drawing.StringAlignment.Near
        Me.JnLabelReportTagHelp1.WordWrap = True
        '
        'JnLabelTypeHelp1
        '
        Me.JnLabelTypeHelp1.BackColor = System.Drawing.Color.Transparent
        '
        '
        '
        Me.JnLabelTypeHelp1.BackgroundStyle.Class = ""
        Me.JnLabelTypeHelp1.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.JnLabelTypeHelp1.Location = New System.Drawing.Point(17, 7)
        Me.JnLabelTypeHelp1.Name = "JnLabelTypeHelp1"
        Me.JnLabelTypeHelp1.Size = New System.Drawing.Size(183, 21)
        Me.JnLabelTypeHelp1.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.JnLabelTypeHelp1.TabIndex = 26
        Me.JnLabelTypeHelp1.Text = "Choose the type of report:"
        '
        'ComboBoxReportTagsLookup
        '
        Me.ComboBoxReportTagsLookup.DisplayMember = "Text"
        Me.ComboBoxReportTagsLookup.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.ComboBoxReportTagsLookup.FormattingEnabled = True
        Me.Highlighter1.SetHighlightOnFocus(Me.ComboBoxReportTagsLookup, True)
        Me.ComboBoxReportTagsLookup.ItemHeight = 14
        Me.ComboBoxReportTagsLookup.Items.AddRange(New Object() {Me.ComboItem1, Me.ComboItem2, Me.ComboItem3, Me.ComboItem4, Me.ComboItem5})
        Me.ComboBoxReportTagsLookup.Location = New System.Drawing.Point(581, 102)
        Me.ComboBoxReportTagsLookup.Name = "ComboBoxReportTagsLookup"
        Me.ComboBoxReportTagsLookup.Size = New System.Drawing.Size(13, 20)
        Me.ComboBoxReportTagsLookup.Sorted = True
        Me.ComboBoxReportTagsLookup.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.ComboBoxReportTagsLookup.TabIndex = 35
        Me.ComboBoxReportTagsLookup.Visible = False
        Me.ComboBoxReportTagsLookup.WatermarkText = "Choose a tag"
        '
        'ComboItem1
        '
        Me.ComboItem1.Text = "Boolean"
        '
        'ComboItem2
        '
        Me.ComboItem2.Text = "Date"
        '
        'ComboItem3
        '
        Me.ComboItem3.Text = "DateTime"
        '
        'ComboItem4
        '
        Me.ComboItem4.Text = "Numeric"
        '
        'ComboItem5
        '
        Me.ComboItem5.Text = "String"
        '
        'ComboBoxTypes
        '
        Me.ComboBoxTypes.DisplayMember = "Text"
        Me.ComboBoxTypes.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.ComboBoxTypes.FormattingEnabled = True
        Me.Highlighter1.SetHighlightOnFocus(Me.ComboBoxTypes, True)
        Me.ComboBoxTypes.ItemHeight = 14
        Me.ComboBoxTypes.Items.AddRange(New Object() {Me.ComboItemBoolean, Me.ComboItemDate, Me.ComboItemDateTime, Me.ComboItemNumeric, Me.ComboItemString})
        Me.ComboBoxTypes.Location = New System.Drawing.Point(76, 72)
        Me.ComboBoxTypes.Name = "ComboBoxTypes"
        Me.ComboBoxTypes.Size = New System.Drawing.Size(163, 20)
        Me.ComboBoxTypes.Sorted = True
        Me.ComboBoxTypes.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.ComboBoxTypes.TabIndex = 3
        '
        'ComboItemBoolean
        '
        Me.ComboItemBoolean.Text = "Boolean"
        '
        'ComboItemDate
        '
        Me.ComboItemDate.Text = "Date"
        '
        'ComboItemDateTime
        '
        Me.ComboItemDateTime.Text = "DateTime"
        '
        'ComboItemNumeric
        '
        Me.ComboItemNumeric.Text = "Numeric"
        '
        'ComboItemString
        '
        Me.ComboItemString.Text = "String"
        '
        'JnButtonBrowseReport
        '
        Me.JnButtonBrowseReport.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.JnButtonBrowseReport.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground
        Me.JnButtonBrowseReport.Location = New System.Drawing.Point(492, 123)
        Me.JnButtonBrowseReport.Name = "JnButtonBrowseReport"
        Me.JnButtonBrowseReport.Size = New System.Drawing.Size(102, 28)
        Me.JnButtonBrowseReport.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.JnButtonBrowseReport.TabIndex = 7
        Me.JnButtonBrowseReport.Text = "Browse"
        '
        'TextBoxReportTags
        '
        Me.TextBoxReportTags.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        '
        '
        '
        Me.TextBoxReportTags.Border.Class = ""
        Me.TextBoxReportTags.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.TextBoxReportTags.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.Highlighter1.SetHighlightOnFocus(Me.TextBoxReportTags, True)
        Me.TextBoxReportTags.Location = New System.Drawing.Point(76, 100)
        Me.TextBoxReportTags.MinimumSize = New System.Drawing.Size(0, 21)
        Me.TextBoxReportTags.Multiline = True
        Me.TextBoxReportTags.Name = "TextBoxReportTags"
        Me.TextBoxReportTags.Size = New System.Drawing.Size(493, 21)
        Me.TextBoxReportTags.TabIndex = 6
        Me.TextBoxReportTags.WatermarkText = "Report tags"
        '
        'JnLabelJNReportTags
        '
        Me.JnLabelJNReportTags.BackColor = System.Drawing.Color.Transparent
        '
        '
        '
        Me.JnLabelJNReportTags.BackgroundStyle.Class = ""
        Me.JnLabelJNReportTags.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.JnLabelJNReportTags.Location = New System.Drawing.Point(6, 102)
        Me.JnLabelJNReportTags.Name = "JnLabelJNReportTags"
        Me.JnLabelJNReportTags.Size = New System.Drawing.Size(65, 20)
        Me.JnLabelJNReportTags.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.JnLabelJNReportTags.TabIndex = 22
        Me.JnLabelJNReportTags.Text = "Report Tags:"
        '
        'TextBoxName
        '
        Me.TextBoxName.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        '
        '
        '
        Me.TextBoxName.Border.Class = ""
        Me.TextBoxName.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.Highlighter1.SetHighlightOnFocus(Me.TextBoxName, True)
        Me.TextBoxName.Location = New System.Drawing.Point(76, 18)
        Me.TextBoxName.MinimumSize = New System.Drawing.Size(0, 21)
        Me.TextBoxName.Name = "TextBoxName"
        Me.TextBoxName.Size = New System.Drawing.Size(408, 21)
        Me.TextBoxName.TabIndex = 0
        '
        'JnLabelJNName
        '
        Me.JnLabelJNName.BackColor = System.Drawing.Color.Transparent
        '
        '
        '
        Me.JnLabelJNName.BackgroundStyle.Class = ""
        Me.JnLabelJNName.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.JnLabelJNName.Location = New System.Drawing.Point(6, 18)
        Me.JnLabelJNName.Name = "JnLabelJNName"
        Me.JnLabelJNName.Size = New System.Drawing.Size(64, 18)
        Me.JnLabelJNName.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.JnLabelJNName.TabIndex = 18
        Me.JnLabelJNName.Text = "Name:"
        '
        'JnLabelJNReportType
        '
        Me.JnLabelJNReportType.BackColor = System.Drawing.Color.Transparent
        '
        '
        '
        Me.JnLabelJNReportType.BackgroundStyle.Class = ""
        Me.JnLabelJNReportType.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.JnLabelJNReportType.Location = New System.Drawing.Point(6, 72)
        Me.JnLabelJNReportType.Name = "JnLabelJNReportType"
        Me.JnLabelJNReportType.Size = New System.Drawing.Size(64, 18)
        Me.JnLabelJNReportType.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.JnLabelJNReportType.TabIndex = 16
        Me.JnLabelJNReportType.Text = "Report Type:"
        '
        'TextBoxDescription
        '
        Me.TextBoxDescription.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        '
        '
        '
        Me.TextBoxDescription.Border.Class = ""
        Me.TextBoxDescription.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.Highlighter1.SetHighlightOnFocus(Me.TextBoxDescription, True)
        Me.TextBoxDescription.Location = New System.Drawing.Point(76, 46)
        Me.TextBoxDescription.MinimumSize = New System.Drawing.Size(0, 21)
        Me.TextBoxDescription.Multiline = True
        Me.TextBoxDescription.Name = "TextBoxDescription"
        Me.TextBoxDescription.Size = New System.Drawing.Size(518, 21)
        Me.TextBoxDescription.TabIndex = 2
        '
        'JnLabelJNDescription
        '
        Me.JnLabelJNDescription.BackColor = System.Drawing.Color.Transparent
        '
        '
        '
        Me.JnLabelJNDescription.BackgroundStyle.Class = ""
        Me.JnLabelJNDescription.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.JnLabelJNDescription.Location = New System.Drawing.Point(6, 46)
        Me.JnLabelJNDescription.Name = "JnLabelJNDescription"
        Me.JnLabelJNDescription.Size = New System.Drawing.Size(64, 18)
        Me.JnLabelJNDescription.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.JnLabelJNDescription.TabIndex = 27
        Me.JnLabelJNDescription.Text = "Description:"
        '
        'TextBoxFileName
        '
        Me.TextBoxFileName.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        '
        '
        '
        Me.TextBoxFileName.Border.Class = ""
        Me.TextBoxFileName.Border.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.Highlighter1.SetHighlightOnFocus(Me.TextBoxFileName, True)
        Me.TextBoxFileName.Location = New System.Drawing.Point(76, 127)
        Me.TextBoxFileName.MinimumSize = New System.Drawing.Size(0, 21)
        Me.TextBoxFileName.Name = "TextBoxFileName"
        Me.TextBoxFileName.Size = New System.Drawing.Size(494, 21)
        Me.TextBoxFileName.TabIndex = 34
        '
        'JnLabelJNFileName
        '
        Me.JnLabelJNFileName.BackColor = System.Drawing.Color.Transparent
        '
        '
        '
        Me.JnLabelJNFileName.BackgroundStyle.Class = ""
        Me.JnLabelJNFileName.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.JnLabelJNFileName.Location = New System.Drawing.Point(6, 127)
        Me.JnLabelJNFileName.Name = "JnLabelJNFileName"
        Me.JnLabelJNFileName.Size = New System.Drawing.Size(64, 18)
        Me.JnLabelJNFileName.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2007
        Me.JnLabelJNFileName.TabIndex = 33
        Me.JnLabelJNFileName.Text = "File Name:"
        '
        'Highlighter1
        '
        Me.Highlighter1.ContainerControl = Me
        Me.Highlighter1.FocusHighlightColor = DevComponents.DotNetBar.Validator.eHighlightColor.Red
        Me.Highlighter1.LicenseKey = "YOUR-DOTNETBAR-LICENSE-KEY"
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.FileName = "OpenFileDialog1"
        '
        'frmMireNiaAdminReportsEditor
        '
        Me.AcceptButton = Me.JnButtonOK
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(194, Byte), Integer), CType(CType(217, Byte), Integer), CType(CType(247, Byte), Integer))
        Me.CancelButton = Me.JnButtonCancel
        Me.CaptionFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ClientSize = New System.Drawing.Size(626, 281)
        Me.ControlBox = False
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.Panel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmMireNiaAdminReportsEditor"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Report Editor"
        Me.Panel1.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents ReflectionImage1 As DevComponents.DotNetBar.Controls.ReflectionImage
    Friend WithEvents JnButtonCancel As jnWindowsControlsLibrary.jnButtonControl
    Friend WithEvents JnButtonOK As jnWindowsControlsLibrary.jnButtonControl
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents TextBoxFileName As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents JnLabelJNFileName As jnWindowsControlsLibrary.jnLabelControl
    Friend WithEvents JnButtonEmail As jnWindowsControlsLibrary.jnButtonControl
    Friend WithEvents TextBoxDescription As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents JnLabelJNDescription As jnWindowsControlsLibrary.jnLabelControl
    Friend WithEvents Highlighter1 As DevComponents.DotNetBar.Validator.Highlighter
    Friend WithEvents TextBoxReportTags As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents JnLabelJNReportTags As jnWindowsControlsLibrary.jnLabelControl
    Friend WithEvents TextBoxName As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents JnLabelJNName As jnWindowsControlsLibrary.jnLabelControl
    Friend WithEvents JnLabelJNReportType As jnWindowsControlsLibrary.jnLabelControl
    Friend WithEvents JnButtonBrowseReport As jnWindowsControlsLibrary.jnButtonControl
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents ComboBoxTypes As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents ComboItemBoolean As DevComponents.Editors.ComboItem
    Friend WithEvents ComboItemDate As DevComponents.Editors.ComboItem
    Friend WithEvents ComboItemDateTime As DevComponents.Editors.ComboItem
    Friend WithEvents ComboItemNumeric As DevComponents.Editors.ComboItem
    Friend WithEvents ComboItemString As DevComponents.Editors.ComboItem
    Friend WithEvents ComboBoxReportTagsLookup As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents ComboItem1 As DevComponents.Editors.ComboItem
    Friend WithEvents ComboItem2 As DevComponents.Editors.ComboItem
    Friend WithEvents ComboItem3 As DevComponents.Editors.ComboItem
    Friend WithEvents ComboItem4 As DevComponents.Editors.ComboItem
    Friend WithEvents ComboItem5 As DevComponents.Editors.ComboItem
    Friend WithEvents JnLabelTypeHelp1 As jnWindowsControlsLibrary.jnLabelControl
    Friend WithEvents JnLabelReportTagHelp1 As jnWindowsControlsLibrary.jnLabelControl
    Friend WithEvents JnButtonChooseActiveDirectoryGroups As jnWindowsControlsLibrary.jnButtonControl
End Class
