Partial Class frmTextEditor
    Inherits DevComponents.DotNetBar.Office2007Form

    Friend WithEvents INSERTFILESToolStripMenuItem18 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem7 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem17 As ToolStripMenuItem
    Friend WithEvents JnFile1ToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents JnFile2ToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents JnFile3ToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents JnFile4ToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents JnFile5ToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents JnFile6ToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents JnFile7ToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents JnFile8ToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents JnFile9ToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents JnFile10ToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator38 As ToolStripSeparator
    Friend WithEvents ToolStripSeparator39 As ToolStripSeparator
    Friend WithEvents ToolStripMenuItem18BrowseSetFilePathAndName As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem18ForceTxtToUTF8 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator40 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripMenuItemNoFailOnMissingFileAttachments As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents JnUser21ToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents JnUser22ToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents JnUser23ToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents JnUser24ToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents JnUser25ToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents JnUser26ToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents JnUser27ToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents JnUser28ToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents JnUser29ToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents JnUser30ToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents MakeJNUserXVarsGlobalInThisBatchYESToolStripMenuItem18 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator41 As ToolStripSeparator
    Friend WithEvents ToolStripSeparator42 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripMenuItemBurstTabsYes As System.Windows.Forms.ToolStripMenuItem
End Class
