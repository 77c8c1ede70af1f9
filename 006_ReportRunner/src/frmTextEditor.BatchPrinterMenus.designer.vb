Partial Class frmTextEditor
    Inherits DevComponents.DotNetBar.Office2007Form

    Friend WithEvents ExternalBatchStatusYESToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ShowExternalBatchStatusNOToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItemSuperBatch As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem5 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents IfGoodRunTriggerThisBatchToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents IfBadRunTriggerThisBatchToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents BrowseAndInsertBatchXMLFileNameToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents InsertPrinterSettingsUnderOptionsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PaperSourceToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PaperOrientationToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PaperOrientationPortraitToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PaperOrientationLandscapeToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PaperSourceAutoToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PaperSourceCassetteToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PaperSourceEnvelopeToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PaperSourceEnvManualToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PaperSourceFormSourceToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PaperSourceLargeCapacityToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PaperSourceLargeFmtToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PaperSourceLowerToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PaperSourceManualToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PaperSourceMiddleToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PaperSourceSmallFmtToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PaperSourceTractorToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PaperSourceUpperToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator11 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents PaperSourceCodeToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CleanAndFormatYESToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents OverrideDatabaseSchemeToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents NoFailOnBurstYESToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
End Class
