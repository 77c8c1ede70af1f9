Partial Class frmTextEditor
    Inherits DevComponents.DotNetBar.Office2007Form

    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents ReflectionImage1 As DevComponents.DotNetBar.Controls.ReflectionImage
    Friend WithEvents JnButtonCancel As jnWindowsControlsLibrary.jnButtonControl
    Friend WithEvents JnButtonEditorSave As jnWindowsControlsLibrary.jnButtonControl
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents TextBoxFileName As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents JnLabelEditorFileName As jnWindowsControlsLibrary.jnLabelControl
    Friend WithEvents JnButtonDeleteIt As jnWindowsControlsLibrary.jnButtonControl
    Friend WithEvents ContextMenuStripINISettings As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents PDFToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents InsertOptionsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents OtherSettingsUnderOptionsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SetEmailValidationOnOrOffToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SetEmailValidationOnOrOffONToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SetEmailValidationOnOrOffOFFToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PriorityToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PriorityHIGHToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PriorityLOWToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ReplyToToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents FromAddressToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents FromToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CCToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CC1ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CC2ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CC3ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents BCCToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents BCC1ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents BCC2ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents BCC3ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem2x As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SubjectToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SubjectREPORTDESCRIPTIONToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents FileAttachmentListOnOfOffToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents FileAttachmentListOnOfOffONToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents FileAttachmentListOnOfOffOFFToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DTStampOnOrOffONToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
End Class
