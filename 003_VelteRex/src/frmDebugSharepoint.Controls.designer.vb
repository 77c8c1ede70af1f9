Partial Class frmDebugSharepoint
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    Friend WithEvents ButtonAuthenticate As System.Windows.Forms.Button
    Friend WithEvents ButtonListFiles As System.Windows.Forms.Button
    Friend WithEvents ButtonProperty As System.Windows.Forms.Button
    Friend WithEvents ButtonUploadWithFolderCheck As System.Windows.Forms.Button
    Friend WithEvents TextBoxSiteURL As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents TextBoxSiteID As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents TextBoxSitePassword As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents TextBoxSiteFolder As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents ButtonShowPassword As System.Windows.Forms.Button
    Friend WithEvents TextBoxDebug As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents ButtonClearDebug As System.Windows.Forms.Button
    Friend WithEvents TextBoxLocalFileToUpload As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents ButtonBrowseLocalFile As System.Windows.Forms.Button
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents TextBoxTitle As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents TextBoxUploadFolderName As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents ButtonOpenSharepointURL As System.Windows.Forms.Button
    Friend WithEvents ButtonListFolders As System.Windows.Forms.Button
    Friend WithEvents TextBoxPropertyType As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents TextBoxDebuggingURL As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents ButtonOpenDebuggingURL As System.Windows.Forms.Button
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents CheckBoxSaveSettings As System.Windows.Forms.CheckBox
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents ReflectionImage2 As DevComponents.DotNetBar.Controls.ReflectionImage
    Friend WithEvents ButtonClose As System.Windows.Forms.Button
    Friend WithEvents TextBoxStepsInstructions As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents LabelX1 As DevComponents.DotNetBar.LabelX
    Friend WithEvents LabelX2 As DevComponents.DotNetBar.LabelX
    Friend WithEvents LabelX3 As DevComponents.DotNetBar.LabelX
    Friend WithEvents LabelX4 As DevComponents.DotNetBar.LabelX
    Friend WithEvents LabelRefreshing As System.Windows.Forms.Label
    Friend WithEvents ButtonCopyFrom2 As System.Windows.Forms.Button
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents ButtonUploadOnly As System.Windows.Forms.Button
    Friend WithEvents LabelPleaseWait As System.Windows.Forms.Label
#End Region

End Class
