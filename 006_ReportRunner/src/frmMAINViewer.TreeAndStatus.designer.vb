Partial Class frmMAINViewer
    Inherits DevComponents.DotNetBar.Office2007RibbonForm

    Private WithEvents MyTreeView As DevComponents.AdvTree.AdvTree
    Private WithEvents columnHeader1 As DevComponents.AdvTree.ColumnHeader
    Private WithEvents columnHeader2 As DevComponents.AdvTree.ColumnHeader
    Private WithEvents elementStyle1 As DevComponents.DotNetBar.ElementStyle
    Friend WithEvents ButtonItemCloseAndExit As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents ListViewExReportFileList As DevComponents.DotNetBar.Controls.ListViewEx
    Friend WithEvents ColumnHeaderFileName As System.Windows.Forms.ColumnHeader
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ReportInformationToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents GroupBoxSecurity As System.Windows.Forms.GroupBox
    Friend WithEvents CheckBoxOverrideDatabase As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents CheckBoxOverrideDSN As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents TextBoxOverrideDatabase As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents ComboBoxOverrideDSN As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents TextBoxPassword As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents TextBoxUserID As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents LabelPassword As DevComponents.DotNetBar.LabelX
    Friend WithEvents LabelID As DevComponents.DotNetBar.LabelX
    Friend WithEvents StyleManagerViewer As DevComponents.DotNetBar.StyleManager
    Friend WithEvents BarBottomRecordSelection As DevComponents.DotNetBar.Bar
    Friend WithEvents PanelDockContainer1 As DevComponents.DotNetBar.PanelDockContainer
    Friend WithEvents DockContainerBottomRecordSelection As DevComponents.DotNetBar.DockContainerItem
    Friend WithEvents PanelExBottomStatus As DevComponents.DotNetBar.PanelEx
    Friend WithEvents TextBoxRecordSelection As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents ButtonRecordSelection As DevComponents.DotNetBar.ButtonX
    Friend WithEvents BarBottomStatusBar As DevComponents.DotNetBar.Bar
    Friend WithEvents lblBarStatus As DevComponents.DotNetBar.LabelItem
    Friend WithEvents ItemContainer10 As DevComponents.DotNetBar.ItemContainer
    Friend WithEvents SliderItemViewer As DevComponents.DotNetBar.SliderItem
    Friend WithEvents ColorPickerDropDownViewer As DevComponents.DotNetBar.ColorPickerDropDown
    Friend WithEvents GroupBoxStatusBar As System.Windows.Forms.GroupBox
    Friend WithEvents ProgressBarViewer As DevComponents.DotNetBar.Controls.ProgressBarX
    Friend WithEvents CheckBoxUseRecordSelection As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents ButtonResetViewer As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents LabelItemMachineTypeConRdpIcaOth As DevComponents.DotNetBar.LabelItem
    Friend WithEvents LabelItemEdition As DevComponents.DotNetBar.LabelItem
    Friend WithEvents LabelItemBeginSpace As DevComponents.DotNetBar.LabelItem
    Friend WithEvents LabelItemEndSpace As DevComponents.DotNetBar.LabelItem
    Friend WithEvents LabelItemUserIDLoggedIn As DevComponents.DotNetBar.LabelItem
    Friend WithEvents LabelItemCustomerName As DevComponents.DotNetBar.LabelItem
    Friend WithEvents LabelItem5 As DevComponents.DotNetBar.LabelItem
    Friend WithEvents LabelItem2 As DevComponents.DotNetBar.LabelItem
    Friend WithEvents LabelItem3 As DevComponents.DotNetBar.LabelItem
    Friend WithEvents ButtonItemViewLogFile As DevComponents.DotNetBar.ButtonItem
End Class
