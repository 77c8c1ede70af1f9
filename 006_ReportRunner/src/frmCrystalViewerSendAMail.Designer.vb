Partial Class frmCrystalViewerSendAMail
    Inherits DevComponents.DotNetBar.Office2007Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmCrystalViewerSendAMail))
        CType(Me.SuperTabControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblStatus, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.uxBubbleBarBackground, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.xCrystalStandardToolbar, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SwitchButtonItem1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.MirrorItem1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LabelItem10, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.MirrorItem2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.xRunBubbleThemeTheme, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.MirrorItem5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.MirrorItem16, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.MirrorItem13, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.MirrorItem3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.MirrorItem4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.MirrorItem17, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LabelItem4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.MirrorItem11, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.MirrorItem6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.xFeatureWebSSOLookup, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.MirrorItem7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.MirrorItem8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LabelItem5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.MirrorItem1000, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.MirrorItem1001, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.MirrorItem9, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LabelItem7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.MirrorItem13000, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.MirrorItem13001, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.MirrorItem25, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.MirrorItem26, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.MirrorItem14, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.MirrorItem15, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.xFeatureSignAndReSendLookup, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.xFeatureSignAndReSendLookup.SuspendLayout()
        CType(Me.BubbleBarTab7800, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.BubbleBarTab8810, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.xRunBubbleThemeTheme2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.xRunBubbleThemeTheme2.SuspendLayout()
        CType(Me.uxCrystalReportViewer, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblStatus
        '
        Me.lblStatus.BackgroundStyle.Class = "DotNetBarStatusStrip"
        Me.lblStatus.BackgroundStyle.ClassName = "DotNetBar.Bar"
        Me.lblStatus.BackgroundStyle.PaddingBottom = 0
        Me.lblStatus.BackgroundStyle.PaddingLeft = 0
        Me.lblStatus.BackgroundStyle.PaddingRight = 0
        Me.lblStatus.BackgroundStyle.PaddingTop = 0
        '
        'uxBubbleBarBackground
        '
        Me.uxBubbleBarBackground.BackColor = System.Drawing.Color.White
        Me.uxBubbleBarBackground.Location = New System.Drawing.Point(142, 28)
        Me.uxBubbleBarBackground.ControlBox.CloseBox.Name = ""
        Me.uxBubbleBarBackground.ControlBox.MenuBox.Name = ""
        Me.uxBubbleBarBackground.ControlBox.Name = ""
        Me.uxBubbleBarBackground.ControlBox.Padding = New System.Windows.Forms.Padding(5)
        Me.uxBubbleBarBackground.ControlBox.Size = New System.Drawing.Size(600, 120)
        Me.uxBubbleBarBackground.ControlBox.SystemText.AutoSizeWidthGap = 2
        Me.uxBubbleBarBackground.Size = New System.Drawing.Size(600, 120)
        '
        'BubbleBarTab7800
        '
        Me.BubbleBarTab7800.Visible = False
        '
        'BubbleBarTab8810
        '
        Me.BubbleBarTab8810.Visible = False
        '
        'xRunBubbleThemeTheme2
        '
        Me.xRunBubbleThemeTheme2.BackColor = System.Drawing.Color.White
        Me.xRunBubbleThemeTheme2.Location = New System.Drawing.Point(142, 28)
        Me.xRunBubbleThemeTheme2.ControlBox.CloseBox.Name = ""
        Me.xRunBubbleThemeTheme2.ControlBox.MenuBox.Name = ""
        Me.xRunBubbleThemeTheme2.ControlBox.Name = ""
        Me.xRunBubbleThemeTheme2.ControlBox.Padding = New System.Windows.Forms.Padding(5)
        Me.xRunBubbleThemeTheme2.ControlBox.Size = New System.Drawing.Size(600, 120)
        Me.xRunBubbleThemeTheme2.ControlBox.SystemText.AutoSizeWidthGap = 2
        Me.xRunBubbleThemeTheme2.Size = New System.Drawing.Size(600, 120)
        '
        'uxCrystalReportViewer
        '
        Me.uxCrystalReportViewer.ActiveViewIndex = -1
        '
        'frmCrystalViewerSendAMail
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.ClientSize = New System.Drawing.Size(1129, 553)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmCrystalViewerSendAMail"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Standard Send A Mail"
        CType(Me.SuperTabControl1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblStatus, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.uxBubbleBarBackground, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.xCrystalStandardToolbar, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SwitchButtonItem1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.MirrorItem1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LabelItem10, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.MirrorItem2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.xRunBubbleThemeTheme, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.MirrorItem5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.MirrorItem16, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.MirrorItem13, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.MirrorItem3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.MirrorItem4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.MirrorItem17, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LabelItem4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.MirrorItem11, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.MirrorItem6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.xFeatureWebSSOLookup, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.MirrorItem7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.MirrorItem8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LabelItem5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.MirrorItem1000, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.MirrorItem1001, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.MirrorItem9, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LabelItem7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.MirrorItem13000, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.MirrorItem13001, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.MirrorItem25, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.MirrorItem26, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.MirrorItem14, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.MirrorItem15, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.xFeatureSignAndReSendLookup, System.ComponentModel.ISupportInitialize).EndInit()
        Me.xFeatureSignAndReSendLookup.ResumeLayout(False)
        CType(Me.BubbleBarTab7800, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.BubbleBarTab8810, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.xRunBubbleThemeTheme2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.xRunBubbleThemeTheme2.ResumeLayout(False)
        CType(Me.uxCrystalReportViewer, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
End Class
