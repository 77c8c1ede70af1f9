Partial Class frmTextEditor
    Inherits DevComponents.DotNetBar.Office2007Form

    Friend WithEvents RemoveBlankLinesFromOutputFilesYESToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator12 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents InsertNeeviaPDFSettingsUnder3rdPartyAddOnToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents NeeviaPDFCompressPDFToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents NeeviaPDFCompressPDFLOWToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents NeeviaPDFCompressPDFToolStripMenuItem1 As ToolStripMenuItem
    Friend WithEvents NeeviaPDFCompressPDFHIGHToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents SetFileExtensionsOnOrOffToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents IgnoreRecordCheckExceptionOnOrOffONToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents DoNotRunCalendarcustomCalendarFromJNRRBINIToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents HTMLExportAddMetaRefreshTagToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents HTMLExportSetTitleToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents InsertXLSToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents XLSToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents XLSMergeYEsToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents XLSHeaderToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents XLSFooterToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents XLSOverrideToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents XLSPasswordToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents XLSEmailListToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents XLSEmailSubjectToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents XLSDeleteInputsToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator13 As ToolStripSeparator
    Friend WithEvents IgnorejnOutputFileFormulaInReportToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents PDFPasswordMasterToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents UseThisFileNameForEverythingExceptFileDestinationsToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents DuplexToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DuplexSimplexToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DuplexHorizontalToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DuplexVerticalToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Encoding9999ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem

End Class
