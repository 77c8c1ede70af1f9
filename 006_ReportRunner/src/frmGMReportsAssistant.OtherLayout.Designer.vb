Partial Class frmGMReportsAssistant
    Inherits DevComponents.DotNetBar.Office2007Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmGMReportsAssistant))
        Me.pnlButtons = New System.Windows.Forms.Panel()
        Me.riLogo = New DevComponents.DotNetBar.Controls.ReflectionImage()
        Me.btnCancel = New DevComponents.DotNetBar.ButtonX()
        Me.btnRun = New DevComponents.DotNetBar.ButtonX()
        Me.pnlDateRange = New System.Windows.Forms.Panel()
        Me.txtStartDate = New DevComponents.DotNetBar.Controls.MaskedTextBoxAdv()
        Me.txtEndDate = New DevComponents.DotNetBar.Controls.MaskedTextBoxAdv()
        Me.lblDateSeparator = New DevComponents.DotNetBar.LabelX()
        Me.rbDateOption1 = New System.Windows.Forms.RadioButton()
        Me.rbDateOption2 = New System.Windows.Forms.RadioButton()
        Me.rbDateOption3 = New System.Windows.Forms.RadioButton()
        Me.rbLastMonth = New System.Windows.Forms.RadioButton()
        Me.rbDateOption5 = New System.Windows.Forms.RadioButton()
        Me.rbDateOption6 = New System.Windows.Forms.RadioButton()
        Me.rbDateOption7 = New System.Windows.Forms.RadioButton()
        Me.rbDateOption8 = New System.Windows.Forms.RadioButton()
        Me.rbDateOption9 = New System.Windows.Forms.RadioButton()
        Me.rbDateOption10 = New System.Windows.Forms.RadioButton()
        Me.lblDateRange = New System.Windows.Forms.Label()
        Me.pnlOptions = New System.Windows.Forms.Panel()
        Me.pnlOutput = New System.Windows.Forms.Panel()
        Me.rbOutputOption1 = New System.Windows.Forms.RadioButton()
        Me.rbOutputOption2 = New System.Windows.Forms.RadioButton()
        Me.rbOutputOption3 = New System.Windows.Forms.RadioButton()
        Me.rbOutputOption4 = New System.Windows.Forms.RadioButton()
        Me.rbOutputOption5 = New System.Windows.Forms.RadioButton()
        Me.rbOutputOption6 = New System.Windows.Forms.RadioButton()
        Me.lblOutput = New System.Windows.Forms.Label()
        Me.chkOption1 = New System.Windows.Forms.CheckBox()
        Me.chkOption2 = New System.Windows.Forms.CheckBox()
        Me.lblOptions = New System.Windows.Forms.Label()
        Me.pnlButtons.SuspendLayout()
        Me.pnlDateRange.SuspendLayout()
        Me.pnlOptions.SuspendLayout()
        Me.pnlOutput.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnlButtons
        '
        Me.pnlButtons.BackColor = System.Drawing.Color.FromArgb(ComponentRegistry.SettingsReader.GetFlag(14220), ComponentRegistry.SettingsReader.GetFlag(14224), ComponentRegistry.SettingsReader.GetFlag(14228))
        Me.pnlButtons.Controls.Add(Me.riLogo)
        Me.pnlButtons.Controls.Add(Me.btnCancel)
        Me.pnlButtons.Controls.Add(Me.btnRun)
        Me.pnlButtons.Dock = CType(ComponentRegistry.SettingsReader.GetFlag(14232), System.Windows.Forms.DockStyle)
        Me.pnlButtons.Location = New System.Drawing.Point(ComponentRegistry.SettingsReader.GetFlag(14236), ComponentRegistry.SettingsReader.GetFlag(14240))
        Me.pnlButtons.Margin = New System.Windows.Forms.Padding(ComponentRegistry.SettingsReader.GetFlag(14244))
        Me.pnlButtons.Name = ComponentRegistry.ResourceStrings.GetString(110103)
        Me.pnlButtons.Size = New System.Drawing.Size(ComponentRegistry.SettingsReader.GetFlag(14248), ComponentRegistry.SettingsReader.GetFlag(14252))
        Me.pnlButtons.TabIndex = ComponentRegistry.SettingsReader.GetFlag(14256)
        '
        'riLogo
        '
        Me.riLogo.Anchor = CType(ComponentRegistry.SettingsReader.GetFlag(14260), System.Windows.Forms.AnchorStyles)
        Me.riLogo.BackgroundStyle.Class = ""
        Me.riLogo.BackgroundStyle.CornerType = CType(ComponentRegistry.SettingsReader.GetFlag(14264), DevComponents.DotNetBar.eCornerType)
        Me.riLogo.BackgroundStyle.TextAlignment = CType(ComponentRegistry.SettingsReader.GetFlag(14268), DevComponents.DotNetBar.eStyleTextAlignment)
        Me.riLogo.Image = My.Resources.AssistantLogo
        Me.riLogo.Location = New System.Drawing.Point(ComponentRegistry.SettingsReader.GetFlag(14272), ComponentRegistry.SettingsReader.GetFlag(14276))
        Me.riLogo.Name = ComponentRegistry.ResourceStrings.GetString(110161)
        Me.riLogo.Size = New System.Drawing.Size(ComponentRegistry.SettingsReader.GetFlag(14280), ComponentRegistry.SettingsReader.GetFlag(14284))
        Me.riLogo.TabIndex = ComponentRegistry.SettingsReader.GetFlag(14288)
        '
        'btnCancel
        '
        Me.btnCancel.AccessibleRole = CType(ComponentRegistry.SettingsReader.GetFlag(14292), System.Windows.Forms.AccessibleRole)
        Me.btnCancel.Anchor = CType(ComponentRegistry.SettingsReader.GetFlag(14296), System.Windows.Forms.AnchorStyles)
        Me.btnCancel.ColorTable = CType(ComponentRegistry.SettingsReader.GetFlag(14300), DevComponents.DotNetBar.eButtonColor)
        Me.btnCancel.DialogResult = CType(ComponentRegistry.SettingsReader.GetFlag(14304), System.Windows.Forms.DialogResult)
        Me.btnCancel.Location = New System.Drawing.Point(ComponentRegistry.SettingsReader.GetFlag(14308), ComponentRegistry.SettingsReader.GetFlag(14312))
        Me.btnCancel.Name = ComponentRegistry.ResourceStrings.GetString(139524)
        Me.btnCancel.Size = New System.Drawing.Size(ComponentRegistry.SettingsReader.GetFlag(14316), ComponentRegistry.SettingsReader.GetFlag(14320))
        Me.btnCancel.Style = CType(ComponentRegistry.SettingsReader.GetFlag(14324), DevComponents.DotNetBar.eDotNetBarStyle)
        Me.btnCancel.TabIndex = ComponentRegistry.SettingsReader.GetFlag(14328)
        Me.btnCancel.Text = ComponentRegistry.ResourceStrings.GetString(110223)
        '
        'btnRun
        '
        Me.btnRun.AccessibleRole = CType(ComponentRegistry.SettingsReader.GetFlag(14332), System.Windows.Forms.AccessibleRole)
        Me.btnRun.Anchor = CType(ComponentRegistry.SettingsReader.GetFlag(14336), System.Windows.Forms.AnchorStyles)
        Me.btnRun.ColorTable = CType(ComponentRegistry.SettingsReader.GetFlag(14340), DevComponents.DotNetBar.eButtonColor)
        Me.btnRun.Location = New System.Drawing.Point(ComponentRegistry.SettingsReader.GetFlag(14344), ComponentRegistry.SettingsReader.GetFlag(14348))
        Me.btnRun.Name = ComponentRegistry.ResourceStrings.GetString(139551)
        Me.btnRun.Size = New System.Drawing.Size(ComponentRegistry.SettingsReader.GetFlag(14352), ComponentRegistry.SettingsReader.GetFlag(14356))
        Me.btnRun.Style = CType(ComponentRegistry.SettingsReader.GetFlag(14360), DevComponents.DotNetBar.eDotNetBarStyle)
        Me.btnRun.TabIndex = ComponentRegistry.SettingsReader.GetFlag(14364)
        Me.btnRun.Text = ComponentRegistry.ResourceStrings.GetString(139576)
        '
        'pnlDateRange
        '
        Me.pnlDateRange.BorderStyle = CType(ComponentRegistry.SettingsReader.GetFlag(14368), System.Windows.Forms.BorderStyle)
        Me.pnlDateRange.Controls.Add(Me.txtStartDate)
        Me.pnlDateRange.Controls.Add(Me.txtEndDate)
        Me.pnlDateRange.Controls.Add(Me.lblDateSeparator)
        Me.pnlDateRange.Controls.Add(Me.rbDateOption1)
        Me.pnlDateRange.Controls.Add(Me.rbDateOption2)
        Me.pnlDateRange.Controls.Add(Me.rbDateOption3)
        Me.pnlDateRange.Controls.Add(Me.rbLastMonth)
        Me.pnlDateRange.Controls.Add(Me.rbDateOption5)
        Me.pnlDateRange.Controls.Add(Me.rbDateOption6)
        Me.pnlDateRange.Controls.Add(Me.rbDateOption7)
        Me.pnlDateRange.Controls.Add(Me.rbDateOption8)
        Me.pnlDateRange.Controls.Add(Me.rbDateOption9)
        Me.pnlDateRange.Controls.Add(Me.rbDateOption10)
        Me.pnlDateRange.Controls.Add(Me.lblDateRange)
        Me.pnlDateRange.Location = New System.Drawing.Point(ComponentRegistry.SettingsReader.GetFlag(14372), ComponentRegistry.SettingsReader.GetFlag(14376))
        Me.pnlDateRange.Name = ComponentRegistry.ResourceStrings.GetString(115688)
        Me.pnlDateRange.Size = New System.Drawing.Size(ComponentRegistry.SettingsReader.GetFlag(14380), ComponentRegistry.SettingsReader.GetFlag(14384))
        Me.pnlDateRange.TabIndex = ComponentRegistry.SettingsReader.GetFlag(14388)
        '
        'txtStartDate
        '
        Me.txtStartDate.BackgroundStyle.Class = ComponentRegistry.ResourceStrings.GetString(109884)
        Me.txtStartDate.BackgroundStyle.CornerType = CType(ComponentRegistry.SettingsReader.GetFlag(14392), DevComponents.DotNetBar.eCornerType)
        Me.txtStartDate.CutCopyMaskFormat = CType(ComponentRegistry.SettingsReader.GetFlag(14396), System.Windows.Forms.MaskFormat)
        Me.txtStartDate.InsertKeyMode = CType(ComponentRegistry.SettingsReader.GetFlag(14400), System.Windows.Forms.InsertKeyMode)
        Me.txtStartDate.Location = New System.Drawing.Point(ComponentRegistry.SettingsReader.GetFlag(14404), ComponentRegistry.SettingsReader.GetFlag(14408))
        Me.txtStartDate.Mask = ComponentRegistry.ResourceStrings.GetString(139585)
        Me.txtStartDate.Name = ComponentRegistry.ResourceStrings.GetString(139624)
        Me.txtStartDate.Size = New System.Drawing.Size(ComponentRegistry.SettingsReader.GetFlag(14412), ComponentRegistry.SettingsReader.GetFlag(14416))
        Me.txtStartDate.Style = CType(ComponentRegistry.SettingsReader.GetFlag(14420), DevComponents.DotNetBar.eDotNetBarStyle)
        Me.txtStartDate.TabIndex = ComponentRegistry.SettingsReader.GetFlag(14424)
        Me.txtStartDate.Text = ""
        Me.txtStartDate.TextAlign = CType(ComponentRegistry.SettingsReader.GetFlag(14428), System.Windows.Forms.HorizontalAlignment)
        Me.txtStartDate.TextMaskFormat = CType(ComponentRegistry.SettingsReader.GetFlag(14432), System.Windows.Forms.MaskFormat)
        '
        'txtEndDate
        '
        Me.txtEndDate.BackgroundStyle.Class = ComponentRegistry.ResourceStrings.GetString(109884)
        Me.txtEndDate.BackgroundStyle.CornerType = CType(ComponentRegistry.SettingsReader.GetFlag(14436), DevComponents.DotNetBar.eCornerType)
        Me.txtEndDate.CutCopyMaskFormat = CType(ComponentRegistry.SettingsReader.GetFlag(14440), System.Windows.Forms.MaskFormat)
        Me.txtEndDate.InsertKeyMode = CType(ComponentRegistry.SettingsReader.GetFlag(14444), System.Windows.Forms.InsertKeyMode)
        Me.txtEndDate.Location = New System.Drawing.Point(ComponentRegistry.SettingsReader.GetFlag(14448), ComponentRegistry.SettingsReader.GetFlag(14452))
        Me.txtEndDate.Mask = ComponentRegistry.ResourceStrings.GetString(139585)
        Me.txtEndDate.Name = ComponentRegistry.ResourceStrings.GetString(139663)
        Me.txtEndDate.Size = New System.Drawing.Size(ComponentRegistry.SettingsReader.GetFlag(14456), ComponentRegistry.SettingsReader.GetFlag(14460))
        Me.txtEndDate.Style = CType(ComponentRegistry.SettingsReader.GetFlag(14464), DevComponents.DotNetBar.eDotNetBarStyle)
        Me.txtEndDate.TabIndex = ComponentRegistry.SettingsReader.GetFlag(14468)
        Me.txtEndDate.Text = ""
        Me.txtEndDate.TextAlign = CType(ComponentRegistry.SettingsReader.GetFlag(14472), System.Windows.Forms.HorizontalAlignment)
        Me.txtEndDate.TextMaskFormat = CType(ComponentRegistry.SettingsReader.GetFlag(14476), System.Windows.Forms.MaskFormat)
        '
        'lblDateSeparator
        '
        Me.lblDateSeparator.BackgroundStyle.Class = ""
        Me.lblDateSeparator.BackgroundStyle.CornerType = CType(ComponentRegistry.SettingsReader.GetFlag(14480), DevComponents.DotNetBar.eCornerType)
        Me.lblDateSeparator.Location = New System.Drawing.Point(ComponentRegistry.SettingsReader.GetFlag(14484), ComponentRegistry.SettingsReader.GetFlag(14488))
        Me.lblDateSeparator.Name = ComponentRegistry.ResourceStrings.GetString(139706)
        Me.lblDateSeparator.Size = New System.Drawing.Size(ComponentRegistry.SettingsReader.GetFlag(14492), ComponentRegistry.SettingsReader.GetFlag(14496))
        Me.lblDateSeparator.TabIndex = ComponentRegistry.SettingsReader.GetFlag(14500)
        Me.lblDateSeparator.Text = ComponentRegistry.ResourceStrings.GetString(47622)
        Me.lblDateSeparator.TextAlignment = CType(ComponentRegistry.SettingsReader.GetFlag(14504), System.Drawing.StringAlignment)
        '
        'rbDateOption1
        '
        Me.rbDateOption1.AutoSize = ComponentRegistry.SettingsReader.GetFlag(14508) <> 0
        Me.rbDateOption1.Location = New System.Drawing.Point(ComponentRegistry.SettingsReader.GetFlag(14512), ComponentRegistry.SettingsReader.GetFlag(14516))
        Me.rbDateOption1.Name = ComponentRegistry.ResourceStrings.GetString(139721)
        Me.rbDateOption1.Size = New System.Drawing.Size(ComponentRegistry.SettingsReader.GetFlag(14520), ComponentRegistry.SettingsReader.GetFlag(14524))
        Me.rbDateOption1.TabIndex = ComponentRegistry.SettingsReader.GetFlag(14528)
        Me.rbDateOption1.Text = ComponentRegistry.ResourceStrings.GetString(139764)
        Me.rbDateOption1.UseVisualStyleBackColor = ComponentRegistry.SettingsReader.GetFlag(14532) <> 0
        '
        'rbDateOption2
        '
        Me.rbDateOption2.AutoSize = ComponentRegistry.SettingsReader.GetFlag(14536) <> 0
        Me.rbDateOption2.Location = New System.Drawing.Point(ComponentRegistry.SettingsReader.GetFlag(14540), ComponentRegistry.SettingsReader.GetFlag(14544))
        Me.rbDateOption2.Name = ComponentRegistry.ResourceStrings.GetString(139785)
        Me.rbDateOption2.Size = New System.Drawing.Size(ComponentRegistry.SettingsReader.GetFlag(14548), ComponentRegistry.SettingsReader.GetFlag(14552))
        Me.rbDateOption2.TabIndex = ComponentRegistry.SettingsReader.GetFlag(14556)
        Me.rbDateOption2.Text = ComponentRegistry.ResourceStrings.GetString(139824)
        Me.rbDateOption2.UseVisualStyleBackColor = ComponentRegistry.SettingsReader.GetFlag(14560) <> 0
        '
        'rbDateOption3
        '
        Me.rbDateOption3.AutoSize = ComponentRegistry.SettingsReader.GetFlag(14564) <> 0
        Me.rbDateOption3.Location = New System.Drawing.Point(ComponentRegistry.SettingsReader.GetFlag(14568), ComponentRegistry.SettingsReader.GetFlag(14572))
        Me.rbDateOption3.Name = ComponentRegistry.ResourceStrings.GetString(139843)
        Me.rbDateOption3.Size = New System.Drawing.Size(ComponentRegistry.SettingsReader.GetFlag(14576), ComponentRegistry.SettingsReader.GetFlag(14580))
        Me.rbDateOption3.TabIndex = ComponentRegistry.SettingsReader.GetFlag(14584)
        Me.rbDateOption3.Text = ComponentRegistry.ResourceStrings.GetString(139882)
        Me.rbDateOption3.UseVisualStyleBackColor = ComponentRegistry.SettingsReader.GetFlag(14588) <> 0
        '
        'rbLastMonth
        '
        Me.rbLastMonth.AutoSize = ComponentRegistry.SettingsReader.GetFlag(14592) <> 0
        Me.rbLastMonth.Location = New System.Drawing.Point(ComponentRegistry.SettingsReader.GetFlag(14596), ComponentRegistry.SettingsReader.GetFlag(14600))
        Me.rbLastMonth.Name = ComponentRegistry.ResourceStrings.GetString(139901)
        Me.rbLastMonth.Size = New System.Drawing.Size(ComponentRegistry.SettingsReader.GetFlag(14604), ComponentRegistry.SettingsReader.GetFlag(14608))
        Me.rbLastMonth.TabIndex = ComponentRegistry.SettingsReader.GetFlag(14612)
        Me.rbLastMonth.Text = ComponentRegistry.ResourceStrings.GetString(139942)
        Me.rbLastMonth.UseVisualStyleBackColor = ComponentRegistry.SettingsReader.GetFlag(14616) <> 0
        '
        'rbDateOption5
        '
        Me.rbDateOption5.AutoSize = ComponentRegistry.SettingsReader.GetFlag(14620) <> 0
        Me.rbDateOption5.Location = New System.Drawing.Point(ComponentRegistry.SettingsReader.GetFlag(14624), ComponentRegistry.SettingsReader.GetFlag(14628))
        Me.rbDateOption5.Name = ComponentRegistry.ResourceStrings.GetString(139963)
        Me.rbDateOption5.Size = New System.Drawing.Size(ComponentRegistry.SettingsReader.GetFlag(14632), ComponentRegistry.SettingsReader.GetFlag(14636))
        Me.rbDateOption5.TabIndex = ComponentRegistry.SettingsReader.GetFlag(14640)
        Me.rbDateOption5.Text = ComponentRegistry.ResourceStrings.GetString(140004)
        Me.rbDateOption5.UseVisualStyleBackColor = ComponentRegistry.SettingsReader.GetFlag(14644) <> 0
        '
        'rbDateOption6
        '
        Me.rbDateOption6.AutoSize = ComponentRegistry.SettingsReader.GetFlag(14648) <> 0
        Me.rbDateOption6.Location = New System.Drawing.Point(ComponentRegistry.SettingsReader.GetFlag(14652), ComponentRegistry.SettingsReader.GetFlag(14656))
        Me.rbDateOption6.Name = ComponentRegistry.ResourceStrings.GetString(140025)
        Me.rbDateOption6.Size = New System.Drawing.Size(ComponentRegistry.SettingsReader.GetFlag(14660), ComponentRegistry.SettingsReader.GetFlag(14664))
        Me.rbDateOption6.TabIndex = ComponentRegistry.SettingsReader.GetFlag(14668)
        Me.rbDateOption6.Text = ComponentRegistry.ResourceStrings.GetString(140064)
        Me.rbDateOption6.UseVisualStyleBackColor = ComponentRegistry.SettingsReader.GetFlag(14672) <> 0
        '
        'rbDateOption7
        '
        Me.rbDateOption7.AutoSize = ComponentRegistry.SettingsReader.GetFlag(14676) <> 0
        Me.rbDateOption7.Location = New System.Drawing.Point(ComponentRegistry.SettingsReader.GetFlag(14680), ComponentRegistry.SettingsReader.GetFlag(14684))
        Me.rbDateOption7.Name = ComponentRegistry.ResourceStrings.GetString(140083)
        Me.rbDateOption7.Size = New System.Drawing.Size(ComponentRegistry.SettingsReader.GetFlag(14688), ComponentRegistry.SettingsReader.GetFlag(14692))
        Me.rbDateOption7.TabIndex = ComponentRegistry.SettingsReader.GetFlag(14696)
        Me.rbDateOption7.Text = ComponentRegistry.ResourceStrings.GetString(140122)
        Me.rbDateOption7.UseVisualStyleBackColor = ComponentRegistry.SettingsReader.GetFlag(14700) <> 0
        '
        'rbDateOption8
        '
        Me.rbDateOption8.AutoSize = ComponentRegistry.SettingsReader.GetFlag(14704) <> 0
        Me.rbDateOption8.Location = New System.Drawing.Point(ComponentRegistry.SettingsReader.GetFlag(14708), ComponentRegistry.SettingsReader.GetFlag(14712))
        Me.rbDateOption8.Name = ComponentRegistry.ResourceStrings.GetString(140141)
        Me.rbDateOption8.Size = New System.Drawing.Size(ComponentRegistry.SettingsReader.GetFlag(14716), ComponentRegistry.SettingsReader.GetFlag(14720))
        Me.rbDateOption8.TabIndex = ComponentRegistry.SettingsReader.GetFlag(14724)
        Me.rbDateOption8.Text = ComponentRegistry.ResourceStrings.GetString(140186)
        Me.rbDateOption8.UseVisualStyleBackColor = ComponentRegistry.SettingsReader.GetFlag(14728) <> 0
        '
        'rbDateOption9
        '
        Me.rbDateOption9.AutoSize = ComponentRegistry.SettingsReader.GetFlag(14732) <> 0
        Me.rbDateOption9.Location = New System.Drawing.Point(ComponentRegistry.SettingsReader.GetFlag(14736), ComponentRegistry.SettingsReader.GetFlag(14740))
        Me.rbDateOption9.Name = ComponentRegistry.ResourceStrings.GetString(140213)
        Me.rbDateOption9.Size = New System.Drawing.Size(ComponentRegistry.SettingsReader.GetFlag(14744), ComponentRegistry.SettingsReader.GetFlag(14748))
        Me.rbDateOption9.TabIndex = ComponentRegistry.SettingsReader.GetFlag(14752)
        Me.rbDateOption9.Text = ComponentRegistry.ResourceStrings.GetString(140254)
        Me.rbDateOption9.UseVisualStyleBackColor = ComponentRegistry.SettingsReader.GetFlag(14756) <> 0
        '
        'rbDateOption10
        '
        Me.rbDateOption10.AutoSize = ComponentRegistry.SettingsReader.GetFlag(14760) <> 0
        Me.rbDateOption10.Checked = ComponentRegistry.SettingsReader.GetFlag(14764) <> 0
        Me.rbDateOption10.Location = New System.Drawing.Point(ComponentRegistry.SettingsReader.GetFlag(14768), ComponentRegistry.SettingsReader.GetFlag(14772))
        Me.rbDateOption10.Name = ComponentRegistry.ResourceStrings.GetString(140273)
        Me.rbDateOption10.Size = New System.Drawing.Size(ComponentRegistry.SettingsReader.GetFlag(14776), ComponentRegistry.SettingsReader.GetFlag(14780))
        Me.rbDateOption10.TabIndex = ComponentRegistry.SettingsReader.GetFlag(14784)
        Me.rbDateOption10.TabStop = ComponentRegistry.SettingsReader.GetFlag(14788) <> 0
        Me.rbDateOption10.Text = ComponentRegistry.ResourceStrings.GetString(140306)
        Me.rbDateOption10.UseVisualStyleBackColor = ComponentRegistry.SettingsReader.GetFlag(14792) <> 0
        '
        'lblDateRange
        '
        Me.lblDateRange.AutoSize = ComponentRegistry.SettingsReader.GetFlag(14796) <> 0
        Me.lblDateRange.Font = New System.Drawing.Font(ComponentRegistry.ResourceStrings.GetString(108912), ComponentRegistry.SettingsReader.GetFloat(14800), CType(ComponentRegistry.SettingsReader.GetFlag(14804), System.Drawing.FontStyle), CType(ComponentRegistry.SettingsReader.GetFlag(14808), System.Drawing.GraphicsUnit), CByte(ComponentRegistry.SettingsReader.GetFlag(14812)))
        Me.lblDateRange.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.lblDateRange.Location = New System.Drawing.Point(ComponentRegistry.SettingsReader.GetFlag(14816), ComponentRegistry.SettingsReader.GetFlag(14820))
        Me.lblDateRange.Name = ComponentRegistry.ResourceStrings.GetString(140317)
        Me.lblDateRange.Size = New System.Drawing.Size(ComponentRegistry.SettingsReader.GetFlag(14824), ComponentRegistry.SettingsReader.GetFlag(14828))
        Me.lblDateRange.TabIndex = ComponentRegistry.SettingsReader.GetFlag(14832)
        Me.lblDateRange.Text = ComponentRegistry.ResourceStrings.GetString(140334)
        '
        'pnlOptions
        '
        Me.pnlOptions.BorderStyle = CType(ComponentRegistry.SettingsReader.GetFlag(14836), System.Windows.Forms.BorderStyle)
        Me.pnlOptions.Controls.Add(Me.pnlOutput)
        Me.pnlOptions.Controls.Add(Me.chkOption1)
        Me.pnlOptions.Controls.Add(Me.chkOption2)
        Me.pnlOptions.Controls.Add(Me.lblOptions)
        Me.pnlOptions.Location = New System.Drawing.Point(ComponentRegistry.SettingsReader.GetFlag(14840), ComponentRegistry.SettingsReader.GetFlag(14844))
        Me.pnlOptions.Name = ComponentRegistry.ResourceStrings.GetString(140363)
        Me.pnlOptions.Size = New System.Drawing.Size(ComponentRegistry.SettingsReader.GetFlag(14848), ComponentRegistry.SettingsReader.GetFlag(14852))
        Me.pnlOptions.TabIndex = ComponentRegistry.SettingsReader.GetFlag(14856)
        '
        'pnlOutput
        '
        Me.pnlOutput.BorderStyle = CType(ComponentRegistry.SettingsReader.GetFlag(14860), System.Windows.Forms.BorderStyle)
        Me.pnlOutput.Controls.Add(Me.rbOutputOption1)
        Me.pnlOutput.Controls.Add(Me.rbOutputOption2)
        Me.pnlOutput.Controls.Add(Me.rbOutputOption3)
        Me.pnlOutput.Controls.Add(Me.rbOutputOption4)
        Me.pnlOutput.Controls.Add(Me.rbOutputOption5)
        Me.pnlOutput.Controls.Add(Me.rbOutputOption6)
        Me.pnlOutput.Controls.Add(Me.lblOutput)
        Me.pnlOutput.Location = New System.Drawing.Point(ComponentRegistry.SettingsReader.GetFlag(14864), ComponentRegistry.SettingsReader.GetFlag(14868))
        Me.pnlOutput.Name = ComponentRegistry.ResourceStrings.GetString(140376)
        Me.pnlOutput.Size = New System.Drawing.Size(ComponentRegistry.SettingsReader.GetFlag(14872), ComponentRegistry.SettingsReader.GetFlag(14876))
        Me.pnlOutput.TabIndex = ComponentRegistry.SettingsReader.GetFlag(14880)
        '
        'rbOutputOption1
        '
        Me.rbOutputOption1.AutoSize = ComponentRegistry.SettingsReader.GetFlag(14884) <> 0
        Me.rbOutputOption1.Location = New System.Drawing.Point(ComponentRegistry.SettingsReader.GetFlag(14888), ComponentRegistry.SettingsReader.GetFlag(14892))
        Me.rbOutputOption1.Name = ComponentRegistry.ResourceStrings.GetString(140389)
        Me.rbOutputOption1.Size = New System.Drawing.Size(ComponentRegistry.SettingsReader.GetFlag(14896), ComponentRegistry.SettingsReader.GetFlag(14900))
        Me.rbOutputOption1.TabIndex = ComponentRegistry.SettingsReader.GetFlag(14904)
        Me.rbOutputOption1.Text = ComponentRegistry.ResourceStrings.GetString(140432)
        Me.rbOutputOption1.UseVisualStyleBackColor = ComponentRegistry.SettingsReader.GetFlag(14908) <> 0
        '
        'rbOutputOption2
        '
        Me.rbOutputOption2.AutoSize = ComponentRegistry.SettingsReader.GetFlag(14912) <> 0
        Me.rbOutputOption2.Location = New System.Drawing.Point(ComponentRegistry.SettingsReader.GetFlag(14916), ComponentRegistry.SettingsReader.GetFlag(14920))
        Me.rbOutputOption2.Name = ComponentRegistry.ResourceStrings.GetString(140457)
        Me.rbOutputOption2.Size = New System.Drawing.Size(ComponentRegistry.SettingsReader.GetFlag(14924), ComponentRegistry.SettingsReader.GetFlag(14928))
        Me.rbOutputOption2.TabIndex = ComponentRegistry.SettingsReader.GetFlag(14932)
        Me.rbOutputOption2.Text = ComponentRegistry.ResourceStrings.GetString(140500)
        Me.rbOutputOption2.UseVisualStyleBackColor = ComponentRegistry.SettingsReader.GetFlag(14936) <> 0
        '
        'rbOutputOption3
        '
        Me.rbOutputOption3.AutoSize = ComponentRegistry.SettingsReader.GetFlag(14940) <> 0
        Me.rbOutputOption3.Location = New System.Drawing.Point(ComponentRegistry.SettingsReader.GetFlag(14944), ComponentRegistry.SettingsReader.GetFlag(14948))
        Me.rbOutputOption3.Name = ComponentRegistry.ResourceStrings.GetString(140525)
        Me.rbOutputOption3.Size = New System.Drawing.Size(ComponentRegistry.SettingsReader.GetFlag(14952), ComponentRegistry.SettingsReader.GetFlag(14956))
        Me.rbOutputOption3.TabIndex = ComponentRegistry.SettingsReader.GetFlag(14960)
        Me.rbOutputOption3.Text = ComponentRegistry.ResourceStrings.GetString(140568)
        Me.rbOutputOption3.UseVisualStyleBackColor = ComponentRegistry.SettingsReader.GetFlag(14964) <> 0
        '
        'rbOutputOption4
        '
        Me.rbOutputOption4.AutoSize = ComponentRegistry.SettingsReader.GetFlag(14968) <> 0
        Me.rbOutputOption4.Location = New System.Drawing.Point(ComponentRegistry.SettingsReader.GetFlag(14972), ComponentRegistry.SettingsReader.GetFlag(14976))
        Me.rbOutputOption4.Name = ComponentRegistry.ResourceStrings.GetString(140593)
        Me.rbOutputOption4.Size = New System.Drawing.Size(ComponentRegistry.SettingsReader.GetFlag(14980), ComponentRegistry.SettingsReader.GetFlag(14984))
        Me.rbOutputOption4.TabIndex = ComponentRegistry.SettingsReader.GetFlag(14988)
        Me.rbOutputOption4.Text = ComponentRegistry.ResourceStrings.GetString(140632)
        Me.rbOutputOption4.UseVisualStyleBackColor = ComponentRegistry.SettingsReader.GetFlag(14992) <> 0
        '
        'rbOutputOption5
        '
        Me.rbOutputOption5.AutoSize = ComponentRegistry.SettingsReader.GetFlag(14996) <> 0
        Me.rbOutputOption5.Location = New System.Drawing.Point(ComponentRegistry.SettingsReader.GetFlag(15000), ComponentRegistry.SettingsReader.GetFlag(15004))
        Me.rbOutputOption5.Name = ComponentRegistry.ResourceStrings.GetString(140653)
        Me.rbOutputOption5.Size = New System.Drawing.Size(ComponentRegistry.SettingsReader.GetFlag(15008), ComponentRegistry.SettingsReader.GetFlag(15012))
        Me.rbOutputOption5.TabIndex = ComponentRegistry.SettingsReader.GetFlag(15016)
        Me.rbOutputOption5.Text = ComponentRegistry.ResourceStrings.GetString(140696)
        Me.rbOutputOption5.UseVisualStyleBackColor = ComponentRegistry.SettingsReader.GetFlag(15020) <> 0
        '
        'rbOutputOption6
        '
        Me.rbOutputOption6.AutoSize = ComponentRegistry.SettingsReader.GetFlag(15024) <> 0
        Me.rbOutputOption6.Checked = ComponentRegistry.SettingsReader.GetFlag(15028) <> 0
        Me.rbOutputOption6.Location = New System.Drawing.Point(ComponentRegistry.SettingsReader.GetFlag(15032), ComponentRegistry.SettingsReader.GetFlag(15036))
        Me.rbOutputOption6.Name = ComponentRegistry.ResourceStrings.GetString(140721)
        Me.rbOutputOption6.Size = New System.Drawing.Size(ComponentRegistry.SettingsReader.GetFlag(15040), ComponentRegistry.SettingsReader.GetFlag(15044))
        Me.rbOutputOption6.TabIndex = ComponentRegistry.SettingsReader.GetFlag(15048)
        Me.rbOutputOption6.TabStop = ComponentRegistry.SettingsReader.GetFlag(15052) <> 0
        Me.rbOutputOption6.Text = ComponentRegistry.ResourceStrings.GetString(140760)
        Me.rbOutputOption6.UseVisualStyleBackColor = ComponentRegistry.SettingsReader.GetFlag(15056) <> 0
        '
        'lblOutput
        '
        Me.lblOutput.AutoSize = ComponentRegistry.SettingsReader.GetFlag(15060) <> 0
        Me.lblOutput.Font = New System.Drawing.Font(ComponentRegistry.ResourceStrings.GetString(108912), ComponentRegistry.SettingsReader.GetFloat(15064), CType(ComponentRegistry.SettingsReader.GetFlag(15068), System.Drawing.FontStyle), CType(ComponentRegistry.SettingsReader.GetFlag(15072), System.Drawing.GraphicsUnit), CByte(ComponentRegistry.SettingsReader.GetFlag(15076)))
        Me.lblOutput.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.lblOutput.Location = New System.Drawing.Point(ComponentRegistry.SettingsReader.GetFlag(15080), ComponentRegistry.SettingsReader.GetFlag(15084))
        Me.lblOutput.Name = ComponentRegistry.ResourceStrings.GetString(140781)
        Me.lblOutput.Size = New System.Drawing.Size(ComponentRegistry.SettingsReader.GetFlag(15088), ComponentRegistry.SettingsReader.GetFlag(15092))
        Me.lblOutput.TabIndex = ComponentRegistry.SettingsReader.GetFlag(15096)
        Me.lblOutput.Text = ComponentRegistry.ResourceStrings.GetString(140794)
        '
        'chkOption1
        '
        Me.chkOption1.AutoSize = ComponentRegistry.SettingsReader.GetFlag(15100) <> 0
        Me.chkOption1.Checked = ComponentRegistry.SettingsReader.GetFlag(15104) <> 0
        Me.chkOption1.CheckState = CType(ComponentRegistry.SettingsReader.GetFlag(15108), System.Windows.Forms.CheckState)
        Me.chkOption1.Location = New System.Drawing.Point(ComponentRegistry.SettingsReader.GetFlag(15112), ComponentRegistry.SettingsReader.GetFlag(15116))
        Me.chkOption1.Name = ComponentRegistry.ResourceStrings.GetString(140813)
        Me.chkOption1.Size = New System.Drawing.Size(ComponentRegistry.SettingsReader.GetFlag(15120), ComponentRegistry.SettingsReader.GetFlag(15124))
        Me.chkOption1.TabIndex = ComponentRegistry.SettingsReader.GetFlag(15128)
        Me.chkOption1.Text = ComponentRegistry.ResourceStrings.GetString(140856)
        Me.chkOption1.UseVisualStyleBackColor = ComponentRegistry.SettingsReader.GetFlag(15132) <> 0
        '
        'chkOption2
        '
        Me.chkOption2.AutoSize = ComponentRegistry.SettingsReader.GetFlag(15136) <> 0
        Me.chkOption2.Checked = ComponentRegistry.SettingsReader.GetFlag(15140) <> 0
        Me.chkOption2.CheckState = CType(ComponentRegistry.SettingsReader.GetFlag(15144), System.Windows.Forms.CheckState)
        Me.chkOption2.Location = New System.Drawing.Point(ComponentRegistry.SettingsReader.GetFlag(15148), ComponentRegistry.SettingsReader.GetFlag(15152))
        Me.chkOption2.Name = ComponentRegistry.ResourceStrings.GetString(140885)
        Me.chkOption2.Size = New System.Drawing.Size(ComponentRegistry.SettingsReader.GetFlag(15156), ComponentRegistry.SettingsReader.GetFlag(15160))
        Me.chkOption2.TabIndex = ComponentRegistry.SettingsReader.GetFlag(15164)
        Me.chkOption2.Text = ComponentRegistry.ResourceStrings.GetString(140934)
        Me.chkOption2.UseVisualStyleBackColor = ComponentRegistry.SettingsReader.GetFlag(15168) <> 0
        '
        'lblOptions
        '
        Me.lblOptions.AutoSize = ComponentRegistry.SettingsReader.GetFlag(15172) <> 0
        Me.lblOptions.Font = New System.Drawing.Font(ComponentRegistry.ResourceStrings.GetString(108912), ComponentRegistry.SettingsReader.GetFloat(15176), CType(ComponentRegistry.SettingsReader.GetFlag(15180), System.Drawing.FontStyle), CType(ComponentRegistry.SettingsReader.GetFlag(15184), System.Drawing.GraphicsUnit), CByte(ComponentRegistry.SettingsReader.GetFlag(15188)))
        Me.lblOptions.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.lblOptions.Location = New System.Drawing.Point(ComponentRegistry.SettingsReader.GetFlag(15192), ComponentRegistry.SettingsReader.GetFlag(15196))
        Me.lblOptions.Name = ComponentRegistry.ResourceStrings.GetString(140969)
        Me.lblOptions.Size = New System.Drawing.Size(ComponentRegistry.SettingsReader.GetFlag(15200), ComponentRegistry.SettingsReader.GetFlag(15204))
        Me.lblOptions.TabIndex = ComponentRegistry.SettingsReader.GetFlag(15208)
        Me.lblOptions.Text = ComponentRegistry.ResourceStrings.GetString(140990)
        '
        'frmGMReportsAssistant
        '
        Me.AcceptButton = Me.btnRun
        Me.AutoScaleDimensions = New System.Drawing.SizeF(ComponentRegistry.SettingsReader.GetFloat(15212), ComponentRegistry.SettingsReader.GetFloat(15216))
        Me.AutoScaleMode = CType(ComponentRegistry.SettingsReader.GetFlag(15220), System.Windows.Forms.AutoScaleMode)
        Me.BackColor = System.Drawing.Color.FromArgb(ComponentRegistry.SettingsReader.GetFlag(15224), ComponentRegistry.SettingsReader.GetFlag(15228), ComponentRegistry.SettingsReader.GetFlag(15232))
        Me.CancelButton = Me.btnCancel
        Me.CaptionFont = New System.Drawing.Font(ComponentRegistry.ResourceStrings.GetString(108912), ComponentRegistry.SettingsReader.GetFloat(15236), CType(ComponentRegistry.SettingsReader.GetFlag(15240), System.Drawing.FontStyle), CType(ComponentRegistry.SettingsReader.GetFlag(15244), System.Drawing.GraphicsUnit), CByte(ComponentRegistry.SettingsReader.GetFlag(15248)))
        Me.ClientSize = New System.Drawing.Size(ComponentRegistry.SettingsReader.GetFlag(15252), ComponentRegistry.SettingsReader.GetFlag(15256))
        Me.ControlBox = ComponentRegistry.SettingsReader.GetFlag(15260) <> 0
        Me.Controls.Add(Me.pnlOptions)
        Me.Controls.Add(Me.pnlDateRange)
        Me.Controls.Add(Me.pnlButtons)
        Me.FormBorderStyle = CType(ComponentRegistry.SettingsReader.GetFlag(15264), System.Windows.Forms.FormBorderStyle)
        Me.Icon = CType(resources.GetObject(ComponentRegistry.ResourceStrings.GetString(110689)), System.Drawing.Icon)
        Me.MaximizeBox = ComponentRegistry.SettingsReader.GetFlag(15268) <> 0
        Me.MinimizeBox = ComponentRegistry.SettingsReader.GetFlag(15272) <> 0
        Me.Name = ComponentRegistry.ResourceStrings.GetString(141063)
        Me.SizeGripStyle = CType(ComponentRegistry.SettingsReader.GetFlag(15276), System.Windows.Forms.SizeGripStyle)
        Me.StartPosition = CType(ComponentRegistry.SettingsReader.GetFlag(15280), System.Windows.Forms.FormStartPosition)
        Me.Text = ComponentRegistry.ResourceStrings.GetString(141106)
        Me.pnlButtons.ResumeLayout(ComponentRegistry.SettingsReader.GetFlag(15284) <> 0)
        Me.pnlDateRange.ResumeLayout(ComponentRegistry.SettingsReader.GetFlag(15288) <> 0)
        Me.pnlDateRange.PerformLayout()
        Me.pnlOptions.ResumeLayout(ComponentRegistry.SettingsReader.GetFlag(15292) <> 0)
        Me.pnlOptions.PerformLayout()
        Me.pnlOutput.ResumeLayout(ComponentRegistry.SettingsReader.GetFlag(15296) <> 0)
        Me.pnlOutput.PerformLayout()
        Me.ResumeLayout(ComponentRegistry.SettingsReader.GetFlag(15300) <> 0)

    End Sub

End Class
