Partial Class frmJob
    Inherits DevComponents.DotNetBar.Office2007Form

    Friend WithEvents JnLabelBurstSettings As jnWindowsControlsLibrary.jnLabelControl
    Friend WithEvents JnButtonFetchRecSel As jnWindowsControlsLibrary.jnButtonControl
    Friend WithEvents TextBoxRecordSelection As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents JnLabelRecordSelection As jnWindowsControlsLibrary.jnLabelControl
    Friend WithEvents GroupBox6 As System.Windows.Forms.GroupBox
    Friend WithEvents TextBoxReportDescription As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents JnLabelReportDescription As jnWindowsControlsLibrary.jnLabelControl
    Friend WithEvents CheckBoxKeepSavedData As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents CheckBoxNotification As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents CheckBoxTurnJobOff As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents TextBoxSortOrder As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents JnSortOrder As jnWindowsControlsLibrary.jnLabelControl
    Friend WithEvents SaveFileDialog1 As System.Windows.Forms.SaveFileDialog

    Friend WithEvents JnButtonAttach As jnWindowsControlsLibrary.jnButtonControl
    Friend WithEvents JnLabelCopies As jnWindowsControlsLibrary.jnLabelControl
    Friend WithEvents FolderBrowseDialog1 As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents PanelFTPandSharepoint As System.Windows.Forms.Panel
    Friend WithEvents TextBoxFTPOrSharepointPassword As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents TextBoxFTPOrSharepointID As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents TextBoxFTPOrSharepointDirectory As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents TextBoxFTPOrSharepointAddress As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents JnLabelFTPPassword As jnWindowsControlsLibrary.jnLabelControl
    Friend WithEvents JnLabelFTPID As jnWindowsControlsLibrary.jnLabelControl
    Friend WithEvents JnLabelFTPDirectory As jnWindowsControlsLibrary.jnLabelControl
    Friend WithEvents JnLabelFTPIPAddress As jnWindowsControlsLibrary.jnLabelControl
    Friend WithEvents PanelTab3ViewReport As System.Windows.Forms.Panel
    Friend WithEvents PanelAdvancedTable As System.Windows.Forms.Panel
    Friend WithEvents RadioButtonAdvancedTCU As System.Windows.Forms.RadioButton
    Friend WithEvents JnLabelViewerMessage As DevComponents.DotNetBar.LabelX
    Friend WithEvents LabelXHelpURL As DevComponents.DotNetBar.LabelX
    Friend WithEvents jnLabelBurstFileName As System.Windows.Forms.LinkLabel
    Friend WithEvents TextBoxCharDelimiterSheetName As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents TextBoxFieldDelimiter As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents TextBoxCopies As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents JnButtonFTPOrSharepointOrTwitterTest As jnWindowsControlsLibrary.jnButtonControl
    Friend WithEvents ProgressBarCrystal As DevComponents.DotNetBar.Controls.ProgressBarX
    Friend WithEvents SuperTooltip1 As DevComponents.DotNetBar.SuperTooltip
    Friend WithEvents JnButtonShowSample As jnWindowsControlsLibrary.jnButtonControl
    Friend WithEvents JnButtonReplaceAll As jnWindowsControlsLibrary.jnButtonControl
    Friend WithEvents LabelXSpecialFormulas As DevComponents.DotNetBar.LabelX
    Friend WithEvents ComboBoxArchiveFormat As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents CheckBoxArchiveOutput As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents JnLabelControl3 As jnWindowsControlsLibrary.jnLabelControl
    Friend WithEvents JnLabelControl2 As jnWindowsControlsLibrary.jnLabelControl
    Friend WithEvents JnLabelControl1 As jnWindowsControlsLibrary.jnLabelControl
    Friend WithEvents JnLabelArchiveExample As jnWindowsControlsLibrary.jnLabelControl
    Friend WithEvents JnButtonInstances As jnWindowsControlsLibrary.jnButtonControl
    Friend WithEvents LabelNetworkWarning As DevComponents.DotNetBar.LabelX
    Friend WithEvents ButtonItemClone1 As DevComponents.DotNetBar.ButtonItem


End Class
