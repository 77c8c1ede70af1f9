Partial Class frmDebugTokens
    Inherits System.Windows.Forms.Form

    Friend WithEvents ButtonShowPassword As System.Windows.Forms.Button
    Friend WithEvents TextBoxDebug As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents ButtonClearDebug As System.Windows.Forms.Button
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents CheckBoxSaveSettings As System.Windows.Forms.CheckBox
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents ReflectionImage2 As DevComponents.DotNetBar.Controls.ReflectionImage
    Friend WithEvents ButtonClose As System.Windows.Forms.Button
    Friend WithEvents TextBoxStepsInstructions As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents LabelRefreshing As System.Windows.Forms.Label
    Friend WithEvents LabelPleaseWait As System.Windows.Forms.Label
    Friend WithEvents GroupBoxType As System.Windows.Forms.GroupBox
    Friend WithEvents RadioButtonSMTPOnly As System.Windows.Forms.RadioButton
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents RadioButtonSharepoint As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButtonSMTPPop As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButtonSMTPImap As System.Windows.Forms.RadioButton
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents RadioButtonGmail As System.Windows.Forms.RadioButton
    Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents LabelJSONFileName As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents TextBoxTokenFileName As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents LabelLocalHostURL As System.Windows.Forms.Label
    Friend WithEvents TextBoxRedirectURI As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents TextBoxPort As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents TextBoxScope As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents ButtonAuthenticate As System.Windows.Forms.Button
    Friend WithEvents LabelAPIINIFileName As System.Windows.Forms.Label
    Friend WithEvents ButtonRefresh As System.Windows.Forms.Button
    Friend WithEvents LabelDotJSON As System.Windows.Forms.Label
    Friend WithEvents ButtonRefreshAPIKeys As System.Windows.Forms.Button
End Class
