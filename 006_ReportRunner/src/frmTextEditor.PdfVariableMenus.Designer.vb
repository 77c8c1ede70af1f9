Partial Class frmTextEditor
    Inherits DevComponents.DotNetBar.Office2007Form

    Friend WithEvents DTStampOnOrOffOFFToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents DTStampSubtractXDaysToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ZipOnToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ZipOnYESToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ZipOnNOToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ZipPasswordToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator5 As ToolStripSeparator
    Friend WithEvents InsertPDFToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents PDFMergeYESToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents PDFHeaderFileNameToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents PDFTrailerFileNameToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents PDFOverrideFileNameToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents PDFPasswordToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents PDFEmailListToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents PDFEmailSubjectToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents DeleteInputsYESToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ContextMenuStripHeaderAndFooter As ContextMenuStrip
    Friend WithEvents InsertVariablesToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents UserDefinedjnUser1jnUser20ToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents JnUser1ToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents JnUser2ToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents JnUser3ToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents JnUser4ToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents JnUser5ToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents JnUser6ToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents JnUser7ToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents JnUser8ToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents JnUser9ToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents JnUser10ToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents JnUser11ToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents JnUser12ToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents JnUser13ToolStripMenuItem As ToolStripMenuItem
End Class
