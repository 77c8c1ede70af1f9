Partial Class frmTextEditor
    Inherits DevComponents.DotNetBar.Office2007Form

    Friend WithEvents BrowseAndSetFilePathAndNameToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator14 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents NeeviaPDFCompressPDFCUSTOMToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents JnButtonHTMLPreviewOrEditFormScript As jnWindowsControlsLibrary.jnButtonControl

    Friend WithEvents MailFormatToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MailFormatHTMLToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MailFormatTEXTToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator16 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents InsertHTMLTagsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents BoldbToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ItalicsiToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ImageimgToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents LinkaToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents BreakbrToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ParagraphpToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator20 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator21 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents DTStampMailOnOrOffToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DTStampMailOnOrOffONToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DTStampMailOnOrOffOFFToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DTStampFTPOnOrOffToolStripMenuItem2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DTStampFTPOnOrOffONToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DTStampFTPOnOrOffOFFToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PDFBurstMergeATTACHONLYBUTDONOTADDCURRENTREPORTToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem9 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PDFBurstMergeAppendCurrentReportFirstOrLastFIRSTToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PDFBurstMergeAppendCurrentReportFirstOrLastLASTDefaultToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem10 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem11 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem12 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem15 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem14 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem13 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem16 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ZipOnFILEToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem

End Class
