Partial Class frmJob
    Inherits DevComponents.DotNetBar.Office2007Form

    Friend WithEvents SuperValidator1 As DevComponents.DotNetBar.Validator.SuperValidator
    Friend WithEvents ErrorProvider1 As System.Windows.Forms.ErrorProvider
    Friend WithEvents Highlighter1 As DevComponents.DotNetBar.Validator.Highlighter
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents JnButtonCancel As jnWindowsControlsLibrary.jnButtonControl
    Friend WithEvents JnButtonOK As jnWindowsControlsLibrary.jnButtonControl
    Friend WithEvents JnButtonOKandClone As jnWindowsControlsLibrary.jnButtonControl
    Friend WithEvents ReflectionImage1 As DevComponents.DotNetBar.Controls.ReflectionImage
    Friend WithEvents TabControlJob As DevComponents.DotNetBar.TabControl
    Friend WithEvents TabControlPanel1 As DevComponents.DotNetBar.TabControlPanel
    Friend WithEvents TabItemBasic As DevComponents.DotNetBar.TabItem
    Friend WithEvents TabControlPanel2 As DevComponents.DotNetBar.TabControlPanel
    Friend WithEvents TabItemAdvancedTable As DevComponents.DotNetBar.TabItem
    Friend WithEvents TabControlPanel3 As DevComponents.DotNetBar.TabControlPanel
    Friend WithEvents TabItemTestRun As DevComponents.DotNetBar.TabItem
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents JnLabelDestinationWhere As jnWindowsControlsLibrary.jnLabelControl
    Friend WithEvents TextBoxReportFileName As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents JnLabelReport As jnWindowsControlsLibrary.jnLabelControl
    Friend WithEvents JnLabelFormat As jnWindowsControlsLibrary.jnLabelControl
    Friend WithEvents JnButtonBrowseReport As jnWindowsControlsLibrary.jnButtonControl
    Friend WithEvents JnLabelDestinationTypes As jnWindowsControlsLibrary.jnLabelControl
    Friend WithEvents TextBoxDestinationWhere As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents ComboBoxOutputFormat As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents ComboBoxDestination As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents JnButtonBrowseDest As jnWindowsControlsLibrary.jnButtonControl
    Friend WithEvents CheckBoxCancelReport As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents JnLabelFieldDelimit As jnWindowsControlsLibrary.jnLabelControl
    Friend WithEvents JnLabelCopiesCharDelimiterSheetName As jnWindowsControlsLibrary.jnLabelControl
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents JnLabelLoginInfo As jnWindowsControlsLibrary.jnLabelControl
    Friend WithEvents RadioButtonSpecify As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButtonUseGlobal As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButtonNotRequired As System.Windows.Forms.RadioButton
    Friend WithEvents TextBoxPassword As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents JnLabelIDPass As jnWindowsControlsLibrary.jnLabelControl
    Friend WithEvents TextBoxID As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents JnLabelParameters As jnWindowsControlsLibrary.jnLabelControl
    Friend WithEvents JnButtonParameters As jnWindowsControlsLibrary.jnButtonControl
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    Friend WithEvents JnButtonBurstingParameters As jnWindowsControlsLibrary.jnButtonControl
End Class
