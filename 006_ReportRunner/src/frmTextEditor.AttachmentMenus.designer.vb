Partial Class frmTextEditor
    Inherits DevComponents.DotNetBar.Office2007Form

    Friend WithEvents ThejnMessageVariableAlwaysGetsSetFromTheEntireContentOfTheReportExportInTextFormatToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents JnFooterToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ThejnFooterVariableAlwaysGetsSetFromMailFooterSettingsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripMenuItem3 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ThejnHeaderVariableAlwaysGetsSetFromMailHeaderSettingsToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents JnAttachment1ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents JnAttachment2ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents JnAttachment3ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents JnAttachment4ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents JnAttachment5ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents JnAttachment6ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents JnAttachment7ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents JnAttachment8ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents JnAttachment9ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents JnAttachment10ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents BrowseAndSetJnAttachmentFilePathToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents jnCustomString6ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents jnCustomString7ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents jnCustomString8ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents jnCustomString9ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents jnCustomString10ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents jnAddressAndPhoneToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ZipOnFTPToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ZipOnFTPONToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ZipOnFTPNOToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ZipAttachmentsFileNameToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ZipFTPFilesFileNameToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DTStampMailOnOrOffToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DTStampMailOnOrOffONToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DTStampMailOnOrOffOFFToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PDFPermissionsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ExternalBatchStatusToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
End Class
