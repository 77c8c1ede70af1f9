<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmNewBatchAssistant
    Inherits DevComponents.DotNetBar.Office2007Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmNewBatchAssistant))
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.ReflectionImage1 = New DevComponents.DotNetBar.Controls.ReflectionImage()
        Me.JnButtonCancel = New jnWindowsControlsLibrary.jnButtonControl()
        Me.JnButtonNext = New jnWindowsControlsLibrary.jnButtonControl()
        Me.jnRadioButtonNormalBatch = New System.Windows.Forms.RadioButton()
        Me.jnRadioButtonBurstingBatch = New System.Windows.Forms.RadioButton()
        Me.lblWhat = New System.Windows.Forms.Label()
        Me.jnRadioButtonBurstingParameter = New System.Windows.Forms.RadioButton()
        Me.LabelXNormalBatchVideo = New DevComponents.DotNetBar.LabelX()
        Me.LabelX1 = New DevComponents.DotNetBar.LabelX()
        Me.jnRadioButtonPDFBoard = New System.Windows.Forms.RadioButton()
        Me.LabelXPDFBoardCom = New DevComponents.DotNetBar.LabelX()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.FromArgb(CType(CType(221, Byte), Integer), CType(CType(231, Byte), Integer), CType(CType(238, Byte), Integer))
        Me.Panel1.Controls.Add(Me.ReflectionImage1)
        Me.Panel1.Controls.Add(Me.JnButtonCancel)
        Me.Panel1.Controls.Add(Me.JnButtonNext)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel1.Location = New System.Drawing.Point(0, 288)
        Me.Panel1.Margin = New System.Windows.Forms.Padding(5)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(785, 48)
        Me.Panel1.TabIndex = 2
        '
        'ReflectionImage1
        '
        Me.ReflectionImage1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        '
        '
        '
        Me.ReflectionImage1.BackgroundStyle.Class = "LabelX"
        Me.ReflectionImage1.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ReflectionImage1.BackgroundStyle.TextAlignment = DevComponents.DotNetBar.eStyleTextAlignment.Center
        Me.ReflectionImage1.Image = CType(resources.GetObject("ReflectionImage1.Image"), System.Drawing.Image)
        Me.ReflectionImage1.Location = New System.Drawing.Point(6, 4)
        Me.ReflectionImage1.Name = "ReflectionImage1"
        Me.ReflectionImage1.Size = New System.Drawing.Size(39, 40)
        Me.ReflectionImage1.TabIndex = 4
        '
        'JnButtonCancel
        '
        Me.JnButtonCancel.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.JnButtonCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.JnButtonCancel.ColorTable = DevComponents.DotNetBar.eButtonColor.BlueWithBackground
        Me.JnButtonCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.JnButtonCancel.Location = New System.Drawing.Point(568, 11)
        Me.JnButtonCancel.Name = "JnButtonCancel"
        Me.JnButtonCancel.Size = New System.Drawing.Size(82, 26)
        Me.JnButtonCancel.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.JnButtonCancel.TabIndex = 25
        Me.JnButtonCancel.Text = "Cancel"
        '
        'JnButtonNext
        '
        Me.JnButtonNext.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.JnButtonNext.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.JnButtonNext.ColorTable = DevComponents.DotNetBar.eButtonColor.BlueWithBackground
        Me.JnButtonNext.Location = New System.Drawing.Point(656, 11)
        Me.JnButtonNext.Name = "JnButtonNext"
        Me.JnButtonNext.Size = New System.Drawing.Size(82, 26)
        Me.JnButtonNext.Style = DevComponents.DotNetBar.eDotNetBarStyle.StyleManagerControlled
        Me.JnButtonNext.TabIndex = 24
        Me.JnButtonNext.Text = "Next >"
        '
        'jnRadioButtonNormalBatch
        '
        Me.jnRadioButtonNormalBatch.AutoEllipsis = True
        Me.jnRadioButtonNormalBatch.Checked = True
        Me.jnRadioButtonNormalBatch.ForeColor = System.Drawing.Color.Black
        Me.jnRadioButtonNormalBatch.Location = New System.Drawing.Point(20, 113)
        Me.jnRadioButtonNormalBatch.Name = "jnRadioButtonNormalBatch"
        Me.jnRadioButtonNormalBatch.Size = New System.Drawing.Size(724, 16)
        Me.jnRadioButtonNormalBatch.TabIndex = 28
        Me.jnRadioButtonNormalBatch.TabStop = True
        Me.jnRadioButtonNormalBatch.Text = "Normal"
        Me.jnRadioButtonNormalBatch.UseVisualStyleBackColor = True
        '
        'jnRadioButtonBurstingBatch
        '
        Me.jnRadioButtonBurstingBatch.AutoEllipsis = True
        Me.jnRadioButtonBurstingBatch.ForeColor = System.Drawing.Color.Black
        Me.jnRadioButtonBurstingBatch.Location = New System.Drawing.Point(20, 162)
        Me.jnRadioButtonBurstingBatch.Name = "jnRadioButtonBurstingBatch"
        Me.jnRadioButtonBurstingBatch.Size = New System.Drawing.Size(724, 16)
        Me.jnRadioButtonBurstingBatch.TabIndex = 29
        Me.jnRadioButtonBurstingBatch.Text = "Print Bursting Batch"
        Me.jnRadioButtonBurstingBatch.UseVisualStyleBackColor = True
        '
        'lblWhat
        '
        Me.lblWhat.AutoEllipsis = True
        Me.lblWhat.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblWhat.ForeColor = System.Drawing.Color.Black
        Me.lblWhat.Location = New System.Drawing.Point(11, 54)
        Me.lblWhat.Name = "lblWhat"
        Me.lblWhat.Size = New System.Drawing.Size(734, 48)
        Me.lblWhat.TabIndex = 30
        Me.lblWhat.Text = "What kind of batch would you like to create?"
        '
        'jnRadioButtonBurstingParameter
        '
        Me.jnRadioButtonBurstingParameter.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.jnRadioButtonBurstingParameter.AutoEllipsis = True
        Me.jnRadioButtonBurstingParameter.ForeColor = System.Drawing.Color.Black
        Me.jnRadioButtonBurstingParameter.Location = New System.Drawing.Point(20, 129)
        Me.jnRadioButtonBurstingParameter.Name = "jnRadioButtonBurstingParameter"
        Me.jnRadioButtonBurstingParameter.Size = New System.Drawing.Size(724, 24)
        Me.jnRadioButtonBurstingParameter.TabIndex = 31
        Me.jnRadioButtonBurstingParameter.Text = "Parameter Bursting Batch"
        Me.jnRadioButtonBurstingParameter.UseVisualStyleBackColor = True
        '
        'LabelXNormalBatchVideo
        '
        '
        '
        '
        Me.LabelXNormalBatchVideo.BackgroundStyle.Class = "LabelX"
        Me.LabelXNormalBatchVideo.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LabelXNormalBatchVideo.BackColor = System.Drawing.Color.Transparent
        Me.LabelXNormalBatchVideo.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelXNormalBatchVideo.ForeColor = System.Drawing.Color.Blue
        Me.LabelXNormalBatchVideo.Location = New System.Drawing.Point(752, 113)
        Me.LabelXNormalBatchVideo.Name = "LabelXNormalBatchVideo"
        Me.LabelXNormalBatchVideo.Size = New System.Drawing.Size(28, 16)
        Me.LabelXNormalBatchVideo.TabIndex = 32
        Me.LabelXNormalBatchVideo.Text = "Video"
        Me.LabelXNormalBatchVideo.TextAlignment = System.Drawing.StringAlignment.Center
        '
        'LabelX1
        '
        '
        '
        '
        Me.LabelX1.BackgroundStyle.Class = "LabelX"
        Me.LabelX1.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LabelX1.BackColor = System.Drawing.Color.Transparent
        Me.LabelX1.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelX1.ForeColor = System.Drawing.Color.Blue
        Me.LabelX1.Location = New System.Drawing.Point(752, 143)
        Me.LabelX1.Name = "LabelX1"
        Me.LabelX1.Size = New System.Drawing.Size(28, 16)
        Me.LabelX1.TabIndex = 33
        Me.LabelX1.Text = "Video"
        Me.LabelX1.TextAlignment = System.Drawing.StringAlignment.Center
        '
        'jnRadioButtonPDFBoard
        '
        Me.jnRadioButtonPDFBoard.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.jnRadioButtonPDFBoard.AutoEllipsis = True
        Me.jnRadioButtonPDFBoard.ForeColor = System.Drawing.Color.Black
        Me.jnRadioButtonPDFBoard.Location = New System.Drawing.Point(21, 264)
        Me.jnRadioButtonPDFBoard.Name = "jnRadioButtonPDFBoard"
        Me.jnRadioButtonPDFBoard.Size = New System.Drawing.Size(724, 16)
        Me.jnRadioButtonPDFBoard.TabIndex = 35
        Me.jnRadioButtonPDFBoard.Text = "PDF Board"
        Me.jnRadioButtonPDFBoard.UseVisualStyleBackColor = True
        '
        'LabelXPDFBoardCom
        '
        '
        '
        '
        Me.LabelXPDFBoardCom.BackgroundStyle.Class = "LabelX"
        Me.LabelXPDFBoardCom.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.LabelXPDFBoardCom.BackColor = System.Drawing.Color.Transparent
        Me.LabelXPDFBoardCom.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelXPDFBoardCom.ForeColor = System.Drawing.Color.Blue
        Me.LabelXPDFBoardCom.Location = New System.Drawing.Point(752, 264)
        Me.LabelXPDFBoardCom.Name = "LabelXPDFBoardCom"
        Me.LabelXPDFBoardCom.Size = New System.Drawing.Size(28, 16)
        Me.LabelXPDFBoardCom.TabIndex = 36
        Me.LabelXPDFBoardCom.Text = "Video"
        '
        'frmNewBatchAssistant
        '
        Me.AcceptButton = Me.JnButtonNext
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.CancelButton = Me.JnButtonCancel
        Me.CaptionFont = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ClientSize = New System.Drawing.Size(785, 336)
        Me.ControlBox = False
        Me.Controls.Add(Me.LabelXPDFBoardCom)
        Me.Controls.Add(Me.jnRadioButtonPDFBoard)
        Me.Controls.Add(Me.LabelX1)
        Me.Controls.Add(Me.LabelXNormalBatchVideo)
        Me.Controls.Add(Me.jnRadioButtonBurstingParameter)
        Me.Controls.Add(Me.lblWhat)
        Me.Controls.Add(Me.jnRadioButtonBurstingBatch)
        Me.Controls.Add(Me.jnRadioButtonNormalBatch)
        Me.Controls.Add(Me.Panel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmNewBatchAssistant"
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Show
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "New Batch Assistant"
        Me.Panel1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents ReflectionImage1 As DevComponents.DotNetBar.Controls.ReflectionImage
    Friend WithEvents JnButtonCancel As jnWindowsControlsLibrary.jnButtonControl
    Friend WithEvents JnButtonNext As jnWindowsControlsLibrary.jnButtonControl
    Friend WithEvents jnRadioButtonNormalBatch As System.Windows.Forms.RadioButton
    Friend WithEvents jnRadioButtonBurstingBatch As System.Windows.Forms.RadioButton
    Friend WithEvents lblWhat As System.Windows.Forms.Label
    Friend WithEvents jnRadioButtonBurstingParameter As System.Windows.Forms.RadioButton
    Friend WithEvents LabelXNormalBatchVideo As DevComponents.DotNetBar.LabelX
    Friend WithEvents LabelX1 As DevComponents.DotNetBar.LabelX
    Friend WithEvents jnRadioButtonPDFBoard As System.Windows.Forms.RadioButton
    Friend WithEvents LabelXPDFBoardCom As DevComponents.DotNetBar.LabelX
End Class
