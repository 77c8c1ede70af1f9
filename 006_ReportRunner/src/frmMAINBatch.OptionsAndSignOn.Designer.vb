Partial Class frmMAINBatch
    Inherits DevComponents.DotNetBar.Office2007RibbonForm

    Friend WithEvents ButtonItemINISettings As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents ButtonItemINIHeader As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents ButtonItemINIFooter As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents privoviaLogoImage As DevComponents.DotNetBar.Controls.ReflectionImage
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents ContextMenuStripForLblStatus As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents ShowPreviousToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ShowNextToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents HideToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents TurnJobOnToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents FlagJobToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents NoteJobToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents RibbonTabExit As DevComponents.DotNetBar.RibbonTabItem
    Friend WithEvents RibbonBarLicensing As DevComponents.DotNetBar.RibbonBar
    Friend WithEvents ButtonItemLicensingManager As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents RibbonBarLinks As DevComponents.DotNetBar.RibbonBar
    Friend WithEvents ButtonItemJNRRB As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents ButtonItemTwitterUpdates As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents ButtonItemOrderJNRRB As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents ButtonItemDownloads As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents RibbonBarCompany As DevComponents.DotNetBar.RibbonBar
    Friend WithEvents ButtonItemCompanyInfo As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents ButtonItemScheduler As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents RibbonBarOptions As DevComponents.DotNetBar.RibbonBar
    Friend WithEvents ButtonItemGlobalOptions As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents ButtonItemUtilitiesSaveAs As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents ButtonResetBatch As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents ButtonItemViewLogFile As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents LabelItemMachineTypeConRdpIcaOth As DevComponents.DotNetBar.LabelItem
    Friend WithEvents LabelItemBeginSpace As DevComponents.DotNetBar.LabelItem
    Friend WithEvents LabelItemEdition As DevComponents.DotNetBar.LabelItem
    Friend WithEvents LabelItemEndSpace As DevComponents.DotNetBar.LabelItem
    Friend WithEvents LabelItemUserIDLoggedIn As DevComponents.DotNetBar.LabelItem
    Friend WithEvents LabelItemCustomerName As DevComponents.DotNetBar.LabelItem
    Friend WithEvents PanelSignOn As System.Windows.Forms.Panel
    Friend WithEvents GroupBoxSignOn As System.Windows.Forms.GroupBox
    Friend WithEvents ButtonLogon As DevComponents.DotNetBar.ButtonX
    Friend WithEvents TextBoxPassword As DevComponents.DotNetBar.Controls.TextBoxX
End Class
