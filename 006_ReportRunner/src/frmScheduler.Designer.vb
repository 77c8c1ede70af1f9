Partial Class frmScheduler
    Inherits DevComponents.DotNetBar.Office2007Form

    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents DataGridViewScheduler As System.Windows.Forms.DataGridView
    Friend WithEvents RadioButtonSearchDescription As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButtonSearchTaskID As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButtonSearchBatchName As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents RadioButtonCustom As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButtonMonthly As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButtonWeekly As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButtonDaily As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButtonOneTime As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    Friend WithEvents NumberTimes As System.Windows.Forms.NumericUpDown
    Friend WithEvents NumberRepeat As System.Windows.Forms.NumericUpDown
    Friend WithEvents Hours As DevComponents.Editors.ComboItem
    Friend WithEvents Minutes As DevComponents.Editors.ComboItem
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox6 As System.Windows.Forms.GroupBox
    Friend WithEvents RadioButtonPassword As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButtonServiceAccount As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButtonDomainGroup As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBox7 As System.Windows.Forms.GroupBox
    Friend WithEvents ReflectionImage1 As DevComponents.DotNetBar.Controls.ReflectionImage
    Friend WithEvents JnButtonClose As jnWindowsControlsLibrary.jnButtonControl
    Friend WithEvents GroupPanelSettings As DevComponents.DotNetBar.Controls.GroupPanel
    Friend WithEvents JnButtonDelete As jnWindowsControlsLibrary.jnButtonControl
    Friend WithEvents JnButtonEdit As jnWindowsControlsLibrary.jnButtonControl
    Friend WithEvents JnButtonNew As jnWindowsControlsLibrary.jnButtonControl
    Friend WithEvents TextBoxSearchBox As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents LabelSearch As DevComponents.DotNetBar.LabelX
    Friend WithEvents TextBoxDescription As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents TextBoxTaskID As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents LabelX1 As DevComponents.DotNetBar.LabelX
    Friend WithEvents LabelTaskID As DevComponents.DotNetBar.LabelX
    Friend WithEvents JnButtonDiscard As jnWindowsControlsLibrary.jnButtonControl
    Friend WithEvents JnButtonSave As jnWindowsControlsLibrary.jnButtonControl
    Friend WithEvents TextBoxNotes As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents CheckBoxCurrentBatchOnly As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents JnButtonShowTasks As jnWindowsControlsLibrary.jnButtonControl
    Friend WithEvents LabelXFrequency As DevComponents.DotNetBar.LabelX
    Friend WithEvents LabelOnOff As DevComponents.DotNetBar.LabelX

End Class
