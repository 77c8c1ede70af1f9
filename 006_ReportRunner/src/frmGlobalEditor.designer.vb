Imports Report_Runner.ComponentRegistry

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmGlobalEditor
    Inherits DevComponents.DotNetBar.Office2007Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing Then
                If Not (components Is Nothing) Then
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmGlobalEditor))
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.ReflectionImage1 = New DevComponents.DotNetBar.Controls.ReflectionImage
        Me.JnButtonCancel = New jnWindowsControlsLibrary.jnButtonControl
        Me.JnButtonOK = New jnWindowsControlsLibrary.jnButtonControl
        Me.LabelParameterBurstNote = New System.Windows.Forms.Label
        Me.JnButtonTest = New jnWindowsControlsLibrary.jnButtonControl
        Me.JnButtonVBScriptHelp = New jnWindowsControlsLibrary.jnButtonControl
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.LabelWarningSQL = New DevComponents.DotNetBar.LabelX
        Me.LabelAnyDatabase = New DevComponents.DotNetBar.LabelX
        Me.ButtonPasteODBCConnection1 = New System.Windows.Forms.Button
        Me.ButtonPasteSQLConnection1 = New System.Windows.Forms.Button
        Me.ComboBoxValueType = New DevComponents.DotNetBar.Controls.ComboBoxEx
        Me.ComboItemBoolean = New DevComponents.Editors.ComboItem
        Me.ComboItemDate = New DevComponents.Editors.ComboItem
        Me.ComboItemDateTime = New DevComponents.Editors.ComboItem
        Me.ComboItemNumeric = New DevComponents.Editors.ComboItem
        Me.ComboItemString = New DevComponents.Editors.ComboItem
        Me.TextBoxMacroName = New DevComponents.DotNetBar.Controls.TextBoxX
        Me.JnLabelGEName = New jnWindowsControlsLibrary.jnLabelControl
        Me.JnLabelDataTypeGE = New jnWindowsControlsLibrary.jnLabelControl
        Me.TextBoxExpression = New DevComponents.DotNetBar.Controls.TextBoxX
        Me.JnLabelValueGE = New jnWindowsControlsLibrary.jnLabelControl
        Me.Highlighter1 = New DevComponents.DotNetBar.Validator.Highlighter
        Me.Panel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.Anchor = CType(SettingsReader.GetFlag(101148), System.Windows.Forms.AnchorStyles)
        Me.Panel1.BackColor = System.Drawing.Color.FromArgb(SettingsReader.GetFlag(101152), SettingsReader.GetFlag(101156), SettingsReader.GetFlag(101160))
        Me.Panel1.Controls.Add(Me.LabelParameterBurstNote)
        Me.Panel1.Controls.Add(Me.JnButtonVBScriptHelp)
        Me.Panel1.Controls.Add(Me.JnButtonTest)
        Me.Panel1.Controls.Add(Me.ReflectionImage1)
        Me.Panel1.Controls.Add(Me.JnButtonCancel)
        Me.Panel1.Controls.Add(Me.JnButtonOK)
        Me.Panel1.Location = New System.Drawing.Point(SettingsReader.GetFlag(101164), SettingsReader.GetFlag(101168))
        Me.Panel1.Margin = New System.Windows.Forms.Padding(SettingsReader.GetFlag(101172))
        Me.Panel1.Name = ResourceStrings.GetString(110103)
        Me.Panel1.Size = New System.Drawing.Size(SettingsReader.GetFlag(101176), SettingsReader.GetFlag(101180))
        Me.Panel1.TabIndex = SettingsReader.GetFlag(101184)
        '
        'LabelParameterBurstNote
        '
        Me.LabelParameterBurstNote.BackColor = System.Drawing.Color.FromArgb(SettingsReader.GetFlag(101188), SettingsReader.GetFlag(101192), SettingsReader.GetFlag(101196))
        Me.LabelParameterBurstNote.Location = New System.Drawing.Point(SettingsReader.GetFlag(101200), SettingsReader.GetFlag(101204))
        Me.LabelParameterBurstNote.Name = ResourceStrings.GetString(409563)
        Me.LabelParameterBurstNote.Size = New System.Drawing.Size(SettingsReader.GetFlag(101208), SettingsReader.GetFlag(101212))
        Me.LabelParameterBurstNote.TabIndex = SettingsReader.GetFlag(101216)
        Me.LabelParameterBurstNote.Text = ResourceStrings.GetString(409610)
        Me.LabelParameterBurstNote.TextAlign = CType(SettingsReader.GetFlag(101220), System.Drawing.ContentAlignment)
        Me.LabelParameterBurstNote.Visible = SettingsReader.GetFlag(101224) <> 0
        '
        'JnButtonVBScriptHelp
        '
        Me.JnButtonVBScriptHelp.AccessibleRole = CType(SettingsReader.GetFlag(101228), System.Windows.Forms.AccessibleRole)
        Me.JnButtonVBScriptHelp.Anchor = CType(SettingsReader.GetFlag(101232), System.Windows.Forms.AnchorStyles)
        Me.JnButtonVBScriptHelp.Color = CType(SettingsReader.GetFlag(101236), DevComponents.DotNetBar.eButtonColor)
        Me.JnButtonVBScriptHelp.Location = New System.Drawing.Point(SettingsReader.GetFlag(101240), SettingsReader.GetFlag(101244))
        Me.JnButtonVBScriptHelp.Name = ResourceStrings.GetString(409980)
        Me.JnButtonVBScriptHelp.Size = New System.Drawing.Size(SettingsReader.GetFlag(101248), SettingsReader.GetFlag(101252))
        Me.JnButtonVBScriptHelp.Style = CType(SettingsReader.GetFlag(101256), DevComponents.DotNetBar.eDotNetBarStyle)
        Me.JnButtonVBScriptHelp.TabIndex = SettingsReader.GetFlag(101260)
        Me.JnButtonVBScriptHelp.TabStop = SettingsReader.GetFlag(101264) <> 0
        Me.JnButtonVBScriptHelp.Text = ResourceStrings.GetString(410021)
        Me.JnButtonVBScriptHelp.Visible = SettingsReader.GetFlag(101268) <> 0
        '
        'JnButtonTest
        '
        Me.JnButtonTest.AccessibleRole = CType(SettingsReader.GetFlag(101272), System.Windows.Forms.AccessibleRole)
        Me.JnButtonTest.Anchor = CType(SettingsReader.GetFlag(101276), System.Windows.Forms.AnchorStyles)
        Me.JnButtonTest.Color = CType(SettingsReader.GetFlag(101280), DevComponents.DotNetBar.eButtonColor)
        Me.JnButtonTest.Location = New System.Drawing.Point(SettingsReader.GetFlag(101284), SettingsReader.GetFlag(101288))
        Me.JnButtonTest.Name = ResourceStrings.GetString(410068)
        Me.JnButtonTest.Size = New System.Drawing.Size(SettingsReader.GetFlag(101292), SettingsReader.GetFlag(101296))
        Me.JnButtonTest.Style = CType(SettingsReader.GetFlag(101300), DevComponents.DotNetBar.eDotNetBarStyle)
        Me.JnButtonTest.TabIndex = SettingsReader.GetFlag(101304)
        Me.JnButtonTest.Text = ResourceStrings.GetString(148402)
        Me.JnButtonTest.Visible = SettingsReader.GetFlag(101308) <> 0
        '
        'ReflectionImage1
        '
        Me.ReflectionImage1.Anchor = CType(SettingsReader.GetFlag(101312), System.Windows.Forms.AnchorStyles)
        '
        '
        '
        Me.ReflectionImage1.BackgroundStyle.Class = ""
        Me.ReflectionImage1.BackgroundStyle.CornerType = CType(SettingsReader.GetFlag(101316), DevComponents.DotNetBar.eCornerType)
        Me.ReflectionImage1.BackgroundStyle.TextAlignment = CType(SettingsReader.GetFlag(101320), DevComponents.DotNetBar.eStyleTextAlignment)
        Me.ReflectionImage1.Image = CType(resources.GetObject(ResourceStrings.GetString(110116)), System.Drawing.Image)
        Me.ReflectionImage1.Location = New System.Drawing.Point(SettingsReader.GetFlag(101324), SettingsReader.GetFlag(101328))
        Me.ReflectionImage1.Name = ResourceStrings.GetString(110161)
        Me.ReflectionImage1.Size = New System.Drawing.Size(SettingsReader.GetFlag(101332), SettingsReader.GetFlag(101336))
        Me.ReflectionImage1.TabIndex = SettingsReader.GetFlag(101340)
        '
        'JnButtonCancel
        '
        Me.JnButtonCancel.AccessibleRole = CType(SettingsReader.GetFlag(101344), System.Windows.Forms.AccessibleRole)
        Me.JnButtonCancel.Anchor = CType(SettingsReader.GetFlag(101348), System.Windows.Forms.AnchorStyles)
        Me.JnButtonCancel.Color = CType(SettingsReader.GetFlag(101352), DevComponents.DotNetBar.eButtonColor)
        Me.JnButtonCancel.DialogResult = CType(SettingsReader.GetFlag(101356), System.Windows.Forms.DialogResult)
        Me.JnButtonCancel.Location = New System.Drawing.Point(SettingsReader.GetFlag(101360), SettingsReader.GetFlag(101364))
        Me.JnButtonCancel.Name = ResourceStrings.GetString(110194)
        Me.JnButtonCancel.Size = New System.Drawing.Size(SettingsReader.GetFlag(101368), SettingsReader.GetFlag(101372))
        Me.JnButtonCancel.Style = CType(SettingsReader.GetFlag(101376), DevComponents.DotNetBar.eDotNetBarStyle)
        Me.JnButtonCancel.TabIndex = SettingsReader.GetFlag(101380)
        Me.JnButtonCancel.Text = ResourceStrings.GetString(114435)
        '
        'JnButtonOK
        '
        Me.JnButtonOK.AccessibleRole = CType(SettingsReader.GetFlag(101384), System.Windows.Forms.AccessibleRole)
        Me.JnButtonOK.Anchor = CType(SettingsReader.GetFlag(101388), System.Windows.Forms.AnchorStyles)
        Me.JnButtonOK.Color = CType(SettingsReader.GetFlag(101392), DevComponents.DotNetBar.eButtonColor)
        Me.JnButtonOK.Location = New System.Drawing.Point(SettingsReader.GetFlag(101396), SettingsReader.GetFlag(101400))
        Me.JnButtonOK.Name = ResourceStrings.GetString(163019)
        Me.JnButtonOK.Size = New System.Drawing.Size(SettingsReader.GetFlag(101404), SettingsReader.GetFlag(101408))
        Me.JnButtonOK.Style = CType(SettingsReader.GetFlag(101412), DevComponents.DotNetBar.eDotNetBarStyle)
        Me.JnButtonOK.TabIndex = SettingsReader.GetFlag(101416)
        Me.JnButtonOK.Text = ResourceStrings.GetString(158165)
        '
        'Panel2
        '
        Me.Panel2.Anchor = CType(SettingsReader.GetFlag(101420), System.Windows.Forms.AnchorStyles)
        Me.Panel2.BackColor = System.Drawing.Color.Transparent
        Me.Panel2.Controls.Add(Me.GroupBox1)
        Me.Panel2.Location = New System.Drawing.Point(SettingsReader.GetFlag(101424), SettingsReader.GetFlag(101428))
        Me.Panel2.Name = ResourceStrings.GetString(115688)
        Me.Panel2.Size = New System.Drawing.Size(SettingsReader.GetFlag(101432), SettingsReader.GetFlag(101436))
        Me.Panel2.TabIndex = SettingsReader.GetFlag(101440)
        '
        'GroupBox1
        '
        Me.GroupBox1.Anchor = CType(SettingsReader.GetFlag(101444), System.Windows.Forms.AnchorStyles)
        Me.GroupBox1.Controls.Add(Me.LabelWarningSQL)
        Me.GroupBox1.Controls.Add(Me.LabelAnyDatabase)
        Me.GroupBox1.Controls.Add(Me.ButtonPasteODBCConnection1)
        Me.GroupBox1.Controls.Add(Me.ButtonPasteSQLConnection1)
        Me.GroupBox1.Controls.Add(Me.ComboBoxValueType)
        Me.GroupBox1.Controls.Add(Me.TextBoxExpression)
        Me.GroupBox1.Controls.Add(Me.JnLabelValueGE)
        Me.GroupBox1.Controls.Add(Me.JnLabelDataTypeGE)
        Me.GroupBox1.Controls.Add(Me.TextBoxMacroName)
        Me.GroupBox1.Controls.Add(Me.JnLabelGEName)
        Me.GroupBox1.Location = New System.Drawing.Point(SettingsReader.GetFlag(101448), SettingsReader.GetFlag(101452))
        Me.GroupBox1.Name = ResourceStrings.GetString(115743)
        Me.GroupBox1.Size = New System.Drawing.Size(SettingsReader.GetFlag(101456), SettingsReader.GetFlag(101460))
        Me.GroupBox1.TabIndex = SettingsReader.GetFlag(101464)
        Me.GroupBox1.TabStop = SettingsReader.GetFlag(101468) <> 0
        '
        'LabelWarningSQL
        '
        '
        '
        '
        Me.LabelWarningSQL.BackgroundStyle.Class = ""
        Me.LabelWarningSQL.BackgroundStyle.CornerType = CType(SettingsReader.GetFlag(101472), DevComponents.DotNetBar.eCornerType)
        Me.LabelWarningSQL.Font = New System.Drawing.Font(ResourceStrings.GetString(108912), SettingsReader.GetFloat(101476), CType(SettingsReader.GetFlag(101480), System.Drawing.FontStyle), CType(SettingsReader.GetFlag(101484), System.Drawing.GraphicsUnit), CType(SettingsReader.GetFlag(101488), Byte))
        Me.LabelWarningSQL.ForeColor = System.Drawing.Color.Black
        Me.LabelWarningSQL.Location = New System.Drawing.Point(SettingsReader.GetFlag(101492), SettingsReader.GetFlag(101496))
        Me.LabelWarningSQL.Name = ResourceStrings.GetString(410093)
        Me.LabelWarningSQL.Size = New System.Drawing.Size(SettingsReader.GetFlag(101500), SettingsReader.GetFlag(101504))
        Me.LabelWarningSQL.TabIndex = SettingsReader.GetFlag(101508)
        Me.LabelWarningSQL.TextLineAlignment = CType(SettingsReader.GetFlag(101512), System.Drawing.StringAlignment)
        Me.LabelWarningSQL.WordWrap = SettingsReader.GetFlag(101516) <> 0
        '
        'LabelAnyDatabase
        '
        '
        '
        '
        Me.LabelAnyDatabase.BackgroundStyle.Class = ""
        Me.LabelAnyDatabase.BackgroundStyle.CornerType = CType(SettingsReader.GetFlag(101520), DevComponents.DotNetBar.eCornerType)
        Me.LabelAnyDatabase.ForeColor = System.Drawing.Color.Black
        Me.LabelAnyDatabase.Location = New System.Drawing.Point(SettingsReader.GetFlag(101524), SettingsReader.GetFlag(101528))
        Me.LabelAnyDatabase.Name = ResourceStrings.GetString(229068)
        Me.LabelAnyDatabase.Size = New System.Drawing.Size(SettingsReader.GetFlag(101532), SettingsReader.GetFlag(101536))
        Me.LabelAnyDatabase.TabIndex = SettingsReader.GetFlag(101540)
        Me.LabelAnyDatabase.Text = ResourceStrings.GetString(410126)
        Me.LabelAnyDatabase.TextLineAlignment = CType(SettingsReader.GetFlag(101544), System.Drawing.StringAlignment)
        '
        'ButtonPasteODBCConnection1
        '
        Me.ButtonPasteODBCConnection1.ForeColor = System.Drawing.Color.FromArgb(SettingsReader.GetFlag(101548), SettingsReader.GetFlag(101552), SettingsReader.GetFlag(101556))
        Me.ButtonPasteODBCConnection1.Location = New System.Drawing.Point(SettingsReader.GetFlag(101560), SettingsReader.GetFlag(101564))
        Me.ButtonPasteODBCConnection1.Name = ResourceStrings.GetString(228964)
        Me.ButtonPasteODBCConnection1.Size = New System.Drawing.Size(SettingsReader.GetFlag(101568), SettingsReader.GetFlag(101572))
        Me.ButtonPasteODBCConnection1.TabIndex = SettingsReader.GetFlag(101576)
        Me.ButtonPasteODBCConnection1.TabStop = SettingsReader.GetFlag(101580) <> 0
        Me.ButtonPasteODBCConnection1.Text = ResourceStrings.GetString(228363)
        Me.ButtonPasteODBCConnection1.TextAlign = CType(SettingsReader.GetFlag(101584), System.Drawing.ContentAlignment)
        Me.ButtonPasteODBCConnection1.UseVisualStyleBackColor = SettingsReader.GetFlag(101588) <> 0
        Me.ButtonPasteODBCConnection1.Visible = SettingsReader.GetFlag(101592) <> 0
        '
        'ButtonPasteSQLConnection1
        '
        Me.ButtonPasteSQLConnection1.ForeColor = System.Drawing.Color.FromArgb(SettingsReader.GetFlag(101596), SettingsReader.GetFlag(101600), SettingsReader.GetFlag(101604))
        Me.ButtonPasteSQLConnection1.Location = New System.Drawing.Point(SettingsReader.GetFlag(101608), SettingsReader.GetFlag(101612))
        Me.ButtonPasteSQLConnection1.Name = ResourceStrings.GetString(229017)
        Me.ButtonPasteSQLConnection1.Size = New System.Drawing.Size(SettingsReader.GetFlag(101616), SettingsReader.GetFlag(101620))
        Me.ButtonPasteSQLConnection1.TabIndex = SettingsReader.GetFlag(101624)
        Me.ButtonPasteSQLConnection1.TabStop = SettingsReader.GetFlag(101628) <> 0
        Me.ButtonPasteSQLConnection1.Text = ResourceStrings.GetString(228497)
        Me.ButtonPasteSQLConnection1.TextAlign = CType(SettingsReader.GetFlag(101632), System.Drawing.ContentAlignment)
        Me.ButtonPasteSQLConnection1.UseVisualStyleBackColor = SettingsReader.GetFlag(101636) <> 0
        Me.ButtonPasteSQLConnection1.Visible = SettingsReader.GetFlag(101640) <> 0
        '
        'ComboBoxValueType
        '
        Me.ComboBoxValueType.DisplayMember = ResourceStrings.GetString(109834)
        Me.ComboBoxValueType.DrawMode = CType(SettingsReader.GetFlag(101644), System.Windows.Forms.DrawMode)
        Me.ComboBoxValueType.DropDownStyle = CType(SettingsReader.GetFlag(101648), System.Windows.Forms.ComboBoxStyle)
        Me.ComboBoxValueType.FormattingEnabled = SettingsReader.GetFlag(101652) <> 0
        Me.Highlighter1.SetHighlightOnFocus(Me.ComboBoxValueType, SettingsReader.GetFlag(101656) <> 0)
        Me.ComboBoxValueType.ItemHeight = SettingsReader.GetFlag(101660)
        Me.ComboBoxValueType.Items.AddRange(New Object() {Me.ComboItemBoolean, Me.ComboItemDate, Me.ComboItemDateTime, Me.ComboItemNumeric, Me.ComboItemString})
        Me.ComboBoxValueType.Location = New System.Drawing.Point(SettingsReader.GetFlag(101688), SettingsReader.GetFlag(101692))
        Me.ComboBoxValueType.Name = ResourceStrings.GetString(410344)
        Me.ComboBoxValueType.Size = New System.Drawing.Size(SettingsReader.GetFlag(101696), SettingsReader.GetFlag(101700))
        Me.ComboBoxValueType.Sorted = SettingsReader.GetFlag(101704) <> 0
        Me.ComboBoxValueType.Style = CType(SettingsReader.GetFlag(101708), DevComponents.DotNetBar.eDotNetBarStyle)
        Me.ComboBoxValueType.TabIndex = SettingsReader.GetFlag(101712)
        '
        'ComboItemBoolean
        '
        Me.ComboItemBoolean.Text = ResourceStrings.GetString(305744)
        '
        'ComboItemDate
        '
        Me.ComboItemDate.Text = ResourceStrings.GetString(305759)
        '
        'ComboItemDateTime
        '
        Me.ComboItemDateTime.Text = ResourceStrings.GetString(305768)
        '
        'ComboItemNumeric
        '
        Me.ComboItemNumeric.Text = ResourceStrings.GetString(305791)
        '
        'ComboItemString
        '
        Me.ComboItemString.Text = ResourceStrings.GetString(305806)
        '
        'TextBoxExpression
        '
        Me.TextBoxExpression.AcceptsReturn = SettingsReader.GetFlag(101716) <> 0
        Me.TextBoxExpression.Anchor = CType(SettingsReader.GetFlag(101720), System.Windows.Forms.AnchorStyles)
        '
        '
        '
        Me.TextBoxExpression.Border.Class = "TextBoxBorder"
        Me.TextBoxExpression.Border.CornerType = CType(SettingsReader.GetFlag(101724), DevComponents.DotNetBar.eCornerType)
        Me.Highlighter1.SetHighlightOnFocus(Me.TextBoxExpression, SettingsReader.GetFlag(101728) <> 0)
        Me.TextBoxExpression.Location = New System.Drawing.Point(SettingsReader.GetFlag(101732), SettingsReader.GetFlag(101736))
        Me.TextBoxExpression.MinimumSize = New System.Drawing.Size(SettingsReader.GetFlag(101740), SettingsReader.GetFlag(101744))
        Me.TextBoxExpression.Multiline = SettingsReader.GetFlag(101748) <> 0
        Me.TextBoxExpression.Name = ResourceStrings.GetString(410379)
        Me.TextBoxExpression.ScrollBars = CType(SettingsReader.GetFlag(101752), System.Windows.Forms.ScrollBars)
        Me.TextBoxExpression.Size = New System.Drawing.Size(SettingsReader.GetFlag(101756), SettingsReader.GetFlag(101760))
        Me.TextBoxExpression.TabIndex = SettingsReader.GetFlag(101764)
        Me.TextBoxExpression.WatermarkText = ResourceStrings.GetString(410414)
        '
        'JnLabelValueGE
        '
        Me.JnLabelValueGE.BackColor = System.Drawing.Color.Transparent
        '
        '
        '
        Me.JnLabelValueGE.BackgroundStyle.Class = ""
        Me.JnLabelValueGE.BackgroundStyle.CornerType = CType(SettingsReader.GetFlag(101768), DevComponents.DotNetBar.eCornerType)
        Me.JnLabelValueGE.Location = New System.Drawing.Point(SettingsReader.GetFlag(101772), SettingsReader.GetFlag(101776))
        Me.JnLabelValueGE.Name = ResourceStrings.GetString(243593)
        Me.JnLabelValueGE.Size = New System.Drawing.Size(SettingsReader.GetFlag(101780), SettingsReader.GetFlag(101784))
        Me.JnLabelValueGE.Style = CType(SettingsReader.GetFlag(101788), DevComponents.DotNetBar.eDotNetBarStyle)
        Me.JnLabelValueGE.TabIndex = SettingsReader.GetFlag(101792)
        Me.JnLabelValueGE.Text = ResourceStrings.GetString(410608)
        '
        'JnLabelDataTypeGE
        '
        Me.JnLabelDataTypeGE.BackColor = System.Drawing.Color.Transparent
        '
        '
        '
        Me.JnLabelDataTypeGE.BackgroundStyle.Class = ""
        Me.JnLabelDataTypeGE.BackgroundStyle.CornerType = CType(SettingsReader.GetFlag(101796), DevComponents.DotNetBar.eCornerType)
        Me.JnLabelDataTypeGE.Location = New System.Drawing.Point(SettingsReader.GetFlag(101800), SettingsReader.GetFlag(101804))
        Me.JnLabelDataTypeGE.Name = ResourceStrings.GetString(410623)
        Me.JnLabelDataTypeGE.Size = New System.Drawing.Size(SettingsReader.GetFlag(101808), SettingsReader.GetFlag(101812))
        Me.JnLabelDataTypeGE.Style = CType(SettingsReader.GetFlag(101816), DevComponents.DotNetBar.eDotNetBarStyle)
        Me.JnLabelDataTypeGE.TabIndex = SettingsReader.GetFlag(101820)
        Me.JnLabelDataTypeGE.Text = ResourceStrings.GetString(410658)
        '
        'TextBoxMacroName
        '
        Me.TextBoxMacroName.Anchor = CType(SettingsReader.GetFlag(101824), System.Windows.Forms.AnchorStyles)
        '
        '
        '
        Me.TextBoxMacroName.Border.Class = "TextBoxBorder"
        Me.TextBoxMacroName.Border.CornerType = CType(SettingsReader.GetFlag(101828), DevComponents.DotNetBar.eCornerType)
        Me.Highlighter1.SetHighlightOnFocus(Me.TextBoxMacroName, SettingsReader.GetFlag(101832) <> 0)
        Me.TextBoxMacroName.Location = New System.Drawing.Point(SettingsReader.GetFlag(101836), SettingsReader.GetFlag(101840))
        Me.TextBoxMacroName.MinimumSize = New System.Drawing.Size(SettingsReader.GetFlag(101844), SettingsReader.GetFlag(101848))
        Me.TextBoxMacroName.Name = ResourceStrings.GetString(410681)
        Me.TextBoxMacroName.Size = New System.Drawing.Size(SettingsReader.GetFlag(101852), SettingsReader.GetFlag(101856))
        Me.TextBoxMacroName.TabIndex = SettingsReader.GetFlag(101860)
        '
        'JnLabelGEName
        '
        Me.JnLabelGEName.BackColor = System.Drawing.Color.Transparent
        '
        '
        '
        Me.JnLabelGEName.BackgroundStyle.Class = ""
        Me.JnLabelGEName.BackgroundStyle.CornerType = CType(SettingsReader.GetFlag(101864), DevComponents.DotNetBar.eCornerType)
        Me.JnLabelGEName.Location = New System.Drawing.Point(SettingsReader.GetFlag(101868), SettingsReader.GetFlag(101872))
        Me.JnLabelGEName.Name = ResourceStrings.GetString(410714)
        Me.JnLabelGEName.Size = New System.Drawing.Size(SettingsReader.GetFlag(101876), SettingsReader.GetFlag(101880))
        Me.JnLabelGEName.Style = CType(SettingsReader.GetFlag(101884), DevComponents.DotNetBar.eDotNetBarStyle)
        Me.JnLabelGEName.TabIndex = SettingsReader.GetFlag(101888)
        Me.JnLabelGEName.Text = ResourceStrings.GetString(410741)
        '
        'Highlighter1
        '
        Me.Highlighter1.ContainerControl = Me
        Me.Highlighter1.FocusHighlightColor = CType(SettingsReader.GetFlag(101892), DevComponents.DotNetBar.Validator.eHighlightColor)
        Me.Highlighter1.LicenseKey = "YOUR-LICENSE-KEY"
        '
        'frmGlobalEditor
        '
        Me.AcceptButton = Me.JnButtonOK
        Me.AutoScaleDimensions = New System.Drawing.SizeF(SettingsReader.GetFloat(101896), SettingsReader.GetFloat(101900))
        Me.AutoScaleMode = CType(SettingsReader.GetFlag(101904), System.Windows.Forms.AutoScaleMode)
        Me.BackColor = System.Drawing.Color.FromArgb(SettingsReader.GetFlag(101908), SettingsReader.GetFlag(101912), SettingsReader.GetFlag(101916))
        Me.CancelButton = Me.JnButtonCancel
        Me.CaptionFont = New System.Drawing.Font(ResourceStrings.GetString(108912), SettingsReader.GetFloat(101920), CType(SettingsReader.GetFlag(101924), System.Drawing.FontStyle), CType(SettingsReader.GetFlag(101928), System.Drawing.GraphicsUnit), CType(SettingsReader.GetFlag(101932), Byte))
        Me.ClientSize = New System.Drawing.Size(SettingsReader.GetFlag(101936), SettingsReader.GetFlag(101940))
        Me.ControlBox = SettingsReader.GetFlag(101944) <> 0
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.Panel1)
        Me.FormBorderStyle = CType(SettingsReader.GetFlag(101948), System.Windows.Forms.FormBorderStyle)
        Me.MaximizeBox = SettingsReader.GetFlag(101952) <> 0
        Me.MinimizeBox = SettingsReader.GetFlag(101956) <> 0
        Me.Name = ResourceStrings.GetString(410754)
        Me.StartPosition = CType(SettingsReader.GetFlag(101960), System.Windows.Forms.FormStartPosition)
        Me.Text = ResourceStrings.GetString(306457)
        Me.Panel1.ResumeLayout(SettingsReader.GetFlag(101964) <> 0)
        Me.Panel2.ResumeLayout(SettingsReader.GetFlag(101968) <> 0)
        Me.GroupBox1.ResumeLayout(SettingsReader.GetFlag(101972) <> 0)
        Me.ResumeLayout(SettingsReader.GetFlag(101976) <> 0)

    End Sub
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents ComboItemBoolean As DevComponents.Editors.ComboItem
    Friend WithEvents ComboItemDate As DevComponents.Editors.ComboItem
    Friend WithEvents ComboItemDateTime As DevComponents.Editors.ComboItem
    Friend WithEvents ComboItemNumeric As DevComponents.Editors.ComboItem
    Friend WithEvents ComboItemString As DevComponents.Editors.ComboItem
    Friend WithEvents ReflectionImage1 As DevComponents.DotNetBar.Controls.ReflectionImage
    Friend WithEvents JnButtonCancel As jnWindowsControlsLibrary.jnButtonControl
    Friend WithEvents JnButtonOK As jnWindowsControlsLibrary.jnButtonControl
    Friend WithEvents TextBoxMacroName As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents JnLabelGEName As jnWindowsControlsLibrary.jnLabelControl
    Friend WithEvents JnButtonTest As jnWindowsControlsLibrary.jnButtonControl
    Friend WithEvents TextBoxExpression As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents JnLabelValueGE As jnWindowsControlsLibrary.jnLabelControl
    Friend WithEvents JnLabelDataTypeGE As jnWindowsControlsLibrary.jnLabelControl
    Friend WithEvents ComboBoxValueType As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents Highlighter1 As DevComponents.DotNetBar.Validator.Highlighter
    Friend WithEvents JnButtonVBScriptHelp As jnWindowsControlsLibrary.jnButtonControl
    Friend WithEvents ButtonPasteODBCConnection1 As System.Windows.Forms.Button
    Friend WithEvents ButtonPasteSQLConnection1 As System.Windows.Forms.Button
    Friend WithEvents LabelWarningSQL As DevComponents.DotNetBar.LabelX
    Friend WithEvents LabelParameterBurstNote As System.Windows.Forms.Label
    Friend WithEvents LabelAnyDatabase As DevComponents.DotNetBar.LabelX
End Class
