Partial Class frmMAINBatch
    Inherits DevComponents.DotNetBar.Office2007RibbonForm

    Friend WithEvents ToolStripSeparator4 As ToolStripSeparator
    Friend WithEvents DisplayStatusMessageToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ButtonItemViewLogFileDirectory As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents RibbonBarEventServer As DevComponents.DotNetBar.RibbonBar
    Friend WithEvents ButtonItemMailEventRules As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents ButtonItemFileEvents As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents ButtonItemSQLEvents As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents ButtonItemGenerateCommandLine As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents ButtonItemGenerateDesktopShortcut As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents ButtonItemAnalyzeFindReplace As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents ButtonItemLaunchBatch As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents ButtonItemWindowsRun As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents ButtonItemSQLToRunPrePostBatch As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents ButtonItemBatchInformation As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents ButtonItemLast5 As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents ButtonItemLast5CurrentBatch As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents ButtonItemXREFLogFile As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents ButtonItemMireNiaDataFolder As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents ButtonItemHelpLicensing As DevComponents.DotNetBar.ButtonItem
End Class
