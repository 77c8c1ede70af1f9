Namespace ReportRunner_Sharepoint_Utility
Partial Class frmDebugSharepoint
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmDebugSharepoint))
        CType(Me.grbDebug, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grbDebug.SuspendLayout()
        CType(Me.StyleManager1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlPreview.SuspendLayout()
        Me.tabPreviewTabs.SuspendLayout()
        Me.tabPreviewSettings.SuspendLayout()
        CType(Me.tblGeneratePath, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tblGeneratePath.SuspendLayout()
        CType(Me.tblERDiagram, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tblERDiagram.SuspendLayout()
        CType(Me.tblSelectRowOptions, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tblSelectRowOptions.SuspendLayout()
        Me.tblDocumentList.SuspendLayout()
        Me.pnlGenerateQuery.SuspendLayout()
        Me.pnlSettingsButtons.SuspendLayout()
        Me.grbLiveDebugging.SuspendLayout()
        CType(Me.tblDebugFunctions, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tblDebugFunctions.SuspendLayout()
        CType(Me.tblPowerPoint, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tblPowerPoint.SuspendLayout()
        Me.pnlPowerPointSettings.SuspendLayout()
        Me.abcUCFilterChecklist.SuspendLayout()
        Me.SuspendLayout()
        '
        'cmdCancel
        '
        resources.ApplyResources(Me.cmdCancel, "cmdCancel")
        '
        'cmdOkay
        '
        resources.ApplyResources(Me.cmdOkay, "cmdOkay")
        '
        'cmdApply
        '
        resources.ApplyResources(Me.cmdApply, "cmdApply")
        '
        'btnAddFilter
        '
        resources.ApplyResources(Me.btnAddFilter, "btnAddFilter")
        '
        'cboPowerPointOptions
        '
        resources.ApplyResources(Me.cboPowerPointOptions, "cboPowerPointOptions")
        '
        'lblPowerPointOptions
        '
        resources.ApplyResources(Me.lblPowerPointOptions, "lblPowerPointOptions")
        '
        'chkSharepointDebug
        '
        resources.ApplyResources(Me.chkSharepointDebug, "chkSharepointDebug")
        '
        'expDocumentAttachment
        '
        resources.ApplyResources(Me.expDocumentAttachment, "expDocumentAttachment")
        Me.expDocumentAttachment.CanvasColor = System.Drawing.SystemColors.Control
        Me.expDocumentAttachment.ExpandableControl = Me.expGeneratePath
        Me.expDocumentAttachment.ExpandOnTitleClick = True
        Me.expDocumentAttachment.TitleStyle.Alignment = System.Drawing.StringAlignment.Center
        '
        'expDocumentAttachment2
        '
        resources.ApplyResources(Me.expDocumentAttachment2, "expDocumentAttachment2")
        Me.expDocumentAttachment2.CanvasColor = System.Drawing.SystemColors.Control
        Me.expDocumentAttachment2.ExpandableControl = Me.expDocumentList
        Me.expDocumentAttachment2.ExpandOnTitleClick = True
        '
        'expFileType1
        '
        resources.ApplyResources(Me.expFileType1, "expFileType1")
        Me.expFileType1.CanvasColor = System.Drawing.SystemColors.Control
        Me.expFileType1.ExpandableControl = Me.expPowerPointSettings
        Me.expFileType1.ExpandOnTitleClick = True
        '
        'grbLiveDebugging
        '
        resources.ApplyResources(Me.grbLiveDebugging, "grbLiveDebugging")
        '
        'lblStep3of3
        '
        resources.ApplyResources(Me.lblStep3of3, "lblStep3of3")
        '
        'lblStep2of3
        '
        resources.ApplyResources(Me.lblStep2of3, "lblStep2of3")
        '
        'lblStep1of3
        '
        resources.ApplyResources(Me.lblStep1of3, "lblStep1of3")
        '
        'Level1ToolStripMenuItem
        '
        resources.ApplyResources(Me.Level1ToolStripMenuItem, "Level1ToolStripMenuItem")
        '
        'cboFilterType
        '
        resources.ApplyResources(Me.cboFilterType, "cboFilterType")
        '
        'lblFilterType
        '
        resources.ApplyResources(Me.lblFilterType, "lblFilterType")
        '
        'abcUCFilterChecklist
        '
        resources.ApplyResources(Me.abcUCFilterChecklist, "abcUCFilterChecklist")
        '
        'grbDebug
        '
        resources.ApplyResources(Me.grbDebug, "grbDebug")
        '
        'frmDebugSharepoint
        '
        resources.ApplyResources(Me, "$this")
        Me.Name = "frmDebugSharepoint"
        CType(Me.grbDebug, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grbDebug.ResumeLayout(False)
        Me.grbDebug.PerformLayout()
        CType(Me.StyleManager1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlPreview.ResumeLayout(False)
        Me.tabPreviewTabs.ResumeLayout(False)
        Me.tabPreviewSettings.ResumeLayout(False)
        CType(Me.tblGeneratePath, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tblGeneratePath.ResumeLayout(False)
        CType(Me.tblERDiagram, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tblERDiagram.ResumeLayout(False)
        CType(Me.tblSelectRowOptions, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tblSelectRowOptions.ResumeLayout(False)
        Me.tblDocumentList.ResumeLayout(False)
        Me.pnlGenerateQuery.ResumeLayout(False)
        Me.pnlSettingsButtons.ResumeLayout(False)
        Me.grbLiveDebugging.ResumeLayout(False)
        CType(Me.tblDebugFunctions, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tblDebugFunctions.ResumeLayout(False)
        CType(Me.tblPowerPoint, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tblPowerPoint.ResumeLayout(False)
        Me.pnlPowerPointSettings.ResumeLayout(False)
        Me.abcUCFilterChecklist.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
End Namespace
