<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmParameters
    Inherits DevComponents.DotNetBar.Office2007Form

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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmParameters))
        Me.PanelBottom = New System.Windows.Forms.Panel()
        Me.JnButtonConstants = New jnWindowsControlsLibrary.jnButtonControl()
        Me.JnButtonExpressions = New jnWindowsControlsLibrary.jnButtonControl()
        Me.LabelBottomLeftYellowMessageBox = New System.Windows.Forms.Label()
        Me.ReflectionImage1 = New DevComponents.DotNetBar.Controls.ReflectionImage()
        Me.JnButtonCancel = New jnWindowsControlsLibrary.jnButtonControl()
        Me.JnButtonOK = New jnWindowsControlsLibrary.jnButtonControl()
        Me.PanelRecordSelection = New System.Windows.Forms.Panel()
        Me.JnLabelRecordSelectionHeader = New jnWindowsControlsLibrary.jnLabelControl()
        Me.PanelOther = New System.Windows.Forms.Panel()
        Me.JnLabelOtherParameters = New jnWindowsControlsLibrary.jnLabelControl()
        Me.JnLabelControlTopMessage = New jnWindowsControlsLibrary.jnLabelControl()
        Me.LabelXWhereAreMyExpressions = New DevComponents.DotNetBar.LabelX()
        Me.PanelBottom.SuspendLayout()
        Me.PanelRecordSelection.SuspendLayout()
        Me.PanelOther.SuspendLayout()
        Me.SuspendLayout()
        '
        'PanelBottom
        '
        Me.PanelBottom.BackColor = System.Drawing.Color.FromArgb(CType(CType(226, Byte), Integer), CType(CType(226, Byte), Integer), CType(CType(226, Byte), Integer))
        Me.PanelBottom.Controls.Add(Me.LabelXWhereAreMyExpressions)
        Me.PanelBottom.Controls.Add(Me.JnButtonConstants)
        Me.PanelBottom.Controls.Add(Me.JnButtonExpressions)
        Me.PanelBottom.Controls.Add(Me.LabelBottomLeftYellowMessageBox)
        Me.PanelBottom.Controls.Add(Me.ReflectionImage1)
        Me.PanelBottom.Controls.Add(Me.JnButtonCancel)
        Me.PanelBottom.Controls.Add(Me.JnButtonOK)
        Me.PanelBottom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.PanelBottom.Location = New System.Drawing.Point(0, 381)
        Me.PanelBottom.Margin = New System.Windows.Forms.Padding(0)
        Me.PanelBottom.MinimumSize = New System.Drawing.Size(0, 117)
        Me.PanelBottom.Name = "PanelBottom"
        Me.PanelBottom.Size = New System.Drawing.Size(1199, 117)
        Me.PanelBottom.TabIndex = 0
        '
        'JnButtonConstants
        '
        Me.JnButtonConstants.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.JnButtonConstants.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.JnButtonConstants.BackColor = System.Drawing.Color.FromArgb(CType(CType(226, Byte), Integer), CType(CType(226, Byte), Integer), CType(CType(226, Byte), Integer))
        Me.JnButtonConstants.ButtonColor = DevComponents.DotNetBar.eButtonColor.Magenta
        Me.JnButtonConstants.Location = New System.Drawing.Point(237, 25)
        Me.JnButtonConstants.Name = "JnButtonConstants"
        Me.JnButtonConstants.Size = New System.Drawing.Size(94, 23)
        Me.JnButtonConstants.Style = DevComponents.DotNetBar.eDotNetBarStyle.OfficeXP
        Me.JnButtonConstants.TabIndex = 17
        Me.JnButtonConstants.TabStop = False
        Me.JnButtonConstants.Text = "Constants"
        '
        'JnButtonExpressions
        '
        Me.JnButtonExpressions.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.JnButtonExpressions.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.JnButtonExpressions.BackColor = System.Drawing.Color.FromArgb(CType(CType(226, Byte), Integer), CType(CType(226, Byte), Integer), CType(CType(226, Byte), Integer))
        Me.JnButtonExpressions.ButtonColor = DevComponents.DotNetBar.eButtonColor.Magenta
        Me.JnButtonExpressions.Location = New System.Drawing.Point(762, 25)
        Me.JnButtonExpressions.Name = "JnButtonExpressions"
        Me.JnButtonExpressions.Size = New System.Drawing.Size(94, 23)
        Me.JnButtonExpressions.Style = DevComponents.DotNetBar.eDotNetBarStyle.OfficeXP
        Me.JnButtonExpressions.TabIndex = 18
        Me.JnButtonExpressions.TabStop = False
        Me.JnButtonExpressions.Text = "Expressions"
        '
        'LabelBottomLeftYellowMessageBox
        '
        Me.LabelBottomLeftYellowMessageBox.BackColor = System.Drawing.Color.FromArgb(CType(CType(253, Byte), Integer), CType(CType(212, Byte), Integer), CType(CType(42, Byte), Integer))
        Me.LabelBottomLeftYellowMessageBox.Location = New System.Drawing.Point(0, 42)
        Me.LabelBottomLeftYellowMessageBox.Name = "LabelBottomLeftYellowMessageBox"
        Me.LabelBottomLeftYellowMessageBox.Size = New System.Drawing.Size(1175, 56)
        Me.LabelBottomLeftYellowMessageBox.TabIndex = 16
        Me.LabelBottomLeftYellowMessageBox.Text = resources.GetString("LabelBottomLeftYellowMessageBox.Text")
        Me.LabelBottomLeftYellowMessageBox.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ReflectionImage1
        '
        Me.ReflectionImage1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        '
        '
        '
        Me.ReflectionImage1.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ReflectionImage1.BackgroundStyle.TextAlignment = DevComponents.DotNetBar.eStyleTextAlignment.Center
        Me.ReflectionImage1.Image = Global.Report_Runner.My.Resources.Resources.StretchyYellow2
        Me.ReflectionImage1.Location = New System.Drawing.Point(65, 49)
        Me.ReflectionImage1.Name = "ReflectionImage1"
        Me.ReflectionImage1.Size = New System.Drawing.Size(27, 20)
        Me.ReflectionImage1.TabIndex = 14
        '
        'JnButtonCancel
        '
        Me.JnButtonCancel.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.JnButtonCancel.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.JnButtonCancel.ButtonColor = DevComponents.DotNetBar.eButtonColor.Orange
        Me.JnButtonCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.JnButtonCancel.Location = New System.Drawing.Point(604, 56)
        Me.JnButtonCancel.Name = "JnButtonCancel"
        Me.JnButtonCancel.Size = New System.Drawing.Size(96, 45)
        Me.JnButtonCancel.Style = DevComponents.DotNetBar.eDotNetBarStyle.OfficeXP
        Me.JnButtonCancel.TabIndex = 11
        Me.JnButtonCancel.Text = "Cancel"
        '
        'JnButtonOK
        '
        Me.JnButtonOK.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.JnButtonOK.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.JnButtonOK.ButtonColor = DevComponents.DotNetBar.eButtonColor.Orange
        Me.JnButtonOK.Location = New System.Drawing.Point(721, 56)
        Me.JnButtonOK.Name = "JnButtonOK"
        Me.JnButtonOK.Size = New System.Drawing.Size(96, 45)
        Me.JnButtonOK.Style = DevComponents.DotNetBar.eDotNetBarStyle.OfficeXP
        Me.JnButtonOK.TabIndex = 10
        Me.JnButtonOK.Text = "OK"
        '
        'PanelRecordSelection
        '
        Me.PanelRecordSelection.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.PanelRecordSelection.BackColor = System.Drawing.Color.White
        Me.PanelRecordSelection.Controls.Add(Me.JnLabelRecordSelectionHeader)
        Me.PanelRecordSelection.Dock = System.Windows.Forms.DockStyle.Left
        Me.PanelRecordSelection.Location = New System.Drawing.Point(0, 30)
        Me.PanelRecordSelection.Name = "PanelRecordSelection"
        Me.PanelRecordSelection.Size = New System.Drawing.Size(510, 351)
        Me.PanelRecordSelection.TabIndex = 0
        '
        'JnLabelRecordSelectionHeader
        '
        Me.JnLabelRecordSelectionHeader.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.JnLabelRecordSelectionHeader.BackColor = System.Drawing.Color.FromArgb(CType(CType(226, Byte), Integer), CType(CType(226, Byte), Integer), CType(CType(226, Byte), Integer))
        '
        '
        '
        Me.JnLabelRecordSelectionHeader.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.JnLabelRecordSelectionHeader.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.JnLabelRecordSelectionHeader.ForeColor = System.Drawing.Color.Navy
        Me.JnLabelRecordSelectionHeader.Location = New System.Drawing.Point(21, 3)
        Me.JnLabelRecordSelectionHeader.Name = "JnLabelRecordSelectionHeader"
        Me.JnLabelRecordSelectionHeader.Size = New System.Drawing.Size(260, 26)
        Me.JnLabelRecordSelectionHeader.Style = DevComponents.DotNetBar.eDotNetBarStyle.OfficeXP
        Me.JnLabelRecordSelectionHeader.TabIndex = 7
        Me.JnLabelRecordSelectionHeader.Text = "Record Selection Parameters"
        Me.JnLabelRecordSelectionHeader.TextAlignment = System.Drawing.StringAlignment.Near
        '
        'PanelOther
        '
        Me.PanelOther.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.PanelOther.BackColor = System.Drawing.Color.White
        Me.PanelOther.Controls.Add(Me.JnLabelOtherParameters)
        Me.PanelOther.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanelOther.Location = New System.Drawing.Point(510, 30)
        Me.PanelOther.Name = "PanelOther"
        Me.PanelOther.Size = New System.Drawing.Size(689, 351)
        Me.PanelOther.TabIndex = 1
        '
        'JnLabelOtherParameters
        '
        Me.JnLabelOtherParameters.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.JnLabelOtherParameters.BackColor = System.Drawing.Color.FromArgb(CType(CType(226, Byte), Integer), CType(CType(226, Byte), Integer), CType(CType(226, Byte), Integer))
        '
        '
        '
        Me.JnLabelOtherParameters.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.JnLabelOtherParameters.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.JnLabelOtherParameters.ForeColor = System.Drawing.Color.Navy
        Me.JnLabelOtherParameters.Location = New System.Drawing.Point(21, 3)
        Me.JnLabelOtherParameters.Name = "JnLabelOtherParameters"
        Me.JnLabelOtherParameters.Size = New System.Drawing.Size(260, 26)
        Me.JnLabelOtherParameters.Style = DevComponents.DotNetBar.eDotNetBarStyle.OfficeXP
        Me.JnLabelOtherParameters.TabIndex = 8
        Me.JnLabelOtherParameters.Text = "Other Parameters"
        Me.JnLabelOtherParameters.TextAlignment = System.Drawing.StringAlignment.Near
        '
        'JnLabelControlTopMessage
        '
        Me.JnLabelControlTopMessage.BackColor = System.Drawing.Color.FromArgb(CType(CType(253, Byte), Integer), CType(CType(212, Byte), Integer), CType(CType(42, Byte), Integer))
        '
        '
        '
        Me.JnLabelControlTopMessage.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.JnLabelControlTopMessage.Dock = System.Windows.Forms.DockStyle.Top
        Me.JnLabelControlTopMessage.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.JnLabelControlTopMessage.ForeColor = System.Drawing.Color.Black
        Me.JnLabelControlTopMessage.Location = New System.Drawing.Point(0, 0)
        Me.JnLabelControlTopMessage.Name = "JnLabelControlTopMessage"
        Me.JnLabelControlTopMessage.Size = New System.Drawing.Size(1199, 30)
        Me.JnLabelControlTopMessage.Style = DevComponents.DotNetBar.eDotNetBarStyle.OfficeXP
        Me.JnLabelControlTopMessage.TabIndex = 2
        Me.JnLabelControlTopMessage.Text = "Enter the values for this report's parameters, then click OK to continue or Cancel to go back."
        Me.JnLabelControlTopMessage.TextAlignment = System.Drawing.StringAlignment.Center
        '
        'LabelXWhereAreMyExpressions
        '
        '
        '
        '
        Me.LabelXWhereAreMyExpressions.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LabelXWhereAreMyExpressions.Cursor = System.Windows.Forms.Cursors.Hand
        Me.LabelXWhereAreMyExpressions.Font = New System.Drawing.Font("Verdana", 8.0!, CType((System.Drawing.FontStyle.Italic Or System.Drawing.FontStyle.Underline), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelXWhereAreMyExpressions.ForeColor = System.Drawing.Color.Navy
        Me.LabelXWhereAreMyExpressions.Location = New System.Drawing.Point(0, 11)
        Me.LabelXWhereAreMyExpressions.Name = "LabelXWhereAreMyExpressions"
        Me.LabelXWhereAreMyExpressions.Size = New System.Drawing.Size(1199, 35)
        Me.LabelXWhereAreMyExpressions.TabIndex = 19
        Me.LabelXWhereAreMyExpressions.Text = "<I><U>Where are my expressions?</U></I>"
        Me.LabelXWhereAreMyExpressions.TextAlignment = System.Drawing.StringAlignment.Center
        '
        'frmParameters
        '
        Me.AcceptButton = Me.JnButtonOK
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoScroll = True
        Me.BackColor = System.Drawing.Color.White
        Me.CancelButton = Me.JnButtonCancel
        Me.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ClientSize = New System.Drawing.Size(1199, 498)
        Me.Controls.Add(Me.PanelRecordSelection)
        Me.Controls.Add(Me.PanelOther)
        Me.Controls.Add(Me.PanelBottom)
        Me.Controls.Add(Me.JnLabelControlTopMessage)
        Me.DoubleBuffered = True
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimizeBox = False
        Me.Name = "frmParameters"
        Me.Opacity = 0R
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Parameters"
        Me.PanelBottom.ResumeLayout(False)
        Me.PanelRecordSelection.ResumeLayout(False)
        Me.PanelOther.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents PanelBottom As System.Windows.Forms.Panel
    Friend WithEvents ReflectionImage1 As DevComponents.DotNetBar.Controls.ReflectionImage
    Friend WithEvents JnButtonCancel As jnWindowsControlsLibrary.jnButtonControl
    Friend WithEvents JnButtonOK As jnWindowsControlsLibrary.jnButtonControl
    Friend WithEvents PanelRecordSelection As System.Windows.Forms.Panel
    Friend WithEvents PanelOther As System.Windows.Forms.Panel
    Friend WithEvents LabelBottomLeftYellowMessageBox As System.Windows.Forms.Label
    Friend WithEvents JnLabelControlTopMessage As jnWindowsControlsLibrary.jnLabelControl
    Friend WithEvents JnButtonConstants As jnWindowsControlsLibrary.jnButtonControl
    Friend WithEvents JnButtonExpressions As jnWindowsControlsLibrary.jnButtonControl
    Friend WithEvents JnLabelRecordSelectionHeader As jnWindowsControlsLibrary.jnLabelControl
    Friend WithEvents JnLabelOtherParameters As jnWindowsControlsLibrary.jnLabelControl
    Friend WithEvents LabelXWhereAreMyExpressions As DevComponents.DotNetBar.LabelX
End Class
