Partial Class frmTextEditor
    Inherits DevComponents.DotNetBar.Office2007Form

    Friend WithEvents BurstMethodToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents BurstMethodToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents BurstMethodToolStripMenuItem2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents LegacyCSVExportOnOrOffONToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents LabelRightClickNote As System.Windows.Forms.Label


    Friend WithEvents ToolStripSeparator15 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents AutoSizeAllYESToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem6 As System.Windows.Forms.ToolStripMenuItem


    Friend WithEvents A999ToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AHIDEToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents B999ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents BHIDEToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents C999ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CHIDEToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator17 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents PDFBurstMergeToolStrip As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PDFBurstMergeDirectoryToolStrip As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem8 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PDFFastWebViewMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator18 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents BrowseToolStripSeparator19 As ToolStripSeparator
    Friend WithEvents BrowsePDFToolStrip As ToolStripMenuItem
    Friend WithEvents PDFBurstMergeYESToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents PDFBurstMergeATTACHONLYToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents PDFBurstMergeFileNamePrefixjnBurstValueToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents PDFBurstMergeFileNamePrefixjnUser1OrJnUser30ToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents PDFBurstMergeFileNamePrefixWhatEverFileSpecpdfToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents FolderBrowseDialog1 As FolderBrowserDialog
    Friend WithEvents PDFBurstMergeDirectoryToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents PDFBurstMergeDirectoryCWhatEverWhateverjnBurstValueToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents LabelX2 As DevComponents.DotNetBar.LabelX
    Friend WithEvents PDFEmailListToolStripMenuItem1 As ToolStripMenuItem
    Friend WithEvents PDFEmailListjnBurstEmailToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents BrowseAndSetFileToolStripMenuItem As ToolStripMenuItem
End Class
