Namespace ReportRunner_Sharepoint_Utility
Partial Class frmDebugSharepoint
    Inherits System.Windows.Forms.Form

    Friend WithEvents ButtonAuthenticate As Button
    Friend WithEvents ButtonListFiles As Button
    Friend WithEvents ButtonUploadWithFolderCheck As Button
    Friend WithEvents TextBoxSiteURL As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents TextBoxJSONTokenFile As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents TextBoxSiteFolder As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents ButtonBrowseJSONTokens As Button
    Friend WithEvents TextBoxDebug As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents ButtonClearDebug As Button
    Friend WithEvents TextBoxLocalFileToUpload As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents ButtonBrowseLocalFile As Button
    Friend WithEvents OpenFileDialog1 As OpenFileDialog
    Friend WithEvents TextBoxDescriptionProperty As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents TextBoxUploadFolderName As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents ButtonOpenSharepointURL As Button
    Friend WithEvents ButtonListFolders As Button
    Friend WithEvents TextBoxTitleProperty As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents Label2 As Label
    Friend WithEvents Label7 As Label
    Friend WithEvents Label8 As Label
    Friend WithEvents Label9 As Label
    Friend WithEvents Label10 As Label
    Friend WithEvents Label11 As Label
    Friend WithEvents Label13 As Label
    Friend WithEvents CheckBoxSaveSettings As CheckBox
    Friend WithEvents Panel1 As Panel
    Friend WithEvents ReflectionImage2 As DevComponents.DotNetBar.Controls.ReflectionImage
    Friend WithEvents ButtonClose As Button
    Friend WithEvents TextBoxStepsInstructions As TextBox
    Friend WithEvents Label1 As Label
    Friend WithEvents LabelX1 As DevComponents.DotNetBar.LabelX
    Friend WithEvents LabelX2 As DevComponents.DotNetBar.LabelX
    Friend WithEvents LabelX3 As DevComponents.DotNetBar.LabelX
    Friend WithEvents LabelRefreshing As Label
    Friend WithEvents ButtonCopyFrom2 As Button
    Friend WithEvents Label3 As Label
    Friend WithEvents Label4 As Label
    Friend WithEvents Label5 As Label
    Friend WithEvents ButtonUploadOnly As Button
    Friend WithEvents LabelPleaseWait As Label
    Friend WithEvents LabelDownLine As Label
    Friend WithEvents Label6 As Label
    Friend WithEvents ButtonListFoldersRecursively As Button
End Class
End Namespace
