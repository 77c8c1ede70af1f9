Partial Class frmTextEditor
    Inherits DevComponents.DotNetBar.Office2007Form

    Friend WithEvents ZipOnFILEYESToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ZipOnFILENOToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ZipPasswordToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator25 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator22 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator24 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator23 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator28 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator29 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator30 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator27 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator26 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents PDFFormFieldsScriptToolStripMenuItem17 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ReturnReceiptRequestedYESToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator31 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents RemoveBlankLinesFromOutputFilesYESToolStripMenuItemWithValue As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItemPreBatch As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItemPreBatchOptions As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItemRunSQLPreBatch As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator33 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripMenuItemBrowseSQL1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator35 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripMenuItemPostBatchHeader As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItemPostBatchOptions As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItemRunSQLPostBatchGood As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItemRunSQLPostBatchBad As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator34 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripMenuItemBrowseSQL2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator32 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents CrystalLanguageIDToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator36 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents SmartHTMLTitleRowMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SmartHTMLColumnHeaderRowMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SmartHTMLCustomCSSFileNameMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SmartHTMLColumnHeaderFormatMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents BrowseSetCSSMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator37 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripMenuItemReadLastRecordForVariables As System.Windows.Forms.ToolStripMenuItem
End Class
