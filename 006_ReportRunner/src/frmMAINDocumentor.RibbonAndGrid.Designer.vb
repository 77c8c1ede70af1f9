Partial Class frmMAINDocumentor
    Inherits DevComponents.DotNetBar.Office2007RibbonForm

    Friend WithEvents PanelBackground As System.Windows.Forms.Panel
    Friend WithEvents NotifyIconDocumentor As System.Windows.Forms.NotifyIcon
    Friend WithEvents jnStartButton As DevComponents.DotNetBar.Office2007StartButton
    Friend WithEvents ItemContainer6 As DevComponents.DotNetBar.ItemContainer
    Friend WithEvents ItemContainer7 As DevComponents.DotNetBar.ItemContainer
    Friend WithEvents ItemContainer8 As DevComponents.DotNetBar.ItemContainer
    Friend WithEvents ButtonItem14 As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents ButtonItem16 As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents ButtonItem17 As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents ButtonItem18 As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents ButtonItem19 As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents ButtonItem20 As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents GalleryContainer2 As DevComponents.DotNetBar.GalleryContainer
    Friend WithEvents LabelItem1 As DevComponents.DotNetBar.LabelItem
    Friend WithEvents ButtonItem21 As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents ButtonItem22 As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents ButtonItem23 As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents ButtonItem24 As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents ItemContainer9 As DevComponents.DotNetBar.ItemContainer
    Friend WithEvents ButtonItem25 As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents ButtonItem26 As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents jnProgressBarX1 As DevComponents.DotNetBar.Controls.ProgressBarX
    Friend WithEvents jnDataGridView As DevComponents.DotNetBar.Controls.DataGridViewX
    Friend WithEvents LabelSpacer1 As System.Windows.Forms.Label
   Friend WithEvents ContextMenuStripForDataGridJobs As System.Windows.Forms.ContextMenuStrip
   Friend WithEvents RefreshToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
   Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
   Friend WithEvents DeleteToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
   Friend WithEvents StyleManagerDocumentor As DevComponents.DotNetBar.StyleManager
    Friend WithEvents jnrrLogoImage As DevComponents.DotNetBar.Controls.ReflectionImage
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents ContextMenuStripForLblStatus As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents ShowPreviousToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ShowNextToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents HideToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem2 As System.Windows.Forms.ToolStripSeparator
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
   Friend WithEvents RibbonBarAbout As DevComponents.DotNetBar.RibbonBar

End Class
