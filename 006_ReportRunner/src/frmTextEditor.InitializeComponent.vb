' InitializeComponent of frmTextEditor, the text editor for batch, INI and SQL files: the declared controls in a plain
' layout (file name, Save, Cancel, Delete and the script buttons on top, the text below, the insert menu on the text's
' right click), with the handlers that carry no Handles clause wired here. Menu items are nested by their names (and
' gathered under the first word of their names where several share it), and
' each shows its name without the ToolStripMenuItem part. The controls the code uses but no designer part declared
' are declared here.
Partial Public Class frmTextEditor

    Friend WithEvents ShowProgressYESToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ShowProgressNOToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents FetchOutputVariablesYESToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Insert3rdPartyAddOnGroupHeaderToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripBrowsePDF As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PDFBurstMergeNOToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DTStampFTPOnOrOffToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DTStampFTPOnOrOffOFFToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' Created inside InitializeComponent, not declared WithEvents. It holds the syntax label and
    ''' SliderItem1, and SliderItem1's ValueChanged is wired with AddHandler.
    ''' </summary>
    Private barSyntax As DevComponents.DotNetBar.Bar

    ''' <summary>
    ''' InitializeComponent creates every control and menu and wires all handlers, including Load.
    ''' Any code that touches controls must therefore run after this call.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    Private Sub InitializeComponent()
        Me.DTStampOnOrOffOFFToolStripMenuItem = New ToolStripMenuItem
        Me.DTStampSubtractXDaysToolStripMenuItem = New ToolStripMenuItem
        Me.ZipOnToolStripMenuItem = New ToolStripMenuItem
        Me.ZipOnYESToolStripMenuItem = New ToolStripMenuItem
        Me.ZipOnNOToolStripMenuItem = New ToolStripMenuItem
        Me.ZipPasswordToolStripMenuItem = New ToolStripMenuItem
        Me.ToolStripSeparator5 = New ToolStripSeparator
        Me.InsertPDFToolStripMenuItem = New ToolStripMenuItem
        Me.PDFMergeYESToolStripMenuItem = New ToolStripMenuItem
        Me.PDFHeaderFileNameToolStripMenuItem = New ToolStripMenuItem
        Me.PDFTrailerFileNameToolStripMenuItem = New ToolStripMenuItem
        Me.PDFOverrideFileNameToolStripMenuItem = New ToolStripMenuItem
        Me.PDFPasswordToolStripMenuItem = New ToolStripMenuItem
        Me.PDFEmailListToolStripMenuItem = New ToolStripMenuItem
        Me.PDFEmailSubjectToolStripMenuItem = New ToolStripMenuItem
        Me.DeleteInputsYESToolStripMenuItem = New ToolStripMenuItem
        Me.ContextMenuStripHeaderAndFooter = New ContextMenuStrip
        Me.InsertVariablesToolStripMenuItem = New ToolStripMenuItem
        Me.UserDefinedjnUser1jnUser20ToolStripMenuItem = New ToolStripMenuItem
        Me.JnUser1ToolStripMenuItem = New ToolStripMenuItem
        Me.JnUser2ToolStripMenuItem = New ToolStripMenuItem
        Me.JnUser3ToolStripMenuItem = New ToolStripMenuItem
        Me.JnUser4ToolStripMenuItem = New ToolStripMenuItem
        Me.JnUser5ToolStripMenuItem = New ToolStripMenuItem
        Me.JnUser6ToolStripMenuItem = New ToolStripMenuItem
        Me.JnUser7ToolStripMenuItem = New ToolStripMenuItem
        Me.JnUser8ToolStripMenuItem = New ToolStripMenuItem
        Me.JnUser9ToolStripMenuItem = New ToolStripMenuItem
        Me.JnUser10ToolStripMenuItem = New ToolStripMenuItem
        Me.JnUser11ToolStripMenuItem = New ToolStripMenuItem
        Me.JnUser12ToolStripMenuItem = New ToolStripMenuItem
        Me.JnUser13ToolStripMenuItem = New ToolStripMenuItem
        Me.ThejnMessageVariableAlwaysGetsSetFromTheEntireContentOfTheReportExportInTextFormatToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.JnFooterToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ThejnFooterVariableAlwaysGetsSetFromMailFooterSettingsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator
        Me.ToolStripMenuItem3 = New System.Windows.Forms.ToolStripMenuItem
        Me.ThejnHeaderVariableAlwaysGetsSetFromMailHeaderSettingsToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator
        Me.JnAttachment1ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.JnAttachment2ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.JnAttachment3ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.JnAttachment4ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.JnAttachment5ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.JnAttachment6ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.JnAttachment7ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.JnAttachment8ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.JnAttachment9ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.JnAttachment10ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.BrowseAndSetJnAttachmentFilePathToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog
        Me.jnCustomString6ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.jnCustomString7ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.jnCustomString8ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.jnCustomString9ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.jnCustomString10ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.jnAddressAndPhoneToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ZipOnFTPToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ZipOnFTPONToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ZipOnFTPNOToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ZipAttachmentsFileNameToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ZipFTPFilesFileNameToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.DTStampMailOnOrOffToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.DTStampMailOnOrOffONToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.DTStampMailOnOrOffOFFToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.PDFPermissionsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ExternalBatchStatusToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ExternalBatchStatusYESToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ShowExternalBatchStatusNOToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItemSuperBatch = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem5 = New System.Windows.Forms.ToolStripMenuItem
        Me.IfGoodRunTriggerThisBatchToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.IfBadRunTriggerThisBatchToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator
        Me.BrowseAndInsertBatchXMLFileNameToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.InsertPrinterSettingsUnderOptionsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.PaperSourceToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.PaperOrientationToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.PaperOrientationPortraitToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.PaperOrientationLandscapeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.PaperSourceAutoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.PaperSourceCassetteToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.PaperSourceEnvelopeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.PaperSourceEnvManualToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.PaperSourceFormSourceToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.PaperSourceLargeCapacityToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.PaperSourceLargeFmtToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.PaperSourceLowerToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.PaperSourceManualToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.PaperSourceMiddleToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.PaperSourceSmallFmtToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.PaperSourceTractorToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.PaperSourceUpperToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator11 = New System.Windows.Forms.ToolStripSeparator
        Me.PaperSourceCodeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.CleanAndFormatYESToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.OverrideDatabaseSchemeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.NoFailOnBurstYESToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.RemoveBlankLinesFromOutputFilesYESToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator12 = New System.Windows.Forms.ToolStripSeparator
        Me.InsertNeeviaPDFSettingsUnder3rdPartyAddOnToolStripMenuItem = New ToolStripMenuItem
        Me.NeeviaPDFCompressPDFToolStripMenuItem = New ToolStripMenuItem
        Me.NeeviaPDFCompressPDFLOWToolStripMenuItem = New ToolStripMenuItem
        Me.NeeviaPDFCompressPDFToolStripMenuItem1 = New ToolStripMenuItem
        Me.NeeviaPDFCompressPDFHIGHToolStripMenuItem = New ToolStripMenuItem
        Me.SetFileExtensionsOnOrOffToolStripMenuItem = New ToolStripMenuItem
        Me.IgnoreRecordCheckExceptionOnOrOffONToolStripMenuItem = New ToolStripMenuItem
        Me.DoNotRunCalendarcustomCalendarFromJNRRBINIToolStripMenuItem = New ToolStripMenuItem
        Me.HTMLExportAddMetaRefreshTagToolStripMenuItem = New ToolStripMenuItem
        Me.HTMLExportSetTitleToolStripMenuItem = New ToolStripMenuItem
        Me.InsertXLSToolStripMenuItem = New ToolStripMenuItem
        Me.XLSToolStripMenuItem = New ToolStripMenuItem
        Me.XLSMergeYEsToolStripMenuItem = New ToolStripMenuItem
        Me.XLSHeaderToolStripMenuItem = New ToolStripMenuItem
        Me.XLSFooterToolStripMenuItem = New ToolStripMenuItem
        Me.XLSOverrideToolStripMenuItem = New ToolStripMenuItem
        Me.XLSPasswordToolStripMenuItem = New ToolStripMenuItem
        Me.XLSEmailListToolStripMenuItem = New ToolStripMenuItem
        Me.XLSEmailSubjectToolStripMenuItem = New ToolStripMenuItem
        Me.XLSDeleteInputsToolStripMenuItem = New ToolStripMenuItem
        Me.ToolStripSeparator13 = New ToolStripSeparator
        Me.IgnorejnOutputFileFormulaInReportToolStripMenuItem = New ToolStripMenuItem
        Me.PDFPasswordMasterToolStripMenuItem = New ToolStripMenuItem
        Me.UseThisFileNameForEverythingExceptFileDestinationsToolStripMenuItem = New ToolStripMenuItem
        Me.DuplexToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.DuplexSimplexToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.DuplexHorizontalToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.DuplexVerticalToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.Encoding9999ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.BurstMethodToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.BurstMethodToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem
        Me.BurstMethodToolStripMenuItem2 = New System.Windows.Forms.ToolStripMenuItem
        Me.LegacyCSVExportOnOrOffONToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.LabelRightClickNote = New System.Windows.Forms.Label
        Me.ToolStripSeparator15 = New System.Windows.Forms.ToolStripSeparator
        Me.AutoSizeAllYESToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem6 = New System.Windows.Forms.ToolStripMenuItem
        Me.A999ToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem
        Me.AHIDEToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem
        Me.B999ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.BHIDEToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.C999ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.CHIDEToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator17 = New System.Windows.Forms.ToolStripSeparator
        Me.PDFBurstMergeToolStrip = New System.Windows.Forms.ToolStripMenuItem
        Me.PDFBurstMergeDirectoryToolStrip = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem8 = New System.Windows.Forms.ToolStripMenuItem
        Me.PDFFastWebViewMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator18 = New System.Windows.Forms.ToolStripSeparator
        Me.BrowseToolStripSeparator19 = New ToolStripSeparator
        Me.BrowsePDFToolStrip = New ToolStripMenuItem
        Me.PDFBurstMergeYESToolStripMenuItem = New ToolStripMenuItem
        Me.PDFBurstMergeATTACHONLYToolStripMenuItem = New ToolStripMenuItem
        Me.PDFBurstMergeFileNamePrefixjnBurstValueToolStripMenuItem = New ToolStripMenuItem
        Me.PDFBurstMergeFileNamePrefixjnUser1OrJnUser30ToolStripMenuItem = New ToolStripMenuItem
        Me.PDFBurstMergeFileNamePrefixWhatEverFileSpecpdfToolStripMenuItem = New ToolStripMenuItem
        Me.FolderBrowseDialog1 = New FolderBrowserDialog
        Me.PDFBurstMergeDirectoryToolStripMenuItem = New ToolStripMenuItem
        Me.PDFBurstMergeDirectoryCWhatEverWhateverjnBurstValueToolStripMenuItem = New ToolStripMenuItem
        Me.LabelX2 = New DevComponents.DotNetBar.LabelX
        Me.PDFEmailListToolStripMenuItem1 = New ToolStripMenuItem
        Me.PDFEmailListjnBurstEmailToolStripMenuItem = New ToolStripMenuItem
        Me.BrowseAndSetFileToolStripMenuItem = New ToolStripMenuItem
        Me.BrowseAndSetFilePathAndNameToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator14 = New System.Windows.Forms.ToolStripSeparator
        Me.NeeviaPDFCompressPDFCUSTOMToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.JnButtonHTMLPreviewOrEditFormScript = New jnWindowsControlsLibrary.jnButtonControl
        Me.MailFormatToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.MailFormatHTMLToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.MailFormatTEXTToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator16 = New System.Windows.Forms.ToolStripSeparator
        Me.InsertHTMLTagsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.BoldbToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ItalicsiToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ImageimgToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.LinkaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.BreakbrToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ParagraphpToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator20 = New System.Windows.Forms.ToolStripSeparator
        Me.ToolStripSeparator21 = New System.Windows.Forms.ToolStripSeparator
        Me.DTStampMailOnOrOffToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem
        Me.DTStampMailOnOrOffONToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem
        Me.DTStampMailOnOrOffOFFToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem
        Me.DTStampFTPOnOrOffToolStripMenuItem2 = New System.Windows.Forms.ToolStripMenuItem
        Me.DTStampFTPOnOrOffONToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.DTStampFTPOnOrOffOFFToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem
        Me.PDFBurstMergeATTACHONLYBUTDONOTADDCURRENTREPORTToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem9 = New System.Windows.Forms.ToolStripMenuItem
        Me.PDFBurstMergeAppendCurrentReportFirstOrLastFIRSTToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.PDFBurstMergeAppendCurrentReportFirstOrLastLASTDefaultToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem10 = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem11 = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem12 = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem15 = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem14 = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem13 = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem16 = New System.Windows.Forms.ToolStripMenuItem
        Me.ZipOnFILEToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ZipOnFILEYESToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ZipOnFILENOToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ZipPasswordToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator25 = New System.Windows.Forms.ToolStripSeparator
        Me.ToolStripSeparator22 = New System.Windows.Forms.ToolStripSeparator
        Me.ToolStripSeparator24 = New System.Windows.Forms.ToolStripSeparator
        Me.ToolStripSeparator23 = New System.Windows.Forms.ToolStripSeparator
        Me.ToolStripSeparator28 = New System.Windows.Forms.ToolStripSeparator
        Me.ToolStripSeparator29 = New System.Windows.Forms.ToolStripSeparator
        Me.ToolStripSeparator30 = New System.Windows.Forms.ToolStripSeparator
        Me.ToolStripSeparator27 = New System.Windows.Forms.ToolStripSeparator
        Me.ToolStripSeparator26 = New System.Windows.Forms.ToolStripSeparator
        Me.PDFFormFieldsScriptToolStripMenuItem17 = New System.Windows.Forms.ToolStripMenuItem
        Me.ReturnReceiptRequestedYESToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator31 = New System.Windows.Forms.ToolStripSeparator
        Me.RemoveBlankLinesFromOutputFilesYESToolStripMenuItemWithValue = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItemPreBatch = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItemPreBatchOptions = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItemRunSQLPreBatch = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator33 = New System.Windows.Forms.ToolStripSeparator
        Me.ToolStripMenuItemBrowseSQL1 = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator35 = New System.Windows.Forms.ToolStripSeparator
        Me.ToolStripMenuItemPostBatchHeader = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItemPostBatchOptions = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItemRunSQLPostBatchGood = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItemRunSQLPostBatchBad = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator34 = New System.Windows.Forms.ToolStripSeparator
        Me.ToolStripMenuItemBrowseSQL2 = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator32 = New System.Windows.Forms.ToolStripSeparator
        Me.CrystalLanguageIDToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator36 = New System.Windows.Forms.ToolStripSeparator
        Me.SmartHTMLTitleRowMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.SmartHTMLColumnHeaderRowMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.SmartHTMLCustomCSSFileNameMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.SmartHTMLColumnHeaderFormatMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.BrowseSetCSSMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator37 = New System.Windows.Forms.ToolStripSeparator
        Me.ToolStripMenuItemReadLastRecordForVariables = New System.Windows.Forms.ToolStripMenuItem
        Me.INSERTFILESToolStripMenuItem18 = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem7 = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem17 = New ToolStripMenuItem
        Me.JnFile1ToolStripMenuItem = New ToolStripMenuItem
        Me.JnFile2ToolStripMenuItem = New ToolStripMenuItem
        Me.JnFile3ToolStripMenuItem = New ToolStripMenuItem
        Me.JnFile4ToolStripMenuItem = New ToolStripMenuItem
        Me.JnFile5ToolStripMenuItem = New ToolStripMenuItem
        Me.JnFile6ToolStripMenuItem = New ToolStripMenuItem
        Me.JnFile7ToolStripMenuItem = New ToolStripMenuItem
        Me.JnFile8ToolStripMenuItem = New ToolStripMenuItem
        Me.JnFile9ToolStripMenuItem = New ToolStripMenuItem
        Me.JnFile10ToolStripMenuItem = New ToolStripMenuItem
        Me.ToolStripSeparator38 = New ToolStripSeparator
        Me.ToolStripSeparator39 = New ToolStripSeparator
        Me.ToolStripMenuItem18BrowseSetFilePathAndName = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem18ForceTxtToUTF8 = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator40 = New System.Windows.Forms.ToolStripSeparator
        Me.ToolStripMenuItemNoFailOnMissingFileAttachments = New System.Windows.Forms.ToolStripMenuItem
        Me.JnUser21ToolStripMenuItem = New ToolStripMenuItem
        Me.JnUser22ToolStripMenuItem = New ToolStripMenuItem
        Me.JnUser23ToolStripMenuItem = New ToolStripMenuItem
        Me.JnUser24ToolStripMenuItem = New ToolStripMenuItem
        Me.JnUser25ToolStripMenuItem = New ToolStripMenuItem
        Me.JnUser26ToolStripMenuItem = New ToolStripMenuItem
        Me.JnUser27ToolStripMenuItem = New ToolStripMenuItem
        Me.JnUser28ToolStripMenuItem = New ToolStripMenuItem
        Me.JnUser29ToolStripMenuItem = New ToolStripMenuItem
        Me.JnUser30ToolStripMenuItem = New ToolStripMenuItem
        Me.MakeJNUserXVarsGlobalInThisBatchYESToolStripMenuItem18 = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator41 = New ToolStripSeparator
        Me.ToolStripSeparator42 = New System.Windows.Forms.ToolStripSeparator
        Me.ToolStripMenuItemBurstTabsYes = New System.Windows.Forms.ToolStripMenuItem
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.ReflectionImage1 = New DevComponents.DotNetBar.Controls.ReflectionImage
        Me.JnButtonCancel = New jnWindowsControlsLibrary.jnButtonControl
        Me.JnButtonEditorSave = New jnWindowsControlsLibrary.jnButtonControl
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.TextBoxFileName = New DevComponents.DotNetBar.Controls.TextBoxX
        Me.JnLabelEditorFileName = New jnWindowsControlsLibrary.jnLabelControl
        Me.JnButtonDeleteIt = New jnWindowsControlsLibrary.jnButtonControl
        Me.ContextMenuStripINISettings = New System.Windows.Forms.ContextMenuStrip
        Me.PDFToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.InsertOptionsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.OtherSettingsUnderOptionsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.SetEmailValidationOnOrOffToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.SetEmailValidationOnOrOffONToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.SetEmailValidationOnOrOffOFFToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.PriorityToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.PriorityHIGHToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.PriorityLOWToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ReplyToToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.FromAddressToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.FromToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.CCToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.CC1ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.CC2ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.CC3ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.BCCToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.BCC1ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.BCC2ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.BCC3ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem2x = New System.Windows.Forms.ToolStripMenuItem
        Me.SubjectToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.SubjectREPORTDESCRIPTIONToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.FileAttachmentListOnOfOffToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.FileAttachmentListOnOfOffONToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.FileAttachmentListOnOfOffOFFToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem2 = New System.Windows.Forms.ToolStripMenuItem
        Me.DTStampOnOrOffONToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.JnUser14ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.JnUser15ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.JnUser16ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.JnUser17ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.JnUser18ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.JnUser19ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.JnUser20ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.InsertBurstingVariablesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.CurrentBurstingValueToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.JnBurstValueToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.CurrentBurstingUserValuejnBurstUserValueToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.JnBurstUserValueToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator6 = New System.Windows.Forms.ToolStripSeparator
        Me.UndoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator7 = New System.Windows.Forms.ToolStripSeparator
        Me.CutToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.CopyToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.PasteToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator8 = New System.Windows.Forms.ToolStripSeparator
        Me.UndoToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator9 = New System.Windows.Forms.ToolStripSeparator
        Me.CutToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem
        Me.CopyToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem
        Me.PasteToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem
        Me.InsertNewsletterToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem4 = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator10 = New System.Windows.Forms.ToolStripSeparator
        Me.TitleToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.jnTitleToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem
        Me.jnTitleToolStripMenuItem2 = New System.Windows.Forms.ToolStripMenuItem
        Me.JnCustomString1ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.JnCustomString2ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.JnCustomString3ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.JnCustomString4ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.JnCustomString5ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.JnMessageToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.AutoFilterAllColumnsToolStripMenuItem18 = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator43 = New System.Windows.Forms.ToolStripSeparator
        Me.SaveXLSAsXLSXToolStripMenuItem18 = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator44 = New System.Windows.Forms.ToolStripSeparator
        Me.ThrottleBatchJobsSecondsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.PDFCallExternalProcessToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.PDFCallExternalProcessParametersToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItemOverrideMailID = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItemOverrideMailPassword = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator19Overrides = New System.Windows.Forms.ToolStripSeparator
        Me.ToolStripMenuItemOverrideMailServer = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItemOverrideMailPort = New System.Windows.Forms.ToolStripMenuItem
        Me.TextBoxFileContents = New System.Windows.Forms.RichTextBox
        Me.JnButtonRefreshSyntaxColoring = New jnWindowsControlsLibrary.jnButtonControl
        Me.SliderItem1 = New DevComponents.DotNetBar.SliderItem
        Me.menuLableSyntax = New DevComponents.DotNetBar.LabelItem
        Me.ToolStripMenuItem18 = New System.Windows.Forms.ToolStripMenuItem
        Me.PDFReportBookmarkIDsYESToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItemPDF1 = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItemPDF2 = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItemPDF3 = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItemPDF4 = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItemPDF5 = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItemPDF6 = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItemPDF7 = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItemPDF8 = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItemPDF9 = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItemPDF10 = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator19 = New System.Windows.Forms.ToolStripSeparator
        Me.ToolStripMenuItemPDFDeleteAllSubBookmarks = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItemALL = New System.Windows.Forms.ToolStripMenuItem
        Me.ShowProgressYESToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ShowProgressNOToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.FetchOutputVariablesYESToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.Insert3rdPartyAddOnGroupHeaderToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripBrowsePDF = New System.Windows.Forms.ToolStripMenuItem
        Me.PDFBurstMergeNOToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.DTStampFTPOnOrOffToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem
        Me.DTStampFTPOnOrOffOFFToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.DTStampOnOrOffOFFToolStripMenuItem.Name = "DTStampOnOrOffOFFToolStripMenuItem"
        Me.DTStampOnOrOffOFFToolStripMenuItem.Text = "DTStampOnOrOffOFF"
        Me.DTStampSubtractXDaysToolStripMenuItem.Name = "DTStampSubtractXDaysToolStripMenuItem"
        Me.DTStampSubtractXDaysToolStripMenuItem.Text = "DTStampSubtractXDays"
        Me.ZipOnToolStripMenuItem.Name = "ZipOnToolStripMenuItem"
        Me.ZipOnToolStripMenuItem.Text = "ZipOn"
        Me.ZipOnYESToolStripMenuItem.Name = "ZipOnYESToolStripMenuItem"
        Me.ZipOnYESToolStripMenuItem.Text = "ZipOnYES"
        Me.ZipOnNOToolStripMenuItem.Name = "ZipOnNOToolStripMenuItem"
        Me.ZipOnNOToolStripMenuItem.Text = "ZipOnNO"
        Me.ZipPasswordToolStripMenuItem.Name = "ZipPasswordToolStripMenuItem"
        Me.ZipPasswordToolStripMenuItem.Text = "ZipPassword"
        Me.InsertPDFToolStripMenuItem.Name = "InsertPDFToolStripMenuItem"
        Me.InsertPDFToolStripMenuItem.Text = "InsertPDF"
        Me.PDFMergeYESToolStripMenuItem.Name = "PDFMergeYESToolStripMenuItem"
        Me.PDFMergeYESToolStripMenuItem.Text = "PDFMergeYES"
        Me.PDFHeaderFileNameToolStripMenuItem.Name = "PDFHeaderFileNameToolStripMenuItem"
        Me.PDFHeaderFileNameToolStripMenuItem.Text = "PDFHeaderFileName"
        Me.PDFTrailerFileNameToolStripMenuItem.Name = "PDFTrailerFileNameToolStripMenuItem"
        Me.PDFTrailerFileNameToolStripMenuItem.Text = "PDFTrailerFileName"
        Me.PDFOverrideFileNameToolStripMenuItem.Name = "PDFOverrideFileNameToolStripMenuItem"
        Me.PDFOverrideFileNameToolStripMenuItem.Text = "PDFOverrideFileName"
        Me.PDFPasswordToolStripMenuItem.Name = "PDFPasswordToolStripMenuItem"
        Me.PDFPasswordToolStripMenuItem.Text = "PDFPassword"
        Me.PDFEmailListToolStripMenuItem.Name = "PDFEmailListToolStripMenuItem"
        Me.PDFEmailListToolStripMenuItem.Text = "PDFEmailList"
        Me.PDFEmailSubjectToolStripMenuItem.Name = "PDFEmailSubjectToolStripMenuItem"
        Me.PDFEmailSubjectToolStripMenuItem.Text = "PDFEmailSubject"
        Me.DeleteInputsYESToolStripMenuItem.Name = "DeleteInputsYESToolStripMenuItem"
        Me.DeleteInputsYESToolStripMenuItem.Text = "DeleteInputsYES"
        Me.InsertVariablesToolStripMenuItem.Name = "InsertVariablesToolStripMenuItem"
        Me.InsertVariablesToolStripMenuItem.Text = "InsertVariables"
        Me.UserDefinedjnUser1jnUser20ToolStripMenuItem.Name = "UserDefinedjnUser1jnUser20ToolStripMenuItem"
        Me.UserDefinedjnUser1jnUser20ToolStripMenuItem.Text = "UserDefinedjnUser1jnUser"
        Me.JnUser1ToolStripMenuItem.Name = "JnUser1ToolStripMenuItem"
        Me.JnUser1ToolStripMenuItem.Text = "JnUser"
        Me.JnUser2ToolStripMenuItem.Name = "JnUser2ToolStripMenuItem"
        Me.JnUser2ToolStripMenuItem.Text = "JnUser"
        Me.JnUser3ToolStripMenuItem.Name = "JnUser3ToolStripMenuItem"
        Me.JnUser3ToolStripMenuItem.Text = "JnUser"
        Me.JnUser4ToolStripMenuItem.Name = "JnUser4ToolStripMenuItem"
        Me.JnUser4ToolStripMenuItem.Text = "JnUser"
        Me.JnUser5ToolStripMenuItem.Name = "JnUser5ToolStripMenuItem"
        Me.JnUser5ToolStripMenuItem.Text = "JnUser"
        Me.JnUser6ToolStripMenuItem.Name = "JnUser6ToolStripMenuItem"
        Me.JnUser6ToolStripMenuItem.Text = "JnUser"
        Me.JnUser7ToolStripMenuItem.Name = "JnUser7ToolStripMenuItem"
        Me.JnUser7ToolStripMenuItem.Text = "JnUser"
        Me.JnUser8ToolStripMenuItem.Name = "JnUser8ToolStripMenuItem"
        Me.JnUser8ToolStripMenuItem.Text = "JnUser"
        Me.JnUser9ToolStripMenuItem.Name = "JnUser9ToolStripMenuItem"
        Me.JnUser9ToolStripMenuItem.Text = "JnUser"
        Me.JnUser10ToolStripMenuItem.Name = "JnUser10ToolStripMenuItem"
        Me.JnUser10ToolStripMenuItem.Text = "JnUser"
        Me.JnUser11ToolStripMenuItem.Name = "JnUser11ToolStripMenuItem"
        Me.JnUser11ToolStripMenuItem.Text = "JnUser"
        Me.JnUser12ToolStripMenuItem.Name = "JnUser12ToolStripMenuItem"
        Me.JnUser12ToolStripMenuItem.Text = "JnUser"
        Me.JnUser13ToolStripMenuItem.Name = "JnUser13ToolStripMenuItem"
        Me.JnUser13ToolStripMenuItem.Text = "JnUser"
        Me.ThejnMessageVariableAlwaysGetsSetFromTheEntireContentOfTheReportExportInTextFormatToolStripMenuItem.Name = "ThejnMessageVariableAlwaysGetsSetFromTheEntireContentOfTheReportExportInTextFormatToolStripMenuItem"
        Me.ThejnMessageVariableAlwaysGetsSetFromTheEntireContentOfTheReportExportInTextFormatToolStripMenuItem.Text = "ThejnMessageVariableAlwaysGetsSetFromTheEntireContentOfTheReportExportInTextFormat"
        Me.JnFooterToolStripMenuItem.Name = "JnFooterToolStripMenuItem"
        Me.JnFooterToolStripMenuItem.Text = "JnFooter"
        Me.ThejnFooterVariableAlwaysGetsSetFromMailFooterSettingsToolStripMenuItem.Name = "ThejnFooterVariableAlwaysGetsSetFromMailFooterSettingsToolStripMenuItem"
        Me.ThejnFooterVariableAlwaysGetsSetFromMailFooterSettingsToolStripMenuItem.Text = "ThejnFooterVariableAlwaysGetsSetFromMailFooterSettings"
        Me.ToolStripMenuItem3.Name = "ToolStripMenuItem3"
        Me.ToolStripMenuItem3.Text = "ToolStripMenuItem3"
        Me.ThejnHeaderVariableAlwaysGetsSetFromMailHeaderSettingsToolStripMenuItem1.Name = "ThejnHeaderVariableAlwaysGetsSetFromMailHeaderSettingsToolStripMenuItem1"
        Me.ThejnHeaderVariableAlwaysGetsSetFromMailHeaderSettingsToolStripMenuItem1.Text = "ThejnHeaderVariableAlwaysGetsSetFromMailHeaderSettings"
        Me.JnAttachment1ToolStripMenuItem.Name = "JnAttachment1ToolStripMenuItem"
        Me.JnAttachment1ToolStripMenuItem.Text = "JnAttachment"
        Me.JnAttachment2ToolStripMenuItem.Name = "JnAttachment2ToolStripMenuItem"
        Me.JnAttachment2ToolStripMenuItem.Text = "JnAttachment"
        Me.JnAttachment3ToolStripMenuItem.Name = "JnAttachment3ToolStripMenuItem"
        Me.JnAttachment3ToolStripMenuItem.Text = "JnAttachment"
        Me.JnAttachment4ToolStripMenuItem.Name = "JnAttachment4ToolStripMenuItem"
        Me.JnAttachment4ToolStripMenuItem.Text = "JnAttachment"
        Me.JnAttachment5ToolStripMenuItem.Name = "JnAttachment5ToolStripMenuItem"
        Me.JnAttachment5ToolStripMenuItem.Text = "JnAttachment"
        Me.JnAttachment6ToolStripMenuItem.Name = "JnAttachment6ToolStripMenuItem"
        Me.JnAttachment6ToolStripMenuItem.Text = "JnAttachment"
        Me.JnAttachment7ToolStripMenuItem.Name = "JnAttachment7ToolStripMenuItem"
        Me.JnAttachment7ToolStripMenuItem.Text = "JnAttachment"
        Me.JnAttachment8ToolStripMenuItem.Name = "JnAttachment8ToolStripMenuItem"
        Me.JnAttachment8ToolStripMenuItem.Text = "JnAttachment"
        Me.JnAttachment9ToolStripMenuItem.Name = "JnAttachment9ToolStripMenuItem"
        Me.JnAttachment9ToolStripMenuItem.Text = "JnAttachment"
        Me.JnAttachment10ToolStripMenuItem.Name = "JnAttachment10ToolStripMenuItem"
        Me.JnAttachment10ToolStripMenuItem.Text = "JnAttachment"
        Me.BrowseAndSetJnAttachmentFilePathToolStripMenuItem.Name = "BrowseAndSetJnAttachmentFilePathToolStripMenuItem"
        Me.BrowseAndSetJnAttachmentFilePathToolStripMenuItem.Text = "BrowseAndSetJnAttachmentFilePath"
        Me.jnCustomString6ToolStripMenuItem.Name = "jnCustomString6ToolStripMenuItem"
        Me.jnCustomString6ToolStripMenuItem.Text = "jnCustomString"
        Me.jnCustomString7ToolStripMenuItem.Name = "jnCustomString7ToolStripMenuItem"
        Me.jnCustomString7ToolStripMenuItem.Text = "jnCustomString"
        Me.jnCustomString8ToolStripMenuItem.Name = "jnCustomString8ToolStripMenuItem"
        Me.jnCustomString8ToolStripMenuItem.Text = "jnCustomString"
        Me.jnCustomString9ToolStripMenuItem.Name = "jnCustomString9ToolStripMenuItem"
        Me.jnCustomString9ToolStripMenuItem.Text = "jnCustomString"
        Me.jnCustomString10ToolStripMenuItem.Name = "jnCustomString10ToolStripMenuItem"
        Me.jnCustomString10ToolStripMenuItem.Text = "jnCustomString"
        Me.jnAddressAndPhoneToolStripMenuItem.Name = "jnAddressAndPhoneToolStripMenuItem"
        Me.jnAddressAndPhoneToolStripMenuItem.Text = "jnAddressAndPhone"
        Me.ZipOnFTPToolStripMenuItem.Name = "ZipOnFTPToolStripMenuItem"
        Me.ZipOnFTPToolStripMenuItem.Text = "ZipOnFTP"
        Me.ZipOnFTPONToolStripMenuItem.Name = "ZipOnFTPONToolStripMenuItem"
        Me.ZipOnFTPONToolStripMenuItem.Text = "ZipOnFTPON"
        Me.ZipOnFTPNOToolStripMenuItem.Name = "ZipOnFTPNOToolStripMenuItem"
        Me.ZipOnFTPNOToolStripMenuItem.Text = "ZipOnFTPNO"
        Me.ZipAttachmentsFileNameToolStripMenuItem.Name = "ZipAttachmentsFileNameToolStripMenuItem"
        Me.ZipAttachmentsFileNameToolStripMenuItem.Text = "ZipAttachmentsFileName"
        Me.ZipFTPFilesFileNameToolStripMenuItem.Name = "ZipFTPFilesFileNameToolStripMenuItem"
        Me.ZipFTPFilesFileNameToolStripMenuItem.Text = "ZipFTPFilesFileName"
        Me.DTStampMailOnOrOffToolStripMenuItem.Name = "DTStampMailOnOrOffToolStripMenuItem"
        Me.DTStampMailOnOrOffToolStripMenuItem.Text = "DTStampMailOnOrOff"
        Me.DTStampMailOnOrOffONToolStripMenuItem.Name = "DTStampMailOnOrOffONToolStripMenuItem"
        Me.DTStampMailOnOrOffONToolStripMenuItem.Text = "DTStampMailOnOrOffON"
        Me.DTStampMailOnOrOffOFFToolStripMenuItem.Name = "DTStampMailOnOrOffOFFToolStripMenuItem"
        Me.DTStampMailOnOrOffOFFToolStripMenuItem.Text = "DTStampMailOnOrOffOFF"
        Me.PDFPermissionsToolStripMenuItem.Name = "PDFPermissionsToolStripMenuItem"
        Me.PDFPermissionsToolStripMenuItem.Text = "PDFPermissions"
        Me.ExternalBatchStatusToolStripMenuItem.Name = "ExternalBatchStatusToolStripMenuItem"
        Me.ExternalBatchStatusToolStripMenuItem.Text = "ExternalBatchStatus"
        Me.ExternalBatchStatusYESToolStripMenuItem.Name = "ExternalBatchStatusYESToolStripMenuItem"
        Me.ExternalBatchStatusYESToolStripMenuItem.Text = "ExternalBatchStatusYES"
        Me.ShowExternalBatchStatusNOToolStripMenuItem.Name = "ShowExternalBatchStatusNOToolStripMenuItem"
        Me.ShowExternalBatchStatusNOToolStripMenuItem.Text = "ShowExternalBatchStatusNO"
        Me.ToolStripMenuItemSuperBatch.Name = "ToolStripMenuItemSuperBatch"
        Me.ToolStripMenuItemSuperBatch.Text = "SuperBatch"
        Me.ToolStripMenuItem5.Name = "ToolStripMenuItem5"
        Me.ToolStripMenuItem5.Text = "ToolStripMenuItem5"
        Me.IfGoodRunTriggerThisBatchToolStripMenuItem.Name = "IfGoodRunTriggerThisBatchToolStripMenuItem"
        Me.IfGoodRunTriggerThisBatchToolStripMenuItem.Text = "IfGoodRunTriggerThisBatch"
        Me.IfBadRunTriggerThisBatchToolStripMenuItem.Name = "IfBadRunTriggerThisBatchToolStripMenuItem"
        Me.IfBadRunTriggerThisBatchToolStripMenuItem.Text = "IfBadRunTriggerThisBatch"
        Me.BrowseAndInsertBatchXMLFileNameToolStripMenuItem.Name = "BrowseAndInsertBatchXMLFileNameToolStripMenuItem"
        Me.BrowseAndInsertBatchXMLFileNameToolStripMenuItem.Text = "BrowseAndInsertBatchXMLFileName"
        Me.InsertPrinterSettingsUnderOptionsToolStripMenuItem.Name = "InsertPrinterSettingsUnderOptionsToolStripMenuItem"
        Me.InsertPrinterSettingsUnderOptionsToolStripMenuItem.Text = "InsertPrinterSettingsUnderOptions"
        Me.PaperSourceToolStripMenuItem.Name = "PaperSourceToolStripMenuItem"
        Me.PaperSourceToolStripMenuItem.Text = "PaperSource"
        Me.PaperOrientationToolStripMenuItem.Name = "PaperOrientationToolStripMenuItem"
        Me.PaperOrientationToolStripMenuItem.Text = "PaperOrientation"
        Me.PaperOrientationPortraitToolStripMenuItem.Name = "PaperOrientationPortraitToolStripMenuItem"
        Me.PaperOrientationPortraitToolStripMenuItem.Text = "PaperOrientationPortrait"
        Me.PaperOrientationLandscapeToolStripMenuItem.Name = "PaperOrientationLandscapeToolStripMenuItem"
        Me.PaperOrientationLandscapeToolStripMenuItem.Text = "PaperOrientationLandscape"
        Me.PaperSourceAutoToolStripMenuItem.Name = "PaperSourceAutoToolStripMenuItem"
        Me.PaperSourceAutoToolStripMenuItem.Text = "PaperSourceAuto"
        Me.PaperSourceCassetteToolStripMenuItem.Name = "PaperSourceCassetteToolStripMenuItem"
        Me.PaperSourceCassetteToolStripMenuItem.Text = "PaperSourceCassette"
        Me.PaperSourceEnvelopeToolStripMenuItem.Name = "PaperSourceEnvelopeToolStripMenuItem"
        Me.PaperSourceEnvelopeToolStripMenuItem.Text = "PaperSourceEnvelope"
        Me.PaperSourceEnvManualToolStripMenuItem.Name = "PaperSourceEnvManualToolStripMenuItem"
        Me.PaperSourceEnvManualToolStripMenuItem.Text = "PaperSourceEnvManual"
        Me.PaperSourceFormSourceToolStripMenuItem.Name = "PaperSourceFormSourceToolStripMenuItem"
        Me.PaperSourceFormSourceToolStripMenuItem.Text = "PaperSourceFormSource"
        Me.PaperSourceLargeCapacityToolStripMenuItem.Name = "PaperSourceLargeCapacityToolStripMenuItem"
        Me.PaperSourceLargeCapacityToolStripMenuItem.Text = "PaperSourceLargeCapacity"
        Me.PaperSourceLargeFmtToolStripMenuItem.Name = "PaperSourceLargeFmtToolStripMenuItem"
        Me.PaperSourceLargeFmtToolStripMenuItem.Text = "PaperSourceLargeFmt"
        Me.PaperSourceLowerToolStripMenuItem.Name = "PaperSourceLowerToolStripMenuItem"
        Me.PaperSourceLowerToolStripMenuItem.Text = "PaperSourceLower"
        Me.PaperSourceManualToolStripMenuItem.Name = "PaperSourceManualToolStripMenuItem"
        Me.PaperSourceManualToolStripMenuItem.Text = "PaperSourceManual"
        Me.PaperSourceMiddleToolStripMenuItem.Name = "PaperSourceMiddleToolStripMenuItem"
        Me.PaperSourceMiddleToolStripMenuItem.Text = "PaperSourceMiddle"
        Me.PaperSourceSmallFmtToolStripMenuItem.Name = "PaperSourceSmallFmtToolStripMenuItem"
        Me.PaperSourceSmallFmtToolStripMenuItem.Text = "PaperSourceSmallFmt"
        Me.PaperSourceTractorToolStripMenuItem.Name = "PaperSourceTractorToolStripMenuItem"
        Me.PaperSourceTractorToolStripMenuItem.Text = "PaperSourceTractor"
        Me.PaperSourceUpperToolStripMenuItem.Name = "PaperSourceUpperToolStripMenuItem"
        Me.PaperSourceUpperToolStripMenuItem.Text = "PaperSourceUpper"
        Me.PaperSourceCodeToolStripMenuItem.Name = "PaperSourceCodeToolStripMenuItem"
        Me.PaperSourceCodeToolStripMenuItem.Text = "PaperSourceCode"
        Me.CleanAndFormatYESToolStripMenuItem.Name = "CleanAndFormatYESToolStripMenuItem"
        Me.CleanAndFormatYESToolStripMenuItem.Text = "CleanAndFormatYES"
        Me.OverrideDatabaseSchemeToolStripMenuItem.Name = "OverrideDatabaseSchemeToolStripMenuItem"
        Me.OverrideDatabaseSchemeToolStripMenuItem.Text = "OverrideDatabaseScheme"
        Me.NoFailOnBurstYESToolStripMenuItem.Name = "NoFailOnBurstYESToolStripMenuItem"
        Me.NoFailOnBurstYESToolStripMenuItem.Text = "NoFailOnBurstYES"
        Me.RemoveBlankLinesFromOutputFilesYESToolStripMenuItem.Name = "RemoveBlankLinesFromOutputFilesYESToolStripMenuItem"
        Me.RemoveBlankLinesFromOutputFilesYESToolStripMenuItem.Text = "RemoveBlankLinesFromOutputFilesYES"
        Me.InsertNeeviaPDFSettingsUnder3rdPartyAddOnToolStripMenuItem.Name = "InsertNeeviaPDFSettingsUnder3rdPartyAddOnToolStripMenuItem"
        Me.InsertNeeviaPDFSettingsUnder3rdPartyAddOnToolStripMenuItem.Text = "InsertNeeviaPDFSettingsUnder3rdPartyAddOn"
        Me.NeeviaPDFCompressPDFToolStripMenuItem.Name = "NeeviaPDFCompressPDFToolStripMenuItem"
        Me.NeeviaPDFCompressPDFToolStripMenuItem.Text = "NeeviaPDFCompressPDF"
        Me.NeeviaPDFCompressPDFLOWToolStripMenuItem.Name = "NeeviaPDFCompressPDFLOWToolStripMenuItem"
        Me.NeeviaPDFCompressPDFLOWToolStripMenuItem.Text = "NeeviaPDFCompressPDFLOW"
        Me.NeeviaPDFCompressPDFToolStripMenuItem1.Name = "NeeviaPDFCompressPDFToolStripMenuItem1"
        Me.NeeviaPDFCompressPDFToolStripMenuItem1.Text = "NeeviaPDFCompressPDF"
        Me.NeeviaPDFCompressPDFHIGHToolStripMenuItem.Name = "NeeviaPDFCompressPDFHIGHToolStripMenuItem"
        Me.NeeviaPDFCompressPDFHIGHToolStripMenuItem.Text = "NeeviaPDFCompressPDFHIGH"
        Me.SetFileExtensionsOnOrOffToolStripMenuItem.Name = "SetFileExtensionsOnOrOffToolStripMenuItem"
        Me.SetFileExtensionsOnOrOffToolStripMenuItem.Text = "SetFileExtensionsOnOrOff"
        Me.IgnoreRecordCheckExceptionOnOrOffONToolStripMenuItem.Name = "IgnoreRecordCheckExceptionOnOrOffONToolStripMenuItem"
        Me.IgnoreRecordCheckExceptionOnOrOffONToolStripMenuItem.Text = "IgnoreRecordCheckExceptionOnOrOffON"
        Me.DoNotRunCalendarcustomCalendarFromJNRRBINIToolStripMenuItem.Name = "DoNotRunCalendarcustomCalendarFromJNRRBINIToolStripMenuItem"
        Me.DoNotRunCalendarcustomCalendarFromJNRRBINIToolStripMenuItem.Text = "DoNotRunCalendarcustomCalendarFromJNRRBINI"
        Me.HTMLExportAddMetaRefreshTagToolStripMenuItem.Name = "HTMLExportAddMetaRefreshTagToolStripMenuItem"
        Me.HTMLExportAddMetaRefreshTagToolStripMenuItem.Text = "HTMLExportAddMetaRefreshTag"
        Me.HTMLExportSetTitleToolStripMenuItem.Name = "HTMLExportSetTitleToolStripMenuItem"
        Me.HTMLExportSetTitleToolStripMenuItem.Text = "HTMLExportSetTitle"
        Me.InsertXLSToolStripMenuItem.Name = "InsertXLSToolStripMenuItem"
        Me.InsertXLSToolStripMenuItem.Text = "InsertXLS"
        Me.XLSToolStripMenuItem.Name = "XLSToolStripMenuItem"
        Me.XLSToolStripMenuItem.Text = "XLS"
        Me.XLSMergeYEsToolStripMenuItem.Name = "XLSMergeYEsToolStripMenuItem"
        Me.XLSMergeYEsToolStripMenuItem.Text = "XLSMergeYEs"
        Me.XLSHeaderToolStripMenuItem.Name = "XLSHeaderToolStripMenuItem"
        Me.XLSHeaderToolStripMenuItem.Text = "XLSHeader"
        Me.XLSFooterToolStripMenuItem.Name = "XLSFooterToolStripMenuItem"
        Me.XLSFooterToolStripMenuItem.Text = "XLSFooter"
        Me.XLSOverrideToolStripMenuItem.Name = "XLSOverrideToolStripMenuItem"
        Me.XLSOverrideToolStripMenuItem.Text = "XLSOverride"
        Me.XLSPasswordToolStripMenuItem.Name = "XLSPasswordToolStripMenuItem"
        Me.XLSPasswordToolStripMenuItem.Text = "XLSPassword"
        Me.XLSEmailListToolStripMenuItem.Name = "XLSEmailListToolStripMenuItem"
        Me.XLSEmailListToolStripMenuItem.Text = "XLSEmailList"
        Me.XLSEmailSubjectToolStripMenuItem.Name = "XLSEmailSubjectToolStripMenuItem"
        Me.XLSEmailSubjectToolStripMenuItem.Text = "XLSEmailSubject"
        Me.XLSDeleteInputsToolStripMenuItem.Name = "XLSDeleteInputsToolStripMenuItem"
        Me.XLSDeleteInputsToolStripMenuItem.Text = "XLSDeleteInputs"
        Me.IgnorejnOutputFileFormulaInReportToolStripMenuItem.Name = "IgnorejnOutputFileFormulaInReportToolStripMenuItem"
        Me.IgnorejnOutputFileFormulaInReportToolStripMenuItem.Text = "IgnorejnOutputFileFormulaInReport"
        Me.PDFPasswordMasterToolStripMenuItem.Name = "PDFPasswordMasterToolStripMenuItem"
        Me.PDFPasswordMasterToolStripMenuItem.Text = "PDFPasswordMaster"
        Me.UseThisFileNameForEverythingExceptFileDestinationsToolStripMenuItem.Name = "UseThisFileNameForEverythingExceptFileDestinationsToolStripMenuItem"
        Me.UseThisFileNameForEverythingExceptFileDestinationsToolStripMenuItem.Text = "UseThisFileNameForEverythingExceptFileDestinations"
        Me.DuplexToolStripMenuItem.Name = "DuplexToolStripMenuItem"
        Me.DuplexToolStripMenuItem.Text = "Duplex"
        Me.DuplexSimplexToolStripMenuItem.Name = "DuplexSimplexToolStripMenuItem"
        Me.DuplexSimplexToolStripMenuItem.Text = "DuplexSimplex"
        Me.DuplexHorizontalToolStripMenuItem.Name = "DuplexHorizontalToolStripMenuItem"
        Me.DuplexHorizontalToolStripMenuItem.Text = "DuplexHorizontal"
        Me.DuplexVerticalToolStripMenuItem.Name = "DuplexVerticalToolStripMenuItem"
        Me.DuplexVerticalToolStripMenuItem.Text = "DuplexVertical"
        Me.Encoding9999ToolStripMenuItem.Name = "Encoding9999ToolStripMenuItem"
        Me.Encoding9999ToolStripMenuItem.Text = "Encoding"
        Me.BurstMethodToolStripMenuItem.Name = "BurstMethodToolStripMenuItem"
        Me.BurstMethodToolStripMenuItem.Text = "BurstMethod"
        Me.BurstMethodToolStripMenuItem1.Name = "BurstMethodToolStripMenuItem1"
        Me.BurstMethodToolStripMenuItem1.Text = "BurstMethod"
        Me.BurstMethodToolStripMenuItem2.Name = "BurstMethodToolStripMenuItem2"
        Me.BurstMethodToolStripMenuItem2.Text = "BurstMethod"
        Me.LegacyCSVExportOnOrOffONToolStripMenuItem.Name = "LegacyCSVExportOnOrOffONToolStripMenuItem"
        Me.LegacyCSVExportOnOrOffONToolStripMenuItem.Text = "LegacyCSVExportOnOrOffON"
        Me.AutoSizeAllYESToolStripMenuItem.Name = "AutoSizeAllYESToolStripMenuItem"
        Me.AutoSizeAllYESToolStripMenuItem.Text = "AutoSizeAllYES"
        Me.ToolStripMenuItem6.Name = "ToolStripMenuItem6"
        Me.ToolStripMenuItem6.Text = "ToolStripMenuItem6"
        Me.A999ToolStripMenuItem1.Name = "A999ToolStripMenuItem1"
        Me.A999ToolStripMenuItem1.Text = "A"
        Me.AHIDEToolStripMenuItem1.Name = "AHIDEToolStripMenuItem1"
        Me.AHIDEToolStripMenuItem1.Text = "AHIDE"
        Me.B999ToolStripMenuItem.Name = "B999ToolStripMenuItem"
        Me.B999ToolStripMenuItem.Text = "B"
        Me.BHIDEToolStripMenuItem.Name = "BHIDEToolStripMenuItem"
        Me.BHIDEToolStripMenuItem.Text = "BHIDE"
        Me.C999ToolStripMenuItem.Name = "C999ToolStripMenuItem"
        Me.C999ToolStripMenuItem.Text = "C"
        Me.CHIDEToolStripMenuItem.Name = "CHIDEToolStripMenuItem"
        Me.CHIDEToolStripMenuItem.Text = "CHIDE"
        Me.PDFBurstMergeToolStrip.Name = "PDFBurstMergeToolStrip"
        Me.PDFBurstMergeToolStrip.Text = "PDFBurstMergeToolStrip"
        Me.PDFBurstMergeDirectoryToolStrip.Name = "PDFBurstMergeDirectoryToolStrip"
        Me.PDFBurstMergeDirectoryToolStrip.Text = "PDFBurstMergeDirectoryToolStrip"
        Me.ToolStripMenuItem8.Name = "ToolStripMenuItem8"
        Me.ToolStripMenuItem8.Text = "ToolStripMenuItem8"
        Me.PDFFastWebViewMenuItem.Name = "PDFFastWebViewMenuItem"
        Me.PDFFastWebViewMenuItem.Text = "PDFFastWebViewMenuItem"
        Me.BrowsePDFToolStrip.Name = "BrowsePDFToolStrip"
        Me.BrowsePDFToolStrip.Text = "BrowsePDFToolStrip"
        Me.PDFBurstMergeYESToolStripMenuItem.Name = "PDFBurstMergeYESToolStripMenuItem"
        Me.PDFBurstMergeYESToolStripMenuItem.Text = "PDFBurstMergeYES"
        Me.PDFBurstMergeATTACHONLYToolStripMenuItem.Name = "PDFBurstMergeATTACHONLYToolStripMenuItem"
        Me.PDFBurstMergeATTACHONLYToolStripMenuItem.Text = "PDFBurstMergeATTACHONLY"
        Me.PDFBurstMergeFileNamePrefixjnBurstValueToolStripMenuItem.Name = "PDFBurstMergeFileNamePrefixjnBurstValueToolStripMenuItem"
        Me.PDFBurstMergeFileNamePrefixjnBurstValueToolStripMenuItem.Text = "PDFBurstMergeFileNamePrefixjnBurstValue"
        Me.PDFBurstMergeFileNamePrefixjnUser1OrJnUser30ToolStripMenuItem.Name = "PDFBurstMergeFileNamePrefixjnUser1OrJnUser30ToolStripMenuItem"
        Me.PDFBurstMergeFileNamePrefixjnUser1OrJnUser30ToolStripMenuItem.Text = "PDFBurstMergeFileNamePrefixjnUser1OrJnUser"
        Me.PDFBurstMergeFileNamePrefixWhatEverFileSpecpdfToolStripMenuItem.Name = "PDFBurstMergeFileNamePrefixWhatEverFileSpecpdfToolStripMenuItem"
        Me.PDFBurstMergeFileNamePrefixWhatEverFileSpecpdfToolStripMenuItem.Text = "PDFBurstMergeFileNamePrefixWhatEverFileSpecpdf"
        Me.PDFBurstMergeDirectoryToolStripMenuItem.Name = "PDFBurstMergeDirectoryToolStripMenuItem"
        Me.PDFBurstMergeDirectoryToolStripMenuItem.Text = "PDFBurstMergeDirectory"
        Me.PDFBurstMergeDirectoryCWhatEverWhateverjnBurstValueToolStripMenuItem.Name = "PDFBurstMergeDirectoryCWhatEverWhateverjnBurstValueToolStripMenuItem"
        Me.PDFBurstMergeDirectoryCWhatEverWhateverjnBurstValueToolStripMenuItem.Text = "PDFBurstMergeDirectoryCWhatEverWhateverjnBurstValue"
        Me.PDFEmailListToolStripMenuItem1.Name = "PDFEmailListToolStripMenuItem1"
        Me.PDFEmailListToolStripMenuItem1.Text = "PDFEmailList"
        Me.PDFEmailListjnBurstEmailToolStripMenuItem.Name = "PDFEmailListjnBurstEmailToolStripMenuItem"
        Me.PDFEmailListjnBurstEmailToolStripMenuItem.Text = "PDFEmailListjnBurstEmail"
        Me.BrowseAndSetFileToolStripMenuItem.Name = "BrowseAndSetFileToolStripMenuItem"
        Me.BrowseAndSetFileToolStripMenuItem.Text = "BrowseAndSetFile"
        Me.BrowseAndSetFilePathAndNameToolStripMenuItem.Name = "BrowseAndSetFilePathAndNameToolStripMenuItem"
        Me.BrowseAndSetFilePathAndNameToolStripMenuItem.Text = "BrowseAndSetFilePathAndName"
        Me.NeeviaPDFCompressPDFCUSTOMToolStripMenuItem.Name = "NeeviaPDFCompressPDFCUSTOMToolStripMenuItem"
        Me.NeeviaPDFCompressPDFCUSTOMToolStripMenuItem.Text = "NeeviaPDFCompressPDFCUSTOM"
        Me.MailFormatToolStripMenuItem.Name = "MailFormatToolStripMenuItem"
        Me.MailFormatToolStripMenuItem.Text = "MailFormat"
        Me.MailFormatHTMLToolStripMenuItem.Name = "MailFormatHTMLToolStripMenuItem"
        Me.MailFormatHTMLToolStripMenuItem.Text = "MailFormatHTML"
        Me.MailFormatTEXTToolStripMenuItem.Name = "MailFormatTEXTToolStripMenuItem"
        Me.MailFormatTEXTToolStripMenuItem.Text = "MailFormatTEXT"
        Me.InsertHTMLTagsToolStripMenuItem.Name = "InsertHTMLTagsToolStripMenuItem"
        Me.InsertHTMLTagsToolStripMenuItem.Text = "InsertHTMLTags"
        Me.BoldbToolStripMenuItem.Name = "BoldbToolStripMenuItem"
        Me.BoldbToolStripMenuItem.Text = "Boldb"
        Me.ItalicsiToolStripMenuItem.Name = "ItalicsiToolStripMenuItem"
        Me.ItalicsiToolStripMenuItem.Text = "Italicsi"
        Me.ImageimgToolStripMenuItem.Name = "ImageimgToolStripMenuItem"
        Me.ImageimgToolStripMenuItem.Text = "Imageimg"
        Me.LinkaToolStripMenuItem.Name = "LinkaToolStripMenuItem"
        Me.LinkaToolStripMenuItem.Text = "Linka"
        Me.BreakbrToolStripMenuItem.Name = "BreakbrToolStripMenuItem"
        Me.BreakbrToolStripMenuItem.Text = "Breakbr"
        Me.ParagraphpToolStripMenuItem.Name = "ParagraphpToolStripMenuItem"
        Me.ParagraphpToolStripMenuItem.Text = "Paragraphp"
        Me.DTStampMailOnOrOffToolStripMenuItem1.Name = "DTStampMailOnOrOffToolStripMenuItem1"
        Me.DTStampMailOnOrOffToolStripMenuItem1.Text = "DTStampMailOnOrOff"
        Me.DTStampMailOnOrOffONToolStripMenuItem1.Name = "DTStampMailOnOrOffONToolStripMenuItem1"
        Me.DTStampMailOnOrOffONToolStripMenuItem1.Text = "DTStampMailOnOrOffON"
        Me.DTStampMailOnOrOffOFFToolStripMenuItem1.Name = "DTStampMailOnOrOffOFFToolStripMenuItem1"
        Me.DTStampMailOnOrOffOFFToolStripMenuItem1.Text = "DTStampMailOnOrOffOFF"
        Me.DTStampFTPOnOrOffToolStripMenuItem2.Name = "DTStampFTPOnOrOffToolStripMenuItem2"
        Me.DTStampFTPOnOrOffToolStripMenuItem2.Text = "DTStampFTPOnOrOff"
        Me.DTStampFTPOnOrOffONToolStripMenuItem.Name = "DTStampFTPOnOrOffONToolStripMenuItem"
        Me.DTStampFTPOnOrOffONToolStripMenuItem.Text = "DTStampFTPOnOrOffON"
        Me.DTStampFTPOnOrOffOFFToolStripMenuItem1.Name = "DTStampFTPOnOrOffOFFToolStripMenuItem1"
        Me.DTStampFTPOnOrOffOFFToolStripMenuItem1.Text = "DTStampFTPOnOrOffOFF"
        Me.PDFBurstMergeATTACHONLYBUTDONOTADDCURRENTREPORTToolStripMenuItem.Name = "PDFBurstMergeATTACHONLYBUTDONOTADDCURRENTREPORTToolStripMenuItem"
        Me.PDFBurstMergeATTACHONLYBUTDONOTADDCURRENTREPORTToolStripMenuItem.Text = "PDFBurstMergeATTACHONLYBUTDONOTADDCURRENTREPORT"
        Me.ToolStripMenuItem9.Name = "ToolStripMenuItem9"
        Me.ToolStripMenuItem9.Text = "ToolStripMenuItem9"
        Me.PDFBurstMergeAppendCurrentReportFirstOrLastFIRSTToolStripMenuItem.Name = "PDFBurstMergeAppendCurrentReportFirstOrLastFIRSTToolStripMenuItem"
        Me.PDFBurstMergeAppendCurrentReportFirstOrLastFIRSTToolStripMenuItem.Text = "PDFBurstMergeAppendCurrentReportFirstOrLastFIRST"
        Me.PDFBurstMergeAppendCurrentReportFirstOrLastLASTDefaultToolStripMenuItem.Name = "PDFBurstMergeAppendCurrentReportFirstOrLastLASTDefaultToolStripMenuItem"
        Me.PDFBurstMergeAppendCurrentReportFirstOrLastLASTDefaultToolStripMenuItem.Text = "PDFBurstMergeAppendCurrentReportFirstOrLastLASTDefault"
        Me.ToolStripMenuItem10.Name = "ToolStripMenuItem10"
        Me.ToolStripMenuItem10.Text = "ToolStripMenuItem10"
        Me.ToolStripMenuItem11.Name = "ToolStripMenuItem11"
        Me.ToolStripMenuItem11.Text = "ToolStripMenuItem11"
        Me.ToolStripMenuItem12.Name = "ToolStripMenuItem12"
        Me.ToolStripMenuItem12.Text = "ToolStripMenuItem12"
        Me.ToolStripMenuItem15.Name = "ToolStripMenuItem15"
        Me.ToolStripMenuItem15.Text = "ToolStripMenuItem15"
        Me.ToolStripMenuItem14.Name = "ToolStripMenuItem14"
        Me.ToolStripMenuItem14.Text = "ToolStripMenuItem14"
        Me.ToolStripMenuItem13.Name = "ToolStripMenuItem13"
        Me.ToolStripMenuItem13.Text = "ToolStripMenuItem13"
        Me.ToolStripMenuItem16.Name = "ToolStripMenuItem16"
        Me.ToolStripMenuItem16.Text = "ToolStripMenuItem16"
        Me.ZipOnFILEToolStripMenuItem.Name = "ZipOnFILEToolStripMenuItem"
        Me.ZipOnFILEToolStripMenuItem.Text = "ZipOnFILE"
        Me.ZipOnFILEYESToolStripMenuItem.Name = "ZipOnFILEYESToolStripMenuItem"
        Me.ZipOnFILEYESToolStripMenuItem.Text = "ZipOnFILEYES"
        Me.ZipOnFILENOToolStripMenuItem.Name = "ZipOnFILENOToolStripMenuItem"
        Me.ZipOnFILENOToolStripMenuItem.Text = "ZipOnFILENO"
        Me.ZipPasswordToolStripMenuItem1.Name = "ZipPasswordToolStripMenuItem1"
        Me.ZipPasswordToolStripMenuItem1.Text = "ZipPassword"
        Me.PDFFormFieldsScriptToolStripMenuItem17.Name = "PDFFormFieldsScriptToolStripMenuItem17"
        Me.PDFFormFieldsScriptToolStripMenuItem17.Text = "PDFFormFieldsScript"
        Me.ReturnReceiptRequestedYESToolStripMenuItem.Name = "ReturnReceiptRequestedYESToolStripMenuItem"
        Me.ReturnReceiptRequestedYESToolStripMenuItem.Text = "ReturnReceiptRequestedYES"
        Me.RemoveBlankLinesFromOutputFilesYESToolStripMenuItemWithValue.Name = "RemoveBlankLinesFromOutputFilesYESToolStripMenuItemWithValue"
        Me.RemoveBlankLinesFromOutputFilesYESToolStripMenuItemWithValue.Text = "RemoveBlankLinesFromOutputFilesYESWithValue"
        Me.ToolStripMenuItemPreBatch.Name = "ToolStripMenuItemPreBatch"
        Me.ToolStripMenuItemPreBatch.Text = "PreBatch"
        Me.ToolStripMenuItemPreBatchOptions.Name = "ToolStripMenuItemPreBatchOptions"
        Me.ToolStripMenuItemPreBatchOptions.Text = "PreBatchOptions"
        Me.ToolStripMenuItemRunSQLPreBatch.Name = "ToolStripMenuItemRunSQLPreBatch"
        Me.ToolStripMenuItemRunSQLPreBatch.Text = "RunSQLPreBatch"
        Me.ToolStripMenuItemBrowseSQL1.Name = "ToolStripMenuItemBrowseSQL1"
        Me.ToolStripMenuItemBrowseSQL1.Text = "BrowseSQL"
        Me.ToolStripMenuItemPostBatchHeader.Name = "ToolStripMenuItemPostBatchHeader"
        Me.ToolStripMenuItemPostBatchHeader.Text = "PostBatchHeader"
        Me.ToolStripMenuItemPostBatchOptions.Name = "ToolStripMenuItemPostBatchOptions"
        Me.ToolStripMenuItemPostBatchOptions.Text = "PostBatchOptions"
        Me.ToolStripMenuItemRunSQLPostBatchGood.Name = "ToolStripMenuItemRunSQLPostBatchGood"
        Me.ToolStripMenuItemRunSQLPostBatchGood.Text = "RunSQLPostBatchGood"
        Me.ToolStripMenuItemRunSQLPostBatchBad.Name = "ToolStripMenuItemRunSQLPostBatchBad"
        Me.ToolStripMenuItemRunSQLPostBatchBad.Text = "RunSQLPostBatchBad"
        Me.ToolStripMenuItemBrowseSQL2.Name = "ToolStripMenuItemBrowseSQL2"
        Me.ToolStripMenuItemBrowseSQL2.Text = "BrowseSQL"
        Me.CrystalLanguageIDToolStripMenuItem.Name = "CrystalLanguageIDToolStripMenuItem"
        Me.CrystalLanguageIDToolStripMenuItem.Text = "CrystalLanguageID"
        Me.SmartHTMLTitleRowMenuItem.Name = "SmartHTMLTitleRowMenuItem"
        Me.SmartHTMLTitleRowMenuItem.Text = "SmartHTMLTitleRowMenuItem"
        Me.SmartHTMLColumnHeaderRowMenuItem.Name = "SmartHTMLColumnHeaderRowMenuItem"
        Me.SmartHTMLColumnHeaderRowMenuItem.Text = "SmartHTMLColumnHeaderRowMenuItem"
        Me.SmartHTMLCustomCSSFileNameMenuItem.Name = "SmartHTMLCustomCSSFileNameMenuItem"
        Me.SmartHTMLCustomCSSFileNameMenuItem.Text = "SmartHTMLCustomCSSFileNameMenuItem"
        Me.SmartHTMLColumnHeaderFormatMenuItem.Name = "SmartHTMLColumnHeaderFormatMenuItem"
        Me.SmartHTMLColumnHeaderFormatMenuItem.Text = "SmartHTMLColumnHeaderFormatMenuItem"
        Me.BrowseSetCSSMenuItem.Name = "BrowseSetCSSMenuItem"
        Me.BrowseSetCSSMenuItem.Text = "BrowseSetCSSMenuItem"
        Me.ToolStripMenuItemReadLastRecordForVariables.Name = "ToolStripMenuItemReadLastRecordForVariables"
        Me.ToolStripMenuItemReadLastRecordForVariables.Text = "ReadLastRecordForVariables"
        Me.INSERTFILESToolStripMenuItem18.Name = "INSERTFILESToolStripMenuItem18"
        Me.INSERTFILESToolStripMenuItem18.Text = "INSERTFILES"
        Me.ToolStripMenuItem7.Name = "ToolStripMenuItem7"
        Me.ToolStripMenuItem7.Text = "ToolStripMenuItem7"
        Me.ToolStripMenuItem17.Name = "ToolStripMenuItem17"
        Me.ToolStripMenuItem17.Text = "ToolStripMenuItem17"
        Me.JnFile1ToolStripMenuItem.Name = "JnFile1ToolStripMenuItem"
        Me.JnFile1ToolStripMenuItem.Text = "JnFile"
        Me.JnFile2ToolStripMenuItem.Name = "JnFile2ToolStripMenuItem"
        Me.JnFile2ToolStripMenuItem.Text = "JnFile"
        Me.JnFile3ToolStripMenuItem.Name = "JnFile3ToolStripMenuItem"
        Me.JnFile3ToolStripMenuItem.Text = "JnFile"
        Me.JnFile4ToolStripMenuItem.Name = "JnFile4ToolStripMenuItem"
        Me.JnFile4ToolStripMenuItem.Text = "JnFile"
        Me.JnFile5ToolStripMenuItem.Name = "JnFile5ToolStripMenuItem"
        Me.JnFile5ToolStripMenuItem.Text = "JnFile"
        Me.JnFile6ToolStripMenuItem.Name = "JnFile6ToolStripMenuItem"
        Me.JnFile6ToolStripMenuItem.Text = "JnFile"
        Me.JnFile7ToolStripMenuItem.Name = "JnFile7ToolStripMenuItem"
        Me.JnFile7ToolStripMenuItem.Text = "JnFile"
        Me.JnFile8ToolStripMenuItem.Name = "JnFile8ToolStripMenuItem"
        Me.JnFile8ToolStripMenuItem.Text = "JnFile"
        Me.JnFile9ToolStripMenuItem.Name = "JnFile9ToolStripMenuItem"
        Me.JnFile9ToolStripMenuItem.Text = "JnFile"
        Me.JnFile10ToolStripMenuItem.Name = "JnFile10ToolStripMenuItem"
        Me.JnFile10ToolStripMenuItem.Text = "JnFile"
        Me.ToolStripMenuItem18BrowseSetFilePathAndName.Name = "ToolStripMenuItem18BrowseSetFilePathAndName"
        Me.ToolStripMenuItem18BrowseSetFilePathAndName.Text = "18BrowseSetFilePathAndName"
        Me.ToolStripMenuItem18ForceTxtToUTF8.Name = "ToolStripMenuItem18ForceTxtToUTF8"
        Me.ToolStripMenuItem18ForceTxtToUTF8.Text = "18ForceTxtToUTF"
        Me.ToolStripMenuItemNoFailOnMissingFileAttachments.Name = "ToolStripMenuItemNoFailOnMissingFileAttachments"
        Me.ToolStripMenuItemNoFailOnMissingFileAttachments.Text = "NoFailOnMissingFileAttachments"
        Me.JnUser21ToolStripMenuItem.Name = "JnUser21ToolStripMenuItem"
        Me.JnUser21ToolStripMenuItem.Text = "JnUser"
        Me.JnUser22ToolStripMenuItem.Name = "JnUser22ToolStripMenuItem"
        Me.JnUser22ToolStripMenuItem.Text = "JnUser"
        Me.JnUser23ToolStripMenuItem.Name = "JnUser23ToolStripMenuItem"
        Me.JnUser23ToolStripMenuItem.Text = "JnUser"
        Me.JnUser24ToolStripMenuItem.Name = "JnUser24ToolStripMenuItem"
        Me.JnUser24ToolStripMenuItem.Text = "JnUser"
        Me.JnUser25ToolStripMenuItem.Name = "JnUser25ToolStripMenuItem"
        Me.JnUser25ToolStripMenuItem.Text = "JnUser"
        Me.JnUser26ToolStripMenuItem.Name = "JnUser26ToolStripMenuItem"
        Me.JnUser26ToolStripMenuItem.Text = "JnUser"
        Me.JnUser27ToolStripMenuItem.Name = "JnUser27ToolStripMenuItem"
        Me.JnUser27ToolStripMenuItem.Text = "JnUser"
        Me.JnUser28ToolStripMenuItem.Name = "JnUser28ToolStripMenuItem"
        Me.JnUser28ToolStripMenuItem.Text = "JnUser"
        Me.JnUser29ToolStripMenuItem.Name = "JnUser29ToolStripMenuItem"
        Me.JnUser29ToolStripMenuItem.Text = "JnUser"
        Me.JnUser30ToolStripMenuItem.Name = "JnUser30ToolStripMenuItem"
        Me.JnUser30ToolStripMenuItem.Text = "JnUser"
        Me.MakeJNUserXVarsGlobalInThisBatchYESToolStripMenuItem18.Name = "MakeJNUserXVarsGlobalInThisBatchYESToolStripMenuItem18"
        Me.MakeJNUserXVarsGlobalInThisBatchYESToolStripMenuItem18.Text = "MakeJNUserXVarsGlobalInThisBatchYES"
        Me.ToolStripMenuItemBurstTabsYes.Name = "ToolStripMenuItemBurstTabsYes"
        Me.ToolStripMenuItemBurstTabsYes.Text = "BurstTabsYes"
        Me.PDFToolStripMenuItem.Name = "PDFToolStripMenuItem"
        Me.PDFToolStripMenuItem.Text = "PDF"
        Me.InsertOptionsToolStripMenuItem.Name = "InsertOptionsToolStripMenuItem"
        Me.InsertOptionsToolStripMenuItem.Text = "InsertOptions"
        Me.OtherSettingsUnderOptionsToolStripMenuItem.Name = "OtherSettingsUnderOptionsToolStripMenuItem"
        Me.OtherSettingsUnderOptionsToolStripMenuItem.Text = "OtherSettingsUnderOptions"
        Me.SetEmailValidationOnOrOffToolStripMenuItem.Name = "SetEmailValidationOnOrOffToolStripMenuItem"
        Me.SetEmailValidationOnOrOffToolStripMenuItem.Text = "SetEmailValidationOnOrOff"
        Me.SetEmailValidationOnOrOffONToolStripMenuItem.Name = "SetEmailValidationOnOrOffONToolStripMenuItem"
        Me.SetEmailValidationOnOrOffONToolStripMenuItem.Text = "SetEmailValidationOnOrOffON"
        Me.SetEmailValidationOnOrOffOFFToolStripMenuItem.Name = "SetEmailValidationOnOrOffOFFToolStripMenuItem"
        Me.SetEmailValidationOnOrOffOFFToolStripMenuItem.Text = "SetEmailValidationOnOrOffOFF"
        Me.PriorityToolStripMenuItem.Name = "PriorityToolStripMenuItem"
        Me.PriorityToolStripMenuItem.Text = "Priority"
        Me.PriorityHIGHToolStripMenuItem.Name = "PriorityHIGHToolStripMenuItem"
        Me.PriorityHIGHToolStripMenuItem.Text = "PriorityHIGH"
        Me.PriorityLOWToolStripMenuItem.Name = "PriorityLOWToolStripMenuItem"
        Me.PriorityLOWToolStripMenuItem.Text = "PriorityLOW"
        Me.ReplyToToolStripMenuItem.Name = "ReplyToToolStripMenuItem"
        Me.ReplyToToolStripMenuItem.Text = "ReplyTo"
        Me.FromAddressToolStripMenuItem.Name = "FromAddressToolStripMenuItem"
        Me.FromAddressToolStripMenuItem.Text = "FromAddress"
        Me.FromToolStripMenuItem.Name = "FromToolStripMenuItem"
        Me.FromToolStripMenuItem.Text = "From"
        Me.CCToolStripMenuItem.Name = "CCToolStripMenuItem"
        Me.CCToolStripMenuItem.Text = "CC"
        Me.CC1ToolStripMenuItem.Name = "CC1ToolStripMenuItem"
        Me.CC1ToolStripMenuItem.Text = "CC"
        Me.CC2ToolStripMenuItem.Name = "CC2ToolStripMenuItem"
        Me.CC2ToolStripMenuItem.Text = "CC"
        Me.CC3ToolStripMenuItem.Name = "CC3ToolStripMenuItem"
        Me.CC3ToolStripMenuItem.Text = "CC"
        Me.BCCToolStripMenuItem.Name = "BCCToolStripMenuItem"
        Me.BCCToolStripMenuItem.Text = "BCC"
        Me.BCC1ToolStripMenuItem.Name = "BCC1ToolStripMenuItem"
        Me.BCC1ToolStripMenuItem.Text = "BCC"
        Me.BCC2ToolStripMenuItem.Name = "BCC2ToolStripMenuItem"
        Me.BCC2ToolStripMenuItem.Text = "BCC"
        Me.BCC3ToolStripMenuItem.Name = "BCC3ToolStripMenuItem"
        Me.BCC3ToolStripMenuItem.Text = "BCC"
        Me.ToolStripMenuItem2x.Name = "ToolStripMenuItem2x"
        Me.ToolStripMenuItem2x.Text = "2x"
        Me.SubjectToolStripMenuItem.Name = "SubjectToolStripMenuItem"
        Me.SubjectToolStripMenuItem.Text = "Subject"
        Me.SubjectREPORTDESCRIPTIONToolStripMenuItem.Name = "SubjectREPORTDESCRIPTIONToolStripMenuItem"
        Me.SubjectREPORTDESCRIPTIONToolStripMenuItem.Text = "SubjectREPORTDESCRIPTION"
        Me.FileAttachmentListOnOfOffToolStripMenuItem.Name = "FileAttachmentListOnOfOffToolStripMenuItem"
        Me.FileAttachmentListOnOfOffToolStripMenuItem.Text = "FileAttachmentListOnOfOff"
        Me.FileAttachmentListOnOfOffONToolStripMenuItem.Name = "FileAttachmentListOnOfOffONToolStripMenuItem"
        Me.FileAttachmentListOnOfOffONToolStripMenuItem.Text = "FileAttachmentListOnOfOffON"
        Me.FileAttachmentListOnOfOffOFFToolStripMenuItem.Name = "FileAttachmentListOnOfOffOFFToolStripMenuItem"
        Me.FileAttachmentListOnOfOffOFFToolStripMenuItem.Text = "FileAttachmentListOnOfOffOFF"
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.Text = "ToolStripMenuItem1"
        Me.ToolStripMenuItem2.Name = "ToolStripMenuItem2"
        Me.ToolStripMenuItem2.Text = "ToolStripMenuItem2"
        Me.DTStampOnOrOffONToolStripMenuItem.Name = "DTStampOnOrOffONToolStripMenuItem"
        Me.DTStampOnOrOffONToolStripMenuItem.Text = "DTStampOnOrOffON"
        Me.JnUser14ToolStripMenuItem.Name = "JnUser14ToolStripMenuItem"
        Me.JnUser14ToolStripMenuItem.Text = "JnUser"
        Me.JnUser15ToolStripMenuItem.Name = "JnUser15ToolStripMenuItem"
        Me.JnUser15ToolStripMenuItem.Text = "JnUser"
        Me.JnUser16ToolStripMenuItem.Name = "JnUser16ToolStripMenuItem"
        Me.JnUser16ToolStripMenuItem.Text = "JnUser"
        Me.JnUser17ToolStripMenuItem.Name = "JnUser17ToolStripMenuItem"
        Me.JnUser17ToolStripMenuItem.Text = "JnUser"
        Me.JnUser18ToolStripMenuItem.Name = "JnUser18ToolStripMenuItem"
        Me.JnUser18ToolStripMenuItem.Text = "JnUser"
        Me.JnUser19ToolStripMenuItem.Name = "JnUser19ToolStripMenuItem"
        Me.JnUser19ToolStripMenuItem.Text = "JnUser"
        Me.JnUser20ToolStripMenuItem.Name = "JnUser20ToolStripMenuItem"
        Me.JnUser20ToolStripMenuItem.Text = "JnUser"
        Me.InsertBurstingVariablesToolStripMenuItem.Name = "InsertBurstingVariablesToolStripMenuItem"
        Me.InsertBurstingVariablesToolStripMenuItem.Text = "InsertBurstingVariables"
        Me.CurrentBurstingValueToolStripMenuItem.Name = "CurrentBurstingValueToolStripMenuItem"
        Me.CurrentBurstingValueToolStripMenuItem.Text = "CurrentBurstingValue"
        Me.JnBurstValueToolStripMenuItem.Name = "JnBurstValueToolStripMenuItem"
        Me.JnBurstValueToolStripMenuItem.Text = "JnBurstValue"
        Me.CurrentBurstingUserValuejnBurstUserValueToolStripMenuItem.Name = "CurrentBurstingUserValuejnBurstUserValueToolStripMenuItem"
        Me.CurrentBurstingUserValuejnBurstUserValueToolStripMenuItem.Text = "CurrentBurstingUserValuejnBurstUserValue"
        Me.JnBurstUserValueToolStripMenuItem.Name = "JnBurstUserValueToolStripMenuItem"
        Me.JnBurstUserValueToolStripMenuItem.Text = "JnBurstUserValue"
        Me.UndoToolStripMenuItem.Name = "UndoToolStripMenuItem"
        Me.UndoToolStripMenuItem.Text = "Undo"
        Me.CutToolStripMenuItem.Name = "CutToolStripMenuItem"
        Me.CutToolStripMenuItem.Text = "Cut"
        Me.CopyToolStripMenuItem.Name = "CopyToolStripMenuItem"
        Me.CopyToolStripMenuItem.Text = "Copy"
        Me.PasteToolStripMenuItem.Name = "PasteToolStripMenuItem"
        Me.PasteToolStripMenuItem.Text = "Paste"
        Me.UndoToolStripMenuItem1.Name = "UndoToolStripMenuItem1"
        Me.UndoToolStripMenuItem1.Text = "Undo"
        Me.CutToolStripMenuItem1.Name = "CutToolStripMenuItem1"
        Me.CutToolStripMenuItem1.Text = "Cut"
        Me.CopyToolStripMenuItem1.Name = "CopyToolStripMenuItem1"
        Me.CopyToolStripMenuItem1.Text = "Copy"
        Me.PasteToolStripMenuItem1.Name = "PasteToolStripMenuItem1"
        Me.PasteToolStripMenuItem1.Text = "Paste"
        Me.InsertNewsletterToolStripMenuItem.Name = "InsertNewsletterToolStripMenuItem"
        Me.InsertNewsletterToolStripMenuItem.Text = "InsertNewsletter"
        Me.ToolStripMenuItem4.Name = "ToolStripMenuItem4"
        Me.ToolStripMenuItem4.Text = "ToolStripMenuItem4"
        Me.TitleToolStripMenuItem.Name = "TitleToolStripMenuItem"
        Me.TitleToolStripMenuItem.Text = "Title"
        Me.jnTitleToolStripMenuItem1.Name = "jnTitleToolStripMenuItem1"
        Me.jnTitleToolStripMenuItem1.Text = "jnTitle"
        Me.jnTitleToolStripMenuItem2.Name = "jnTitleToolStripMenuItem2"
        Me.jnTitleToolStripMenuItem2.Text = "jnTitle"
        Me.JnCustomString1ToolStripMenuItem.Name = "JnCustomString1ToolStripMenuItem"
        Me.JnCustomString1ToolStripMenuItem.Text = "JnCustomString"
        Me.JnCustomString2ToolStripMenuItem.Name = "JnCustomString2ToolStripMenuItem"
        Me.JnCustomString2ToolStripMenuItem.Text = "JnCustomString"
        Me.JnCustomString3ToolStripMenuItem.Name = "JnCustomString3ToolStripMenuItem"
        Me.JnCustomString3ToolStripMenuItem.Text = "JnCustomString"
        Me.JnCustomString4ToolStripMenuItem.Name = "JnCustomString4ToolStripMenuItem"
        Me.JnCustomString4ToolStripMenuItem.Text = "JnCustomString"
        Me.JnCustomString5ToolStripMenuItem.Name = "JnCustomString5ToolStripMenuItem"
        Me.JnCustomString5ToolStripMenuItem.Text = "JnCustomString"
        Me.JnMessageToolStripMenuItem.Name = "JnMessageToolStripMenuItem"
        Me.JnMessageToolStripMenuItem.Text = "JnMessage"
        Me.AutoFilterAllColumnsToolStripMenuItem18.Name = "AutoFilterAllColumnsToolStripMenuItem18"
        Me.AutoFilterAllColumnsToolStripMenuItem18.Text = "AutoFilterAllColumns"
        Me.SaveXLSAsXLSXToolStripMenuItem18.Name = "SaveXLSAsXLSXToolStripMenuItem18"
        Me.SaveXLSAsXLSXToolStripMenuItem18.Text = "SaveXLSAsXLSX"
        Me.ThrottleBatchJobsSecondsToolStripMenuItem.Name = "ThrottleBatchJobsSecondsToolStripMenuItem"
        Me.ThrottleBatchJobsSecondsToolStripMenuItem.Text = "ThrottleBatchJobsSeconds"
        Me.PDFCallExternalProcessToolStripMenuItem.Name = "PDFCallExternalProcessToolStripMenuItem"
        Me.PDFCallExternalProcessToolStripMenuItem.Text = "PDFCallExternalProcess"
        Me.PDFCallExternalProcessParametersToolStripMenuItem.Name = "PDFCallExternalProcessParametersToolStripMenuItem"
        Me.PDFCallExternalProcessParametersToolStripMenuItem.Text = "PDFCallExternalProcessParameters"
        Me.ToolStripMenuItemOverrideMailID.Name = "ToolStripMenuItemOverrideMailID"
        Me.ToolStripMenuItemOverrideMailID.Text = "OverrideMailID"
        Me.ToolStripMenuItemOverrideMailPassword.Name = "ToolStripMenuItemOverrideMailPassword"
        Me.ToolStripMenuItemOverrideMailPassword.Text = "OverrideMailPassword"
        Me.ToolStripMenuItemOverrideMailServer.Name = "ToolStripMenuItemOverrideMailServer"
        Me.ToolStripMenuItemOverrideMailServer.Text = "OverrideMailServer"
        Me.ToolStripMenuItemOverrideMailPort.Name = "ToolStripMenuItemOverrideMailPort"
        Me.ToolStripMenuItemOverrideMailPort.Text = "OverrideMailPort"
        Me.ToolStripMenuItem18.Name = "ToolStripMenuItem18"
        Me.ToolStripMenuItem18.Text = "ToolStripMenuItem18"
        Me.PDFReportBookmarkIDsYESToolStripMenuItem.Name = "PDFReportBookmarkIDsYESToolStripMenuItem"
        Me.PDFReportBookmarkIDsYESToolStripMenuItem.Text = "PDFReportBookmarkIDsYES"
        Me.ToolStripMenuItemPDF1.Name = "ToolStripMenuItemPDF1"
        Me.ToolStripMenuItemPDF1.Text = "PDF"
        Me.ToolStripMenuItemPDF2.Name = "ToolStripMenuItemPDF2"
        Me.ToolStripMenuItemPDF2.Text = "PDF"
        Me.ToolStripMenuItemPDF3.Name = "ToolStripMenuItemPDF3"
        Me.ToolStripMenuItemPDF3.Text = "PDF"
        Me.ToolStripMenuItemPDF4.Name = "ToolStripMenuItemPDF4"
        Me.ToolStripMenuItemPDF4.Text = "PDF"
        Me.ToolStripMenuItemPDF5.Name = "ToolStripMenuItemPDF5"
        Me.ToolStripMenuItemPDF5.Text = "PDF"
        Me.ToolStripMenuItemPDF6.Name = "ToolStripMenuItemPDF6"
        Me.ToolStripMenuItemPDF6.Text = "PDF"
        Me.ToolStripMenuItemPDF7.Name = "ToolStripMenuItemPDF7"
        Me.ToolStripMenuItemPDF7.Text = "PDF"
        Me.ToolStripMenuItemPDF8.Name = "ToolStripMenuItemPDF8"
        Me.ToolStripMenuItemPDF8.Text = "PDF"
        Me.ToolStripMenuItemPDF9.Name = "ToolStripMenuItemPDF9"
        Me.ToolStripMenuItemPDF9.Text = "PDF"
        Me.ToolStripMenuItemPDF10.Name = "ToolStripMenuItemPDF10"
        Me.ToolStripMenuItemPDF10.Text = "PDF"
        Me.ToolStripMenuItemPDFDeleteAllSubBookmarks.Name = "ToolStripMenuItemPDFDeleteAllSubBookmarks"
        Me.ToolStripMenuItemPDFDeleteAllSubBookmarks.Text = "PDFDeleteAllSubBookmarks"
        Me.ToolStripMenuItemALL.Name = "ToolStripMenuItemALL"
        Me.ToolStripMenuItemALL.Text = "ALL"
        Me.ShowProgressYESToolStripMenuItem.Name = "ShowProgressYESToolStripMenuItem"
        Me.ShowProgressYESToolStripMenuItem.Text = "ShowProgressYES"
        Me.ShowProgressNOToolStripMenuItem.Name = "ShowProgressNOToolStripMenuItem"
        Me.ShowProgressNOToolStripMenuItem.Text = "ShowProgressNO"
        Me.FetchOutputVariablesYESToolStripMenuItem.Name = "FetchOutputVariablesYESToolStripMenuItem"
        Me.FetchOutputVariablesYESToolStripMenuItem.Text = "FetchOutputVariablesYES"
        Me.Insert3rdPartyAddOnGroupHeaderToolStripMenuItem.Name = "Insert3rdPartyAddOnGroupHeaderToolStripMenuItem"
        Me.Insert3rdPartyAddOnGroupHeaderToolStripMenuItem.Text = "Insert3rdPartyAddOnGroupHeader"
        Me.ToolStripBrowsePDF.Name = "ToolStripBrowsePDF"
        Me.ToolStripBrowsePDF.Text = "ToolStripBrowsePDF"
        Me.PDFBurstMergeNOToolStripMenuItem.Name = "PDFBurstMergeNOToolStripMenuItem"
        Me.PDFBurstMergeNOToolStripMenuItem.Text = "PDFBurstMergeNO"
        Me.DTStampFTPOnOrOffToolStripMenuItem1.Name = "DTStampFTPOnOrOffToolStripMenuItem1"
        Me.DTStampFTPOnOrOffToolStripMenuItem1.Text = "DTStampFTPOnOrOff"
        Me.DTStampFTPOnOrOffOFFToolStripMenuItem.Name = "DTStampFTPOnOrOffOFFToolStripMenuItem"
        Me.DTStampFTPOnOrOffOFFToolStripMenuItem.Text = "DTStampFTPOnOrOffOFF"
        Me.ZipOnToolStripMenuItem.DropDownItems.Add(Me.ZipOnYESToolStripMenuItem)
        Me.ZipOnToolStripMenuItem.DropDownItems.Add(Me.ZipOnNOToolStripMenuItem)
        Me.ZipOnToolStripMenuItem.DropDownItems.Add(Me.ZipOnFTPToolStripMenuItem)
        Me.ZipOnFTPToolStripMenuItem.DropDownItems.Add(Me.ZipOnFTPONToolStripMenuItem)
        Me.ZipOnFTPToolStripMenuItem.DropDownItems.Add(Me.ZipOnFTPNOToolStripMenuItem)
        Me.DTStampMailOnOrOffToolStripMenuItem.DropDownItems.Add(Me.DTStampMailOnOrOffONToolStripMenuItem)
        Me.DTStampMailOnOrOffToolStripMenuItem.DropDownItems.Add(Me.DTStampMailOnOrOffOFFToolStripMenuItem)
        Me.ExternalBatchStatusToolStripMenuItem.DropDownItems.Add(Me.ExternalBatchStatusYESToolStripMenuItem)
        Me.PaperOrientationToolStripMenuItem.DropDownItems.Add(Me.PaperOrientationPortraitToolStripMenuItem)
        Me.PaperOrientationToolStripMenuItem.DropDownItems.Add(Me.PaperOrientationLandscapeToolStripMenuItem)
        Me.PaperSourceToolStripMenuItem.DropDownItems.Add(Me.PaperSourceAutoToolStripMenuItem)
        Me.PaperSourceToolStripMenuItem.DropDownItems.Add(Me.PaperSourceCassetteToolStripMenuItem)
        Me.PaperSourceToolStripMenuItem.DropDownItems.Add(Me.PaperSourceEnvelopeToolStripMenuItem)
        Me.PaperSourceToolStripMenuItem.DropDownItems.Add(Me.PaperSourceEnvManualToolStripMenuItem)
        Me.PaperSourceToolStripMenuItem.DropDownItems.Add(Me.PaperSourceFormSourceToolStripMenuItem)
        Me.PaperSourceToolStripMenuItem.DropDownItems.Add(Me.PaperSourceLargeCapacityToolStripMenuItem)
        Me.PaperSourceToolStripMenuItem.DropDownItems.Add(Me.PaperSourceLargeFmtToolStripMenuItem)
        Me.PaperSourceToolStripMenuItem.DropDownItems.Add(Me.PaperSourceLowerToolStripMenuItem)
        Me.PaperSourceToolStripMenuItem.DropDownItems.Add(Me.PaperSourceManualToolStripMenuItem)
        Me.PaperSourceToolStripMenuItem.DropDownItems.Add(Me.PaperSourceMiddleToolStripMenuItem)
        Me.PaperSourceToolStripMenuItem.DropDownItems.Add(Me.PaperSourceSmallFmtToolStripMenuItem)
        Me.PaperSourceToolStripMenuItem.DropDownItems.Add(Me.PaperSourceTractorToolStripMenuItem)
        Me.PaperSourceToolStripMenuItem.DropDownItems.Add(Me.PaperSourceUpperToolStripMenuItem)
        Me.PaperSourceToolStripMenuItem.DropDownItems.Add(Me.PaperSourceCodeToolStripMenuItem)
        Me.NeeviaPDFCompressPDFToolStripMenuItem.DropDownItems.Add(Me.NeeviaPDFCompressPDFLOWToolStripMenuItem)
        Me.NeeviaPDFCompressPDFToolStripMenuItem.DropDownItems.Add(Me.NeeviaPDFCompressPDFHIGHToolStripMenuItem)
        Me.PDFPasswordToolStripMenuItem.DropDownItems.Add(Me.PDFPasswordMasterToolStripMenuItem)
        Me.DuplexToolStripMenuItem.DropDownItems.Add(Me.DuplexSimplexToolStripMenuItem)
        Me.DuplexToolStripMenuItem.DropDownItems.Add(Me.DuplexHorizontalToolStripMenuItem)
        Me.DuplexToolStripMenuItem.DropDownItems.Add(Me.DuplexVerticalToolStripMenuItem)
        Me.PDFBurstMergeDirectoryToolStripMenuItem.DropDownItems.Add(Me.PDFBurstMergeDirectoryToolStrip)
        Me.PDFBurstMergeDirectoryToolStripMenuItem.DropDownItems.Add(Me.PDFBurstMergeDirectoryCWhatEverWhateverjnBurstValueToolStripMenuItem)
        Me.PDFEmailListToolStripMenuItem.DropDownItems.Add(Me.PDFEmailListjnBurstEmailToolStripMenuItem)
        Me.BrowseAndSetFileToolStripMenuItem.DropDownItems.Add(Me.BrowseAndSetFilePathAndNameToolStripMenuItem)
        Me.NeeviaPDFCompressPDFToolStripMenuItem.DropDownItems.Add(Me.NeeviaPDFCompressPDFCUSTOMToolStripMenuItem)
        Me.MailFormatToolStripMenuItem.DropDownItems.Add(Me.MailFormatHTMLToolStripMenuItem)
        Me.MailFormatToolStripMenuItem.DropDownItems.Add(Me.MailFormatTEXTToolStripMenuItem)
        Me.DTStampMailOnOrOffToolStripMenuItem.DropDownItems.Add(Me.DTStampMailOnOrOffONToolStripMenuItem1)
        Me.DTStampMailOnOrOffToolStripMenuItem.DropDownItems.Add(Me.DTStampMailOnOrOffOFFToolStripMenuItem1)
        Me.DTStampFTPOnOrOffToolStripMenuItem2.DropDownItems.Add(Me.DTStampFTPOnOrOffONToolStripMenuItem)
        Me.DTStampFTPOnOrOffToolStripMenuItem2.DropDownItems.Add(Me.DTStampFTPOnOrOffOFFToolStripMenuItem1)
        Me.PDFBurstMergeATTACHONLYToolStripMenuItem.DropDownItems.Add(Me.PDFBurstMergeATTACHONLYBUTDONOTADDCURRENTREPORTToolStripMenuItem)
        Me.ZipOnToolStripMenuItem.DropDownItems.Add(Me.ZipOnFILEToolStripMenuItem)
        Me.ZipOnFILEToolStripMenuItem.DropDownItems.Add(Me.ZipOnFILEYESToolStripMenuItem)
        Me.ZipOnFILEToolStripMenuItem.DropDownItems.Add(Me.ZipOnFILENOToolStripMenuItem)
        Me.RemoveBlankLinesFromOutputFilesYESToolStripMenuItem.DropDownItems.Add(Me.RemoveBlankLinesFromOutputFilesYESToolStripMenuItemWithValue)
        Me.ToolStripMenuItemPreBatch.DropDownItems.Add(Me.ToolStripMenuItemPreBatchOptions)
        Me.SetEmailValidationOnOrOffToolStripMenuItem.DropDownItems.Add(Me.SetEmailValidationOnOrOffONToolStripMenuItem)
        Me.SetEmailValidationOnOrOffToolStripMenuItem.DropDownItems.Add(Me.SetEmailValidationOnOrOffOFFToolStripMenuItem)
        Me.PriorityToolStripMenuItem.DropDownItems.Add(Me.PriorityHIGHToolStripMenuItem)
        Me.PriorityToolStripMenuItem.DropDownItems.Add(Me.PriorityLOWToolStripMenuItem)
        Me.FromToolStripMenuItem.DropDownItems.Add(Me.FromAddressToolStripMenuItem)
        Me.SubjectToolStripMenuItem.DropDownItems.Add(Me.SubjectREPORTDESCRIPTIONToolStripMenuItem)
        Me.FileAttachmentListOnOfOffToolStripMenuItem.DropDownItems.Add(Me.FileAttachmentListOnOfOffONToolStripMenuItem)
        Me.FileAttachmentListOnOfOffToolStripMenuItem.DropDownItems.Add(Me.FileAttachmentListOnOfOffOFFToolStripMenuItem)
        Me.PDFCallExternalProcessToolStripMenuItem.DropDownItems.Add(Me.PDFCallExternalProcessParametersToolStripMenuItem)
        Me.DTStampFTPOnOrOffToolStripMenuItem2.DropDownItems.Add(Me.DTStampFTPOnOrOffOFFToolStripMenuItem)
        Dim mnuGroup1 As New System.Windows.Forms.ToolStripMenuItem("DT")
        mnuGroup1.DropDownItems.Add(Me.DTStampOnOrOffOFFToolStripMenuItem)
        mnuGroup1.DropDownItems.Add(Me.DTStampSubtractXDaysToolStripMenuItem)
        mnuGroup1.DropDownItems.Add(Me.DTStampMailOnOrOffToolStripMenuItem)
        mnuGroup1.DropDownItems.Add(Me.DTStampMailOnOrOffToolStripMenuItem1)
        mnuGroup1.DropDownItems.Add(Me.DTStampFTPOnOrOffToolStripMenuItem2)
        mnuGroup1.DropDownItems.Add(Me.DTStampOnOrOffONToolStripMenuItem)
        mnuGroup1.DropDownItems.Add(Me.DTStampFTPOnOrOffToolStripMenuItem1)
        Me.ContextMenuStripINISettings.Items.Add(mnuGroup1)
        Dim mnuGroup2 As New System.Windows.Forms.ToolStripMenuItem("Zip")
        mnuGroup2.DropDownItems.Add(Me.ZipOnToolStripMenuItem)
        mnuGroup2.DropDownItems.Add(Me.ZipPasswordToolStripMenuItem)
        mnuGroup2.DropDownItems.Add(Me.ZipAttachmentsFileNameToolStripMenuItem)
        mnuGroup2.DropDownItems.Add(Me.ZipFTPFilesFileNameToolStripMenuItem)
        mnuGroup2.DropDownItems.Add(Me.ZipPasswordToolStripMenuItem1)
        Me.ContextMenuStripINISettings.Items.Add(mnuGroup2)
        Dim mnuGroup3 As New System.Windows.Forms.ToolStripMenuItem("Insert")
        mnuGroup3.DropDownItems.Add(Me.InsertPDFToolStripMenuItem)
        mnuGroup3.DropDownItems.Add(Me.InsertVariablesToolStripMenuItem)
        mnuGroup3.DropDownItems.Add(Me.InsertPrinterSettingsUnderOptionsToolStripMenuItem)
        mnuGroup3.DropDownItems.Add(Me.InsertNeeviaPDFSettingsUnder3rdPartyAddOnToolStripMenuItem)
        mnuGroup3.DropDownItems.Add(Me.InsertXLSToolStripMenuItem)
        mnuGroup3.DropDownItems.Add(Me.InsertHTMLTagsToolStripMenuItem)
        mnuGroup3.DropDownItems.Add(Me.InsertOptionsToolStripMenuItem)
        mnuGroup3.DropDownItems.Add(Me.InsertBurstingVariablesToolStripMenuItem)
        mnuGroup3.DropDownItems.Add(Me.InsertNewsletterToolStripMenuItem)
        mnuGroup3.DropDownItems.Add(Me.Insert3rdPartyAddOnGroupHeaderToolStripMenuItem)
        Me.ContextMenuStripINISettings.Items.Add(mnuGroup3)
        Dim mnuGroup4 As New System.Windows.Forms.ToolStripMenuItem("PDF")
        mnuGroup4.DropDownItems.Add(Me.PDFMergeYESToolStripMenuItem)
        mnuGroup4.DropDownItems.Add(Me.PDFHeaderFileNameToolStripMenuItem)
        mnuGroup4.DropDownItems.Add(Me.PDFTrailerFileNameToolStripMenuItem)
        mnuGroup4.DropDownItems.Add(Me.PDFOverrideFileNameToolStripMenuItem)
        mnuGroup4.DropDownItems.Add(Me.PDFPasswordToolStripMenuItem)
        mnuGroup4.DropDownItems.Add(Me.PDFEmailListToolStripMenuItem)
        mnuGroup4.DropDownItems.Add(Me.PDFEmailSubjectToolStripMenuItem)
        mnuGroup4.DropDownItems.Add(Me.PDFPermissionsToolStripMenuItem)
        mnuGroup4.DropDownItems.Add(Me.PDFBurstMergeToolStrip)
        mnuGroup4.DropDownItems.Add(Me.PDFFastWebViewMenuItem)
        mnuGroup4.DropDownItems.Add(Me.PDFBurstMergeYESToolStripMenuItem)
        mnuGroup4.DropDownItems.Add(Me.PDFBurstMergeATTACHONLYToolStripMenuItem)
        mnuGroup4.DropDownItems.Add(Me.PDFBurstMergeFileNamePrefixjnBurstValueToolStripMenuItem)
        mnuGroup4.DropDownItems.Add(Me.PDFBurstMergeFileNamePrefixjnUser1OrJnUser30ToolStripMenuItem)
        mnuGroup4.DropDownItems.Add(Me.PDFBurstMergeFileNamePrefixWhatEverFileSpecpdfToolStripMenuItem)
        mnuGroup4.DropDownItems.Add(Me.PDFBurstMergeDirectoryToolStripMenuItem)
        mnuGroup4.DropDownItems.Add(Me.PDFEmailListToolStripMenuItem1)
        mnuGroup4.DropDownItems.Add(Me.PDFBurstMergeAppendCurrentReportFirstOrLastFIRSTToolStripMenuItem)
        mnuGroup4.DropDownItems.Add(Me.PDFBurstMergeAppendCurrentReportFirstOrLastLASTDefaultToolStripMenuItem)
        mnuGroup4.DropDownItems.Add(Me.PDFFormFieldsScriptToolStripMenuItem17)
        mnuGroup4.DropDownItems.Add(Me.PDFToolStripMenuItem)
        mnuGroup4.DropDownItems.Add(Me.PDFCallExternalProcessToolStripMenuItem)
        mnuGroup4.DropDownItems.Add(Me.PDFReportBookmarkIDsYESToolStripMenuItem)
        mnuGroup4.DropDownItems.Add(Me.ToolStripMenuItemPDF1)
        mnuGroup4.DropDownItems.Add(Me.ToolStripMenuItemPDF2)
        mnuGroup4.DropDownItems.Add(Me.ToolStripMenuItemPDF3)
        mnuGroup4.DropDownItems.Add(Me.ToolStripMenuItemPDF4)
        mnuGroup4.DropDownItems.Add(Me.ToolStripMenuItemPDF5)
        mnuGroup4.DropDownItems.Add(Me.ToolStripMenuItemPDF6)
        mnuGroup4.DropDownItems.Add(Me.ToolStripMenuItemPDF7)
        mnuGroup4.DropDownItems.Add(Me.ToolStripMenuItemPDF8)
        mnuGroup4.DropDownItems.Add(Me.ToolStripMenuItemPDF9)
        mnuGroup4.DropDownItems.Add(Me.ToolStripMenuItemPDF10)
        mnuGroup4.DropDownItems.Add(Me.ToolStripMenuItemPDFDeleteAllSubBookmarks)
        mnuGroup4.DropDownItems.Add(Me.PDFBurstMergeNOToolStripMenuItem)
        Me.ContextMenuStripINISettings.Items.Add(mnuGroup4)
        Me.ContextMenuStripINISettings.Items.Add(Me.DeleteInputsYESToolStripMenuItem)
        Dim mnuGroup5 As New System.Windows.Forms.ToolStripMenuItem("User")
        mnuGroup5.DropDownItems.Add(Me.UserDefinedjnUser1jnUser20ToolStripMenuItem)
        mnuGroup5.DropDownItems.Add(Me.JnUser1ToolStripMenuItem)
        mnuGroup5.DropDownItems.Add(Me.JnUser2ToolStripMenuItem)
        mnuGroup5.DropDownItems.Add(Me.JnUser3ToolStripMenuItem)
        mnuGroup5.DropDownItems.Add(Me.JnUser4ToolStripMenuItem)
        mnuGroup5.DropDownItems.Add(Me.JnUser5ToolStripMenuItem)
        mnuGroup5.DropDownItems.Add(Me.JnUser6ToolStripMenuItem)
        mnuGroup5.DropDownItems.Add(Me.JnUser7ToolStripMenuItem)
        mnuGroup5.DropDownItems.Add(Me.JnUser8ToolStripMenuItem)
        mnuGroup5.DropDownItems.Add(Me.JnUser9ToolStripMenuItem)
        mnuGroup5.DropDownItems.Add(Me.JnUser10ToolStripMenuItem)
        mnuGroup5.DropDownItems.Add(Me.JnUser11ToolStripMenuItem)
        mnuGroup5.DropDownItems.Add(Me.JnUser12ToolStripMenuItem)
        mnuGroup5.DropDownItems.Add(Me.JnUser13ToolStripMenuItem)
        mnuGroup5.DropDownItems.Add(Me.JnUser21ToolStripMenuItem)
        mnuGroup5.DropDownItems.Add(Me.JnUser22ToolStripMenuItem)
        mnuGroup5.DropDownItems.Add(Me.JnUser23ToolStripMenuItem)
        mnuGroup5.DropDownItems.Add(Me.JnUser24ToolStripMenuItem)
        mnuGroup5.DropDownItems.Add(Me.JnUser25ToolStripMenuItem)
        mnuGroup5.DropDownItems.Add(Me.JnUser26ToolStripMenuItem)
        mnuGroup5.DropDownItems.Add(Me.JnUser27ToolStripMenuItem)
        mnuGroup5.DropDownItems.Add(Me.JnUser28ToolStripMenuItem)
        mnuGroup5.DropDownItems.Add(Me.JnUser29ToolStripMenuItem)
        mnuGroup5.DropDownItems.Add(Me.JnUser30ToolStripMenuItem)
        mnuGroup5.DropDownItems.Add(Me.JnUser14ToolStripMenuItem)
        mnuGroup5.DropDownItems.Add(Me.JnUser15ToolStripMenuItem)
        mnuGroup5.DropDownItems.Add(Me.JnUser16ToolStripMenuItem)
        mnuGroup5.DropDownItems.Add(Me.JnUser17ToolStripMenuItem)
        mnuGroup5.DropDownItems.Add(Me.JnUser18ToolStripMenuItem)
        mnuGroup5.DropDownItems.Add(Me.JnUser19ToolStripMenuItem)
        mnuGroup5.DropDownItems.Add(Me.JnUser20ToolStripMenuItem)
        Me.ContextMenuStripINISettings.Items.Add(mnuGroup5)
        Dim mnuGroup6 As New System.Windows.Forms.ToolStripMenuItem("Thejn")
        mnuGroup6.DropDownItems.Add(Me.ThejnMessageVariableAlwaysGetsSetFromTheEntireContentOfTheReportExportInTextFormatToolStripMenuItem)
        mnuGroup6.DropDownItems.Add(Me.ThejnFooterVariableAlwaysGetsSetFromMailFooterSettingsToolStripMenuItem)
        mnuGroup6.DropDownItems.Add(Me.ThejnHeaderVariableAlwaysGetsSetFromMailHeaderSettingsToolStripMenuItem1)
        Me.ContextMenuStripINISettings.Items.Add(mnuGroup6)
        Me.ContextMenuStripINISettings.Items.Add(Me.JnFooterToolStripMenuItem)
        Dim mnuGroup7 As New System.Windows.Forms.ToolStripMenuItem("More")
        mnuGroup7.DropDownItems.Add(Me.ToolStripMenuItem3)
        mnuGroup7.DropDownItems.Add(Me.ToolStripMenuItem5)
        mnuGroup7.DropDownItems.Add(Me.ToolStripMenuItem6)
        mnuGroup7.DropDownItems.Add(Me.ToolStripMenuItem8)
        mnuGroup7.DropDownItems.Add(Me.ToolStripMenuItem9)
        mnuGroup7.DropDownItems.Add(Me.ToolStripMenuItem10)
        mnuGroup7.DropDownItems.Add(Me.ToolStripMenuItem11)
        mnuGroup7.DropDownItems.Add(Me.ToolStripMenuItem12)
        mnuGroup7.DropDownItems.Add(Me.ToolStripMenuItem15)
        mnuGroup7.DropDownItems.Add(Me.ToolStripMenuItem14)
        mnuGroup7.DropDownItems.Add(Me.ToolStripMenuItem13)
        mnuGroup7.DropDownItems.Add(Me.ToolStripMenuItem16)
        mnuGroup7.DropDownItems.Add(Me.ToolStripMenuItem7)
        mnuGroup7.DropDownItems.Add(Me.ToolStripMenuItem17)
        mnuGroup7.DropDownItems.Add(Me.ToolStripMenuItem18BrowseSetFilePathAndName)
        mnuGroup7.DropDownItems.Add(Me.ToolStripMenuItem18ForceTxtToUTF8)
        mnuGroup7.DropDownItems.Add(Me.ToolStripMenuItem2x)
        mnuGroup7.DropDownItems.Add(Me.ToolStripMenuItem1)
        mnuGroup7.DropDownItems.Add(Me.ToolStripMenuItem2)
        mnuGroup7.DropDownItems.Add(Me.ToolStripMenuItem4)
        mnuGroup7.DropDownItems.Add(Me.ToolStripMenuItem18)
        Me.ContextMenuStripINISettings.Items.Add(mnuGroup7)
        Dim mnuGroup8 As New System.Windows.Forms.ToolStripMenuItem("Attachment")
        mnuGroup8.DropDownItems.Add(Me.JnAttachment1ToolStripMenuItem)
        mnuGroup8.DropDownItems.Add(Me.JnAttachment2ToolStripMenuItem)
        mnuGroup8.DropDownItems.Add(Me.JnAttachment3ToolStripMenuItem)
        mnuGroup8.DropDownItems.Add(Me.JnAttachment4ToolStripMenuItem)
        mnuGroup8.DropDownItems.Add(Me.JnAttachment5ToolStripMenuItem)
        mnuGroup8.DropDownItems.Add(Me.JnAttachment6ToolStripMenuItem)
        mnuGroup8.DropDownItems.Add(Me.JnAttachment7ToolStripMenuItem)
        mnuGroup8.DropDownItems.Add(Me.JnAttachment8ToolStripMenuItem)
        mnuGroup8.DropDownItems.Add(Me.JnAttachment9ToolStripMenuItem)
        mnuGroup8.DropDownItems.Add(Me.JnAttachment10ToolStripMenuItem)
        Me.ContextMenuStripINISettings.Items.Add(mnuGroup8)
        Dim mnuGroup9 As New System.Windows.Forms.ToolStripMenuItem("Browse")
        mnuGroup9.DropDownItems.Add(Me.BrowseAndSetJnAttachmentFilePathToolStripMenuItem)
        mnuGroup9.DropDownItems.Add(Me.BrowseAndInsertBatchXMLFileNameToolStripMenuItem)
        mnuGroup9.DropDownItems.Add(Me.BrowsePDFToolStrip)
        mnuGroup9.DropDownItems.Add(Me.BrowseAndSetFileToolStripMenuItem)
        mnuGroup9.DropDownItems.Add(Me.ToolStripMenuItemBrowseSQL1)
        mnuGroup9.DropDownItems.Add(Me.ToolStripMenuItemBrowseSQL2)
        mnuGroup9.DropDownItems.Add(Me.BrowseSetCSSMenuItem)
        Me.ContextMenuStripINISettings.Items.Add(mnuGroup9)
        Dim mnuGroup10 As New System.Windows.Forms.ToolStripMenuItem("Custom")
        mnuGroup10.DropDownItems.Add(Me.jnCustomString6ToolStripMenuItem)
        mnuGroup10.DropDownItems.Add(Me.jnCustomString7ToolStripMenuItem)
        mnuGroup10.DropDownItems.Add(Me.jnCustomString8ToolStripMenuItem)
        mnuGroup10.DropDownItems.Add(Me.jnCustomString9ToolStripMenuItem)
        mnuGroup10.DropDownItems.Add(Me.jnCustomString10ToolStripMenuItem)
        mnuGroup10.DropDownItems.Add(Me.JnCustomString1ToolStripMenuItem)
        mnuGroup10.DropDownItems.Add(Me.JnCustomString2ToolStripMenuItem)
        mnuGroup10.DropDownItems.Add(Me.JnCustomString3ToolStripMenuItem)
        mnuGroup10.DropDownItems.Add(Me.JnCustomString4ToolStripMenuItem)
        mnuGroup10.DropDownItems.Add(Me.JnCustomString5ToolStripMenuItem)
        Me.ContextMenuStripINISettings.Items.Add(mnuGroup10)
        Me.ContextMenuStripINISettings.Items.Add(Me.jnAddressAndPhoneToolStripMenuItem)
        Me.ContextMenuStripINISettings.Items.Add(Me.ExternalBatchStatusToolStripMenuItem)
        Dim mnuGroup11 As New System.Windows.Forms.ToolStripMenuItem("Show")
        mnuGroup11.DropDownItems.Add(Me.ShowExternalBatchStatusNOToolStripMenuItem)
        mnuGroup11.DropDownItems.Add(Me.ShowProgressYESToolStripMenuItem)
        mnuGroup11.DropDownItems.Add(Me.ShowProgressNOToolStripMenuItem)
        Me.ContextMenuStripINISettings.Items.Add(mnuGroup11)
        Me.ContextMenuStripINISettings.Items.Add(Me.ToolStripMenuItemSuperBatch)
        Me.ContextMenuStripINISettings.Items.Add(Me.IfGoodRunTriggerThisBatchToolStripMenuItem)
        Me.ContextMenuStripINISettings.Items.Add(Me.IfBadRunTriggerThisBatchToolStripMenuItem)
        Me.ContextMenuStripINISettings.Items.Add(Me.PaperSourceToolStripMenuItem)
        Me.ContextMenuStripINISettings.Items.Add(Me.PaperOrientationToolStripMenuItem)
        Me.ContextMenuStripINISettings.Items.Add(Me.CleanAndFormatYESToolStripMenuItem)
        Dim mnuGroup12 As New System.Windows.Forms.ToolStripMenuItem("Override")
        mnuGroup12.DropDownItems.Add(Me.OverrideDatabaseSchemeToolStripMenuItem)
        mnuGroup12.DropDownItems.Add(Me.ToolStripMenuItemOverrideMailID)
        mnuGroup12.DropDownItems.Add(Me.ToolStripMenuItemOverrideMailPassword)
        mnuGroup12.DropDownItems.Add(Me.ToolStripMenuItemOverrideMailServer)
        mnuGroup12.DropDownItems.Add(Me.ToolStripMenuItemOverrideMailPort)
        Me.ContextMenuStripINISettings.Items.Add(mnuGroup12)
        Me.ContextMenuStripINISettings.Items.Add(Me.NoFailOnBurstYESToolStripMenuItem)
        Me.ContextMenuStripINISettings.Items.Add(Me.ToolStripMenuItemNoFailOnMissingFileAttachments)
        Me.ContextMenuStripINISettings.Items.Add(Me.RemoveBlankLinesFromOutputFilesYESToolStripMenuItem)
        Me.ContextMenuStripINISettings.Items.Add(Me.NeeviaPDFCompressPDFToolStripMenuItem)
        Me.ContextMenuStripINISettings.Items.Add(Me.NeeviaPDFCompressPDFToolStripMenuItem1)
        Me.ContextMenuStripINISettings.Items.Add(Me.SetFileExtensionsOnOrOffToolStripMenuItem)
        Me.ContextMenuStripINISettings.Items.Add(Me.SetEmailValidationOnOrOffToolStripMenuItem)
        Me.ContextMenuStripINISettings.Items.Add(Me.IgnoreRecordCheckExceptionOnOrOffONToolStripMenuItem)
        Me.ContextMenuStripINISettings.Items.Add(Me.DoNotRunCalendarcustomCalendarFromJNRRBINIToolStripMenuItem)
        Me.ContextMenuStripINISettings.Items.Add(Me.HTMLExportAddMetaRefreshTagToolStripMenuItem)
        Me.ContextMenuStripINISettings.Items.Add(Me.HTMLExportSetTitleToolStripMenuItem)
        Dim mnuGroup13 As New System.Windows.Forms.ToolStripMenuItem("XLS")
        mnuGroup13.DropDownItems.Add(Me.XLSToolStripMenuItem)
        mnuGroup13.DropDownItems.Add(Me.XLSMergeYEsToolStripMenuItem)
        mnuGroup13.DropDownItems.Add(Me.XLSHeaderToolStripMenuItem)
        mnuGroup13.DropDownItems.Add(Me.XLSFooterToolStripMenuItem)
        mnuGroup13.DropDownItems.Add(Me.XLSOverrideToolStripMenuItem)
        mnuGroup13.DropDownItems.Add(Me.XLSPasswordToolStripMenuItem)
        mnuGroup13.DropDownItems.Add(Me.XLSEmailListToolStripMenuItem)
        mnuGroup13.DropDownItems.Add(Me.XLSEmailSubjectToolStripMenuItem)
        mnuGroup13.DropDownItems.Add(Me.XLSDeleteInputsToolStripMenuItem)
        Me.ContextMenuStripINISettings.Items.Add(mnuGroup13)
        Me.ContextMenuStripINISettings.Items.Add(Me.IgnorejnOutputFileFormulaInReportToolStripMenuItem)
        Me.ContextMenuStripINISettings.Items.Add(Me.UseThisFileNameForEverythingExceptFileDestinationsToolStripMenuItem)
        Me.ContextMenuStripINISettings.Items.Add(Me.DuplexToolStripMenuItem)
        Me.ContextMenuStripINISettings.Items.Add(Me.Encoding9999ToolStripMenuItem)
        Dim mnuGroup14 As New System.Windows.Forms.ToolStripMenuItem("Burst")
        mnuGroup14.DropDownItems.Add(Me.BurstMethodToolStripMenuItem)
        mnuGroup14.DropDownItems.Add(Me.BurstMethodToolStripMenuItem1)
        mnuGroup14.DropDownItems.Add(Me.BurstMethodToolStripMenuItem2)
        mnuGroup14.DropDownItems.Add(Me.ToolStripMenuItemBurstTabsYes)
        mnuGroup14.DropDownItems.Add(Me.JnBurstValueToolStripMenuItem)
        mnuGroup14.DropDownItems.Add(Me.JnBurstUserValueToolStripMenuItem)
        Me.ContextMenuStripINISettings.Items.Add(mnuGroup14)
        Me.ContextMenuStripINISettings.Items.Add(Me.LegacyCSVExportOnOrOffONToolStripMenuItem)
        Me.ContextMenuStripINISettings.Items.Add(Me.AutoSizeAllYESToolStripMenuItem)
        Me.ContextMenuStripINISettings.Items.Add(Me.AutoFilterAllColumnsToolStripMenuItem18)
        Me.ContextMenuStripINISettings.Items.Add(Me.A999ToolStripMenuItem1)
        Me.ContextMenuStripINISettings.Items.Add(Me.AHIDEToolStripMenuItem1)
        Me.ContextMenuStripINISettings.Items.Add(Me.B999ToolStripMenuItem)
        Me.ContextMenuStripINISettings.Items.Add(Me.BHIDEToolStripMenuItem)
        Me.ContextMenuStripINISettings.Items.Add(Me.C999ToolStripMenuItem)
        Me.ContextMenuStripINISettings.Items.Add(Me.CHIDEToolStripMenuItem)
        Me.ContextMenuStripINISettings.Items.Add(Me.MailFormatToolStripMenuItem)
        Me.ContextMenuStripINISettings.Items.Add(Me.BoldbToolStripMenuItem)
        Me.ContextMenuStripINISettings.Items.Add(Me.ItalicsiToolStripMenuItem)
        Me.ContextMenuStripINISettings.Items.Add(Me.ImageimgToolStripMenuItem)
        Me.ContextMenuStripINISettings.Items.Add(Me.LinkaToolStripMenuItem)
        Me.ContextMenuStripINISettings.Items.Add(Me.BreakbrToolStripMenuItem)
        Me.ContextMenuStripINISettings.Items.Add(Me.ParagraphpToolStripMenuItem)
        Me.ContextMenuStripINISettings.Items.Add(Me.ReturnReceiptRequestedYESToolStripMenuItem)
        Me.ContextMenuStripINISettings.Items.Add(Me.ToolStripMenuItemPreBatch)
        Dim mnuGroup15 As New System.Windows.Forms.ToolStripMenuItem("Run")
        mnuGroup15.DropDownItems.Add(Me.ToolStripMenuItemRunSQLPreBatch)
        mnuGroup15.DropDownItems.Add(Me.ToolStripMenuItemRunSQLPostBatchGood)
        mnuGroup15.DropDownItems.Add(Me.ToolStripMenuItemRunSQLPostBatchBad)
        Me.ContextMenuStripINISettings.Items.Add(mnuGroup15)
        Me.ContextMenuStripINISettings.Items.Add(Me.ToolStripMenuItemPostBatchHeader)
        Me.ContextMenuStripINISettings.Items.Add(Me.ToolStripMenuItemPostBatchOptions)
        Me.ContextMenuStripINISettings.Items.Add(Me.CrystalLanguageIDToolStripMenuItem)
        Dim mnuGroup16 As New System.Windows.Forms.ToolStripMenuItem("Smart")
        mnuGroup16.DropDownItems.Add(Me.SmartHTMLTitleRowMenuItem)
        mnuGroup16.DropDownItems.Add(Me.SmartHTMLColumnHeaderRowMenuItem)
        mnuGroup16.DropDownItems.Add(Me.SmartHTMLCustomCSSFileNameMenuItem)
        mnuGroup16.DropDownItems.Add(Me.SmartHTMLColumnHeaderFormatMenuItem)
        Me.ContextMenuStripINISettings.Items.Add(mnuGroup16)
        Me.ContextMenuStripINISettings.Items.Add(Me.ToolStripMenuItemReadLastRecordForVariables)
        Me.ContextMenuStripINISettings.Items.Add(Me.INSERTFILESToolStripMenuItem18)
        Dim mnuGroup17 As New System.Windows.Forms.ToolStripMenuItem("File")
        mnuGroup17.DropDownItems.Add(Me.JnFile1ToolStripMenuItem)
        mnuGroup17.DropDownItems.Add(Me.JnFile2ToolStripMenuItem)
        mnuGroup17.DropDownItems.Add(Me.JnFile3ToolStripMenuItem)
        mnuGroup17.DropDownItems.Add(Me.JnFile4ToolStripMenuItem)
        mnuGroup17.DropDownItems.Add(Me.JnFile5ToolStripMenuItem)
        mnuGroup17.DropDownItems.Add(Me.JnFile6ToolStripMenuItem)
        mnuGroup17.DropDownItems.Add(Me.JnFile7ToolStripMenuItem)
        mnuGroup17.DropDownItems.Add(Me.JnFile8ToolStripMenuItem)
        mnuGroup17.DropDownItems.Add(Me.JnFile9ToolStripMenuItem)
        mnuGroup17.DropDownItems.Add(Me.JnFile10ToolStripMenuItem)
        mnuGroup17.DropDownItems.Add(Me.FileAttachmentListOnOfOffToolStripMenuItem)
        Me.ContextMenuStripINISettings.Items.Add(mnuGroup17)
        Me.ContextMenuStripINISettings.Items.Add(Me.MakeJNUserXVarsGlobalInThisBatchYESToolStripMenuItem18)
        Me.ContextMenuStripINISettings.Items.Add(Me.OtherSettingsUnderOptionsToolStripMenuItem)
        Me.ContextMenuStripINISettings.Items.Add(Me.PriorityToolStripMenuItem)
        Me.ContextMenuStripINISettings.Items.Add(Me.ReplyToToolStripMenuItem)
        Me.ContextMenuStripINISettings.Items.Add(Me.FromToolStripMenuItem)
        Dim mnuGroup18 As New System.Windows.Forms.ToolStripMenuItem("CC")
        mnuGroup18.DropDownItems.Add(Me.CCToolStripMenuItem)
        mnuGroup18.DropDownItems.Add(Me.CC1ToolStripMenuItem)
        mnuGroup18.DropDownItems.Add(Me.CC2ToolStripMenuItem)
        mnuGroup18.DropDownItems.Add(Me.CC3ToolStripMenuItem)
        Me.ContextMenuStripINISettings.Items.Add(mnuGroup18)
        Dim mnuGroup19 As New System.Windows.Forms.ToolStripMenuItem("BCC")
        mnuGroup19.DropDownItems.Add(Me.BCCToolStripMenuItem)
        mnuGroup19.DropDownItems.Add(Me.BCC1ToolStripMenuItem)
        mnuGroup19.DropDownItems.Add(Me.BCC2ToolStripMenuItem)
        mnuGroup19.DropDownItems.Add(Me.BCC3ToolStripMenuItem)
        Me.ContextMenuStripINISettings.Items.Add(mnuGroup19)
        Me.ContextMenuStripINISettings.Items.Add(Me.SubjectToolStripMenuItem)
        Me.ContextMenuStripINISettings.Items.Add(Me.CurrentBurstingValueToolStripMenuItem)
        Me.ContextMenuStripINISettings.Items.Add(Me.CurrentBurstingUserValuejnBurstUserValueToolStripMenuItem)
        Me.ContextMenuStripINISettings.Items.Add(Me.UndoToolStripMenuItem)
        Me.ContextMenuStripINISettings.Items.Add(Me.UndoToolStripMenuItem1)
        Me.ContextMenuStripINISettings.Items.Add(Me.CutToolStripMenuItem)
        Me.ContextMenuStripINISettings.Items.Add(Me.CutToolStripMenuItem1)
        Me.ContextMenuStripINISettings.Items.Add(Me.CopyToolStripMenuItem)
        Me.ContextMenuStripINISettings.Items.Add(Me.CopyToolStripMenuItem1)
        Me.ContextMenuStripINISettings.Items.Add(Me.PasteToolStripMenuItem)
        Me.ContextMenuStripINISettings.Items.Add(Me.PasteToolStripMenuItem1)
        Dim mnuGroup20 As New System.Windows.Forms.ToolStripMenuItem("Title")
        mnuGroup20.DropDownItems.Add(Me.TitleToolStripMenuItem)
        mnuGroup20.DropDownItems.Add(Me.jnTitleToolStripMenuItem1)
        mnuGroup20.DropDownItems.Add(Me.jnTitleToolStripMenuItem2)
        Me.ContextMenuStripINISettings.Items.Add(mnuGroup20)
        Me.ContextMenuStripINISettings.Items.Add(Me.JnMessageToolStripMenuItem)
        Me.ContextMenuStripINISettings.Items.Add(Me.SaveXLSAsXLSXToolStripMenuItem18)
        Me.ContextMenuStripINISettings.Items.Add(Me.ThrottleBatchJobsSecondsToolStripMenuItem)
        Me.ContextMenuStripINISettings.Items.Add(Me.ToolStripMenuItemALL)
        Me.ContextMenuStripINISettings.Items.Add(Me.FetchOutputVariablesYESToolStripMenuItem)
        Me.ContextMenuStripINISettings.Items.Add(Me.ToolStripBrowsePDF)
        Me.barSyntax = New DevComponents.DotNetBar.Bar
        Me.SuspendLayout()
        Me.Text = "Text Editor"
        Me.ClientSize = New System.Drawing.Size(900, 600)
        Me.StartPosition = FormStartPosition.CenterScreen
        Me.Panel1.Dock = DockStyle.Top
        Me.Panel1.Height = 64
        Me.Panel2.Dock = DockStyle.Fill
        Me.JnLabelEditorFileName.Text = "File name"
        Me.JnLabelEditorFileName.SetBounds(8, 10, 80, 20)
        Me.TextBoxFileName.SetBounds(92, 8, 520, 22)
        Me.JnButtonEditorSave.Text = "Save"
        Me.JnButtonEditorSave.SetBounds(620, 6, 52, 26)
        Me.JnButtonCancel.Text = "Cancel"
        Me.JnButtonCancel.SetBounds(674, 6, 52, 26)
        Me.JnButtonDeleteIt.Text = "Delete"
        Me.JnButtonDeleteIt.SetBounds(728, 6, 52, 26)
        Me.JnButtonRefreshSyntaxColoring.Text = "Colour"
        Me.JnButtonRefreshSyntaxColoring.SetBounds(782, 6, 52, 26)
        Me.JnButtonHTMLPreviewOrEditFormScript.Text = "Script"
        Me.JnButtonHTMLPreviewOrEditFormScript.SetBounds(836, 6, 52, 26)
        Me.LabelRightClickNote.Text = "Right-click the text to insert settings."
        Me.LabelRightClickNote.SetBounds(8, 38, 400, 20)
        Me.Panel1.Controls.AddRange(New Control() {Me.JnLabelEditorFileName, Me.TextBoxFileName, Me.JnButtonEditorSave, Me.JnButtonCancel, Me.JnButtonDeleteIt, Me.JnButtonRefreshSyntaxColoring, Me.JnButtonHTMLPreviewOrEditFormScript, Me.LabelRightClickNote})
        Me.SliderItem1.Maximum = 6
        Me.menuLableSyntax.Text = "Syntax colours"
        Me.barSyntax.SetBounds(620, 34, 270, 28)
        Me.barSyntax.Items.AddRange(New DevComponents.DotNetBar.BaseItem() {Me.menuLableSyntax, Me.SliderItem1})
        Me.Panel1.Controls.Add(Me.barSyntax)
        Me.TextBoxFileContents.Dock = DockStyle.Fill
        Me.TextBoxFileContents.AcceptsTab = True
        Me.TextBoxFileContents.WordWrap = False
        Me.TextBoxFileContents.ContextMenuStrip = Me.ContextMenuStripINISettings
        Me.Panel2.Controls.Add(Me.TextBoxFileContents)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.Panel1)
        AddHandler Me.JnButtonHTMLPreviewOrEditFormScript.Click, AddressOf JnButtonControl1_Click
        AddHandler Me.MailFormatHTMLToolStripMenuItem.Click, AddressOf MailFormatHTMLToolStripMenuItem_Click
        AddHandler Me.MailFormatTEXTToolStripMenuItem.Click, AddressOf MailFormatTEXTToolStripMenuItem_Click
        AddHandler Me.BoldbToolStripMenuItem.Click, AddressOf BoldbToolStripMenuItem_Click
        AddHandler Me.ItalicsiToolStripMenuItem.Click, AddressOf ItalicsiToolStripMenuItem_Click
        AddHandler Me.ImageimgToolStripMenuItem.Click, AddressOf ImageimgToolStripMenuItem_Click
        AddHandler Me.LinkaToolStripMenuItem.Click, AddressOf LinkaToolStripMenuItem_Click
        AddHandler Me.BreakbrToolStripMenuItem.Click, AddressOf BreakbrToolStripMenuItem_Click
        AddHandler Me.ParagraphpToolStripMenuItem.Click, AddressOf ParagraphpToolStripMenuItem_Click
        AddHandler Me.DTStampMailOnOrOffONToolStripMenuItem1.Click, AddressOf DTStampMailOnOrOffONToolStripMenuItem1_Click
        AddHandler Me.DTStampMailOnOrOffOFFToolStripMenuItem1.Click, AddressOf DTStampMailOnOrOffOFFToolStripMenuItem1_Click
        AddHandler Me.DTStampFTPOnOrOffONToolStripMenuItem.Click, AddressOf DTStampFTPOnOrOffONToolStripMenuItem_Click
        AddHandler Me.DTStampFTPOnOrOffOFFToolStripMenuItem1.Click, AddressOf DTStampFTPOnOrOffOFFToolStripMenuItem1_Click
        AddHandler Me.PDFBurstMergeATTACHONLYBUTDONOTADDCURRENTREPORTToolStripMenuItem.Click, AddressOf PDFBurstMergeATTACHONLYBUTDONOTADDCURRENTREPORTToolStripMenuItem_Click
        AddHandler Me.PDFBurstMergeAppendCurrentReportFirstOrLastFIRSTToolStripMenuItem.Click, AddressOf PDFBurstMergeAppendCurrentReportFirstOrLastFIRSTToolStripMenuItem_Click
        AddHandler Me.PDFBurstMergeAppendCurrentReportFirstOrLastLASTDefaultToolStripMenuItem.Click, AddressOf PDFBurstMergeAppendCurrentReportFirstOrLastLASTDefaultToolStripMenuItem_Click
        AddHandler Me.ToolStripMenuItem12.Click, AddressOf ToolStripMenuItem12_Click
        AddHandler Me.ToolStripMenuItem15.Click, AddressOf ToolStripMenuItem15_Click
        AddHandler Me.ToolStripMenuItem14.Click, AddressOf ToolStripMenuItem14_Click
        AddHandler Me.ToolStripMenuItem13.Click, AddressOf ToolStripMenuItem13_Click
        AddHandler Me.ZipOnFILEYESToolStripMenuItem.Click, AddressOf ZipOnFILEYESToolStripMenuItem_Click
        AddHandler Me.ZipOnFILENOToolStripMenuItem.Click, AddressOf ZipOnFILENOToolStripMenuItem_Click
        AddHandler Me.ZipPasswordToolStripMenuItem1.Click, AddressOf ZipPasswordToolStripMenuItem1_Click
        AddHandler Me.PDFFormFieldsScriptToolStripMenuItem17.Click, AddressOf PDFFormFieldsScriptToolStripMenuItem17_Click
        AddHandler Me.ReturnReceiptRequestedYESToolStripMenuItem.Click, AddressOf ReturnReceiptRequestedYESToolStripMenuItem_Click
        AddHandler Me.RemoveBlankLinesFromOutputFilesYESToolStripMenuItemWithValue.Click, AddressOf RemoveBlankLinesFromOutputFilesYESToolStripMenuItemWithValue_Click
        AddHandler Me.ToolStripMenuItemPreBatch.Click, AddressOf ToolStripMenuItemPreBatch_Click
        AddHandler Me.ToolStripMenuItemRunSQLPreBatch.Click, AddressOf ToolStripMenuItemRunSQLPreBatch_Click
        AddHandler Me.ToolStripMenuItemPostBatchHeader.Click, AddressOf ToolStripMenuItemPostBatchHeader_Click
        AddHandler Me.ToolStripMenuItemRunSQLPostBatchGood.Click, AddressOf ToolStripMenuItemRunSQLPostBatchGood_Click
        AddHandler Me.ToolStripMenuItemRunSQLPostBatchBad.Click, AddressOf ToolStripMenuItemRunSQLPostBatchBad_Click
        AddHandler Me.ToolStripMenuItemBrowseSQL1.Click, AddressOf ToolStripMenuItemBrowseSQL1_Click
        AddHandler Me.ToolStripMenuItemBrowseSQL2.Click, AddressOf ToolStripMenuItemBrowseSQL2_Click
        AddHandler Me.CrystalLanguageIDToolStripMenuItem.Click, AddressOf CrystalLanguageIDToolStripMenuItem_Click
        AddHandler Me.SmartHTMLTitleRowMenuItem.Click, AddressOf SmartHTMLTitleRowMenuItem_Click
        AddHandler Me.SmartHTMLColumnHeaderRowMenuItem.Click, AddressOf SmartHTMLColumnHeaderRowMenuItem_Click
        AddHandler Me.SmartHTMLColumnHeaderFormatMenuItem.Click, AddressOf SmartHTMLColumnHeaderFormatMenuItem_Click
        AddHandler Me.SmartHTMLCustomCSSFileNameMenuItem.Click, AddressOf SmartHTMLCustomCSSFileNameMenuItem_Click
        AddHandler Me.BrowseSetCSSMenuItem.Click, AddressOf BrowseSetCSSMenuItem_Click
        AddHandler Me.ToolStripMenuItemReadLastRecordForVariables.Click, AddressOf ToolStripMenuItemReadLastRecordForVariables_Click
        AddHandler Me.ToolStripMenuItem18BrowseSetFilePathAndName.Click, AddressOf ToolStripMenuItem18BrowseSetFilePathAndName_Click
        AddHandler Me.JnFile1ToolStripMenuItem.Click, AddressOf JnFile1ToolStripMenuItem_Click
        AddHandler Me.JnFile2ToolStripMenuItem.Click, AddressOf JnFile2ToolStripMenuItem_Click
        AddHandler Me.JnFile3ToolStripMenuItem.Click, AddressOf JnFile3ToolStripMenuItem_Click
        AddHandler Me.JnFile4ToolStripMenuItem.Click, AddressOf JnFile4ToolStripMenuItem_Click
        AddHandler Me.JnFile5ToolStripMenuItem.Click, AddressOf JnFile5ToolStripMenuItem_Click
        AddHandler Me.JnFile6ToolStripMenuItem.Click, AddressOf JnFile6ToolStripMenuItem_Click
        AddHandler Me.JnFile7ToolStripMenuItem.Click, AddressOf JnFile7ToolStripMenuItem_Click
        AddHandler Me.JnFile8ToolStripMenuItem.Click, AddressOf JnFile8ToolStripMenuItem_Click
        AddHandler Me.JnFile9ToolStripMenuItem.Click, AddressOf JnFile9ToolStripMenuItem_Click
        AddHandler Me.JnFile10ToolStripMenuItem.Click, AddressOf JnFile10ToolStripMenuItem_Click
        AddHandler Me.INSERTFILESToolStripMenuItem18.Click, AddressOf INSERTFILESToolStripMenuItem18_Click
        AddHandler Me.ToolStripMenuItem18ForceTxtToUTF8.Click, AddressOf ToolStripMenuItem18ForceTxtToUTF8_Click
        AddHandler Me.ToolStripMenuItemNoFailOnMissingFileAttachments.Click, AddressOf ToolStripMenuItemNoFailOnMissingFileAttachments_Click
        AddHandler Me.JnUser21ToolStripMenuItem.Click, AddressOf JnUser21ToolStripMenuItem_Click
        AddHandler Me.JnUser22ToolStripMenuItem.Click, AddressOf JnUser22ToolStripMenuItem_Click
        AddHandler Me.JnUser23ToolStripMenuItem.Click, AddressOf JnUser23ToolStripMenuItem_Click
        AddHandler Me.JnUser24ToolStripMenuItem.Click, AddressOf JnUser24ToolStripMenuItem_Click
        AddHandler Me.JnUser25ToolStripMenuItem.Click, AddressOf JnUser25ToolStripMenuItem_Click
        AddHandler Me.JnUser26ToolStripMenuItem.Click, AddressOf JnUser26ToolStripMenuItem_Click
        AddHandler Me.JnUser27ToolStripMenuItem.Click, AddressOf JnUser27ToolStripMenuItem_Click
        AddHandler Me.JnUser28ToolStripMenuItem.Click, AddressOf JnUser28ToolStripMenuItem_Click
        AddHandler Me.JnUser29ToolStripMenuItem.Click, AddressOf JnUser29ToolStripMenuItem_Click
        AddHandler Me.JnUser30ToolStripMenuItem.Click, AddressOf JnUser30ToolStripMenuItem_Click
        AddHandler Me.MakeJNUserXVarsGlobalInThisBatchYESToolStripMenuItem18.Click, AddressOf MakeJNUserXVarsGlobalInThisBatchYESToolStripMenuItem18_Click
        AddHandler Me.ToolStripMenuItemBurstTabsYes.Click, AddressOf ToolStripMenuItemBurstTabsYes_Click
        AddHandler Me.AutoFilterAllColumnsToolStripMenuItem18.Click, AddressOf AutoFilterAllColumnsToolStripMenuItem18_Click
        AddHandler Me.SaveXLSAsXLSXToolStripMenuItem18.Click, AddressOf SaveXLSAsXLSXToolStripMenuItem18_Click
        AddHandler Me.ThrottleBatchJobsSecondsToolStripMenuItem.Click, AddressOf ThrottleBatchJobsSecondsToolStripMenuItem_Click
        AddHandler Me.PDFCallExternalProcessToolStripMenuItem.Click, AddressOf PDFCallExternalProcessToolStripMenuItem_Click
        AddHandler Me.PDFCallExternalProcessParametersToolStripMenuItem.Click, AddressOf PDFCallExternalProcessParametersToolStripMenuItem_Click
        AddHandler Me.ToolStripMenuItemOverrideMailID.Click, AddressOf ToolStripMenuItemOverrideMailID_Click
        AddHandler Me.ToolStripMenuItemOverrideMailPassword.Click, AddressOf ToolStripMenuItemOverrideMailPassword_Click
        AddHandler Me.ToolStripMenuItemOverrideMailServer.Click, AddressOf ToolStripMenuItemOverrideMailServer_Click
        AddHandler Me.ToolStripMenuItemOverrideMailPort.Click, AddressOf ToolStripMenuItemOverrideMailPort_Click
        AddHandler Me.TextBoxFileContents.TextChanged, AddressOf TextBoxFileContents_TextChanged
        AddHandler Me.TextBoxFileContents.GotFocus, AddressOf TextBoxFileContents_GotFocus
        AddHandler Me.JnButtonRefreshSyntaxColoring.Click, AddressOf JnButtonRefreshSyntaxColoring_Click
        AddHandler Me.ContextMenuStripINISettings.Opening, AddressOf ContextMenuStripINISettings_Opening
        AddHandler Me.SliderItem1.ValueChanged, AddressOf SliderItem1_ValueChanged
        AddHandler Me.PDFReportBookmarkIDsYESToolStripMenuItem.Click, AddressOf PDFReportBookmarkIDsYESToolStripMenuItem_Click
        AddHandler Me.ToolStripMenuItemPDF1.Click, AddressOf ToolStripMenuItemPDF1_Click
        AddHandler Me.ToolStripMenuItemPDF2.Click, AddressOf ToolStripMenuItemPDF2_Click
        AddHandler Me.ToolStripMenuItemPDF3.Click, AddressOf ToolStripMenuItemPDF3_Click
        AddHandler Me.ToolStripMenuItemPDF4.Click, AddressOf ToolStripMenuItemPDF4_Click
        AddHandler Me.ToolStripMenuItemPDF5.Click, AddressOf ToolStripMenuItemPDF5_Click
        AddHandler Me.ToolStripMenuItemPDF6.Click, AddressOf ToolStripMenuItemPDF6_Click
        AddHandler Me.ToolStripMenuItemPDF7.Click, AddressOf ToolStripMenuItemPDF7_Click
        AddHandler Me.ToolStripMenuItemPDF8.Click, AddressOf ToolStripMenuItemPDF8_Click
        AddHandler Me.ToolStripMenuItemPDF9.Click, AddressOf ToolStripMenuItemPDF9_Click
        AddHandler Me.ToolStripMenuItemPDF10.Click, AddressOf ToolStripMenuItemPDF10_Click
        AddHandler Me.ToolStripMenuItemPDFDeleteAllSubBookmarks.Click, AddressOf ToolStripMenuItemPDFDeleteAllSubBookmarks_Click
        AddHandler Me.ToolStripMenuItemALL.Click, AddressOf ToolStripMenuItemALL_Click
        AddHandler Me.JnButtonCancel.Click, AddressOf JnButtonCancel_Click
        AddHandler Me.FormClosing, AddressOf frmTextEditor_FormClosing
        AddHandler Me.JnButtonEditorSave.Click, AddressOf JnButtonEditorSave_Click
        AddHandler Me.Load, AddressOf frmTextEditor_Load
        AddHandler Me.JnButtonDeleteIt.Click, AddressOf JnButtonDeleteIt_Click
        AddHandler Me.InsertOptionsToolStripMenuItem.Click, AddressOf InsertOptionsToolStripMenuItem_Click
        AddHandler Me.InsertPDFToolStripMenuItem.Click, AddressOf InsertPDFToolStripMenuItem_Click
        AddHandler Me.SubjectToolStripMenuItem.Click, AddressOf SubjectToolStripMenuItem_Click
        AddHandler Me.SubjectREPORTDESCRIPTIONToolStripMenuItem.Click, AddressOf SubjectREPORTDESCRIPTIONToolStripMenuItem_Click
        AddHandler Me.FileAttachmentListOnOfOffONToolStripMenuItem.Click, AddressOf FileAttachmentListOnOfOffONToolStripMenuItem_Click
        AddHandler Me.FileAttachmentListOnOfOffOFFToolStripMenuItem.Click, AddressOf FileAttachmentListOnOfOffOFFToolStripMenuItem_Click
        AddHandler Me.PriorityHIGHToolStripMenuItem.Click, AddressOf PriorityHIGHToolStripMenuItem_Click
        AddHandler Me.PriorityLOWToolStripMenuItem.Click, AddressOf PriorityLOWToolStripMenuItem_Click
        AddHandler Me.ReplyToToolStripMenuItem.Click, AddressOf ReplyToToolStripMenuItem_Click
        AddHandler Me.UndoToolStripMenuItem1.Click, AddressOf UndoToolStripMenuItemB_Click
        AddHandler Me.CutToolStripMenuItem1.Click, AddressOf CutToolStripMenuItemB_Click
        AddHandler Me.IfBadRunTriggerThisBatchToolStripMenuItem.Click, AddressOf IfBadRunTriggerThisBatchToolStripMenuItem_Click
        AddHandler Me.ToolStripMenuItemSuperBatch.Click, AddressOf ToolStripMenuItemSuperBatch_Click
        AddHandler Me.BrowseAndInsertBatchXMLFileNameToolStripMenuItem.Click, AddressOf BrowseAndInsertBatchXMLFileNameToolStripMenuItem_Click
        AddHandler Me.PaperOrientationPortraitToolStripMenuItem.Click, AddressOf PaperOrientationPortraitToolStripMenuItem_Click
        AddHandler Me.PaperOrientationLandscapeToolStripMenuItem.Click, AddressOf PaperOrientationLandscapeToolStripMenuItem_Click
        AddHandler Me.PaperSourceCodeToolStripMenuItem.Click, AddressOf PaperSourceCodeToolStripMenuItem_Click
        AddHandler Me.PaperSourceAutoToolStripMenuItem.Click, AddressOf PaperSourceAutoToolStripMenuItem_Click
        AddHandler Me.PaperSourceCassetteToolStripMenuItem.Click, AddressOf PaperSourceCassetteToolStripMenuItem_Click
        AddHandler Me.PaperSourceEnvelopeToolStripMenuItem.Click, AddressOf PaperSourceEnvelopeToolStripMenuItem_Click
        AddHandler Me.PaperSourceEnvManualToolStripMenuItem.Click, AddressOf PaperSourceEnvManualToolStripMenuItem_Click
        AddHandler Me.PaperSourceFormSourceToolStripMenuItem.Click, AddressOf PaperSourceFormSourceToolStripMenuItem_Click
        AddHandler Me.PaperSourceLargeCapacityToolStripMenuItem.Click, AddressOf PaperSourceLargeCapacityToolStripMenuItem_Click
        AddHandler Me.PaperSourceLargeFmtToolStripMenuItem.Click, AddressOf PaperSourceLargeFmtToolStripMenuItem_Click
        AddHandler Me.PaperSourceLowerToolStripMenuItem.Click, AddressOf PaperSourceLowerToolStripMenuItem_Click
        AddHandler Me.PaperSourceManualToolStripMenuItem.Click, AddressOf PaperSourceManualToolStripMenuItem_Click
        AddHandler Me.PaperSourceMiddleToolStripMenuItem.Click, AddressOf PaperSourceMiddleToolStripMenuItem_Click
        AddHandler Me.PaperSourceSmallFmtToolStripMenuItem.Click, AddressOf PaperSourceSmallFmtToolStripMenuItem_Click
        AddHandler Me.PaperSourceTractorToolStripMenuItem.Click, AddressOf PaperSourceTractorToolStripMenuItem_Click
        AddHandler Me.PaperSourceUpperToolStripMenuItem.Click, AddressOf PaperSourceUpperToolStripMenuItem_Click
        AddHandler Me.FromAddressToolStripMenuItem.Click, AddressOf FromAddressToolStripMenuItem_Click
        AddHandler Me.CleanAndFormatYESToolStripMenuItem.Click, AddressOf CleanAndFormatYESToolStripMenuItem_Click
        AddHandler Me.OverrideDatabaseSchemeToolStripMenuItem.Click, AddressOf OverrideDatabaseSchemeToolStripMenuItem_Click
        AddHandler Me.NoFailOnBurstYESToolStripMenuItem.Click, AddressOf NoFailOnBurstYESToolStripMenuItem_Click
        AddHandler Me.RemoveBlankLinesFromOutputFilesYESToolStripMenuItem.Click, AddressOf RemoveBlankLinesFromOutputFilesYESToolStripMenuItem_Click
        AddHandler Me.NeeviaPDFCompressPDFLOWToolStripMenuItem.Click, AddressOf NeeviaPDFCompressPDFLOWToolStripMenuItem_Click
        AddHandler Me.NeeviaPDFCompressPDFToolStripMenuItem1.Click, AddressOf NeeviaPDFCompressPDFToolStripMenuItem1_Click
        AddHandler Me.NeeviaPDFCompressPDFHIGHToolStripMenuItem.Click, AddressOf NeeviaPDFCompressPDFHIGHToolStripMenuItem_Click
        AddHandler Me.Insert3rdPartyAddOnGroupHeaderToolStripMenuItem.Click, AddressOf Insert3rdPartyAddOnGroupHeaderToolStripMenuItem_Click
        AddHandler Me.SetFileExtensionsOnOrOffToolStripMenuItem.Click, AddressOf SetFileExtensionsOnOrOffToolStripMenuItem_Click
        AddHandler Me.IgnoreRecordCheckExceptionOnOrOffONToolStripMenuItem.Click, AddressOf IgnoreRecordCheckExceptionOnOrOffONToolStripMenuItem_Click
        AddHandler Me.DoNotRunCalendarcustomCalendarFromJNRRBINIToolStripMenuItem.Click, AddressOf DoNotRunCalendarcustomCalendarFromJNRRBINIToolStripMenuItem_Click
        AddHandler Me.HTMLExportAddMetaRefreshTagToolStripMenuItem.Click, AddressOf HTMLExportAddMetaRefreshTagToolStripMenuItem_Click
        AddHandler Me.HTMLExportSetTitleToolStripMenuItem.Click, AddressOf HTMLExportSetTitleToolStripMenuItem_Click
        AddHandler Me.InsertXLSToolStripMenuItem.Click, AddressOf InsertXLSToolStripMenuItem_Click
        AddHandler Me.XLSMergeYEsToolStripMenuItem.Click, AddressOf XLSMergeYEsToolStripMenuItem_Click
        AddHandler Me.XLSHeaderToolStripMenuItem.Click, AddressOf XLSHeaderToolStripMenuItem_Click
        AddHandler Me.XLSFooterToolStripMenuItem.Click, AddressOf XLSFooterToolStripMenuItem_Click
        AddHandler Me.XLSOverrideToolStripMenuItem.Click, AddressOf XLSOverrideToolStripMenuItem_Click
        AddHandler Me.XLSPasswordToolStripMenuItem.Click, AddressOf XLSPasswordToolStripMenuItem_Click
        AddHandler Me.XLSEmailListToolStripMenuItem.Click, AddressOf XLSEmailListToolStripMenuItem_Click
        AddHandler Me.XLSEmailSubjectToolStripMenuItem.Click, AddressOf XLSEmailSubjectToolStripMenuItem_Click
        AddHandler Me.XLSDeleteInputsToolStripMenuItem.Click, AddressOf XLSDeleteInputsToolStripMenuItem_Click
        AddHandler Me.IgnorejnOutputFileFormulaInReportToolStripMenuItem.Click, AddressOf IgnorejnOutputFileFormulaInReportToolStripMenuItem_Click
        AddHandler Me.PDFPasswordMasterToolStripMenuItem.Click, AddressOf PDFPasswordMasterToolStripMenuItem_Click
        AddHandler Me.UseThisFileNameForEverythingExceptFileDestinationsToolStripMenuItem.Click, AddressOf UseThisFileNameForEverythingExceptFileDestinationsToolStripMenuItem_Click
        AddHandler Me.DuplexSimplexToolStripMenuItem.Click, AddressOf DuplexSimplexToolStripMenuItem_Click
        AddHandler Me.DuplexHorizontalToolStripMenuItem.Click, AddressOf DuplexHorizontalToolStripMenuItem_Click
        AddHandler Me.DuplexVerticalToolStripMenuItem.Click, AddressOf DuplexVerticalToolStripMenuItem_Click
        AddHandler Me.Encoding9999ToolStripMenuItem.Click, AddressOf Encoding9999ToolStripMenuItem_Click
        AddHandler Me.BurstMethodToolStripMenuItem1.Click, AddressOf BurstMethodToolStripMenuItem1_Click
        AddHandler Me.BurstMethodToolStripMenuItem2.Click, AddressOf BurstMethodToolStripMenuItem2_Click
        AddHandler Me.LegacyCSVExportOnOrOffONToolStripMenuItem.Click, AddressOf LegacyCSVExportOnOrOffONToolStripMenuItem_Click
        AddHandler Me.AutoSizeAllYESToolStripMenuItem.Click, AddressOf AutoSizeAllYESToolStripMenuItem_Click
        AddHandler Me.A999ToolStripMenuItem1.Click, AddressOf A999ToolStripMenuItem1_Click
        AddHandler Me.AHIDEToolStripMenuItem1.Click, AddressOf AHIDEToolStripMenuItem1_Click
        AddHandler Me.B999ToolStripMenuItem.Click, AddressOf B999ToolStripMenuItem_Click
        AddHandler Me.BHIDEToolStripMenuItem.Click, AddressOf BHIDEToolStripMenuItem_Click
        AddHandler Me.C999ToolStripMenuItem.Click, AddressOf C999ToolStripMenuItem_Click
        AddHandler Me.CHIDEToolStripMenuItem.Click, AddressOf CHIDEToolStripMenuItem_Click
        AddHandler Me.ToolStripBrowsePDF.Click, AddressOf ToolStripBrowsePDF_Click
        AddHandler Me.PDFBurstMergeYESToolStripMenuItem.Click, AddressOf PDFBurstMergeYESToolStripMenuItem_Click
        AddHandler Me.PDFBurstMergeNOToolStripMenuItem.Click, AddressOf PDFBurstMergeNOToolStripMenuItem_Click
        AddHandler Me.PDFBurstMergeATTACHONLYToolStripMenuItem.Click, AddressOf PDFBurstMergeATTACHONLYToolStripMenuItem_Click
        AddHandler Me.PDFBurstMergeFileNamePrefixjnBurstValueToolStripMenuItem.Click, AddressOf PDFBurstMergeFileNamePrefixjnBurstValueToolStripMenuItem_Click
        AddHandler Me.PDFBurstMergeFileNamePrefixjnUser1OrJnUser30ToolStripMenuItem.Click, AddressOf PDFBurstMergeFileNamePrefixjnUser1OrJnUser30ToolStripMenuItem_Click
        AddHandler Me.PDFBurstMergeFileNamePrefixWhatEverFileSpecpdfToolStripMenuItem.Click, AddressOf PDFBurstMergeFileNamePrefixWhatEverFileSpecpdfToolStripMenuItem_Click
        AddHandler Me.PDFFastWebViewMenuItem.Click, AddressOf PDFFastWebViewMenuItem_Click
        AddHandler Me.PDFBurstMergeDirectoryToolStripMenuItem.Click, AddressOf PDFBurstMergeDirectoryToolStripMenuItem_Click
        AddHandler Me.PDFBurstMergeDirectoryCWhatEverWhateverjnBurstValueToolStripMenuItem.Click, AddressOf PDFBurstMergeDirectoryCWhatEverWhateverjnBurstValueToolStripMenuItem_Click
        AddHandler Me.LabelX2.Click, AddressOf LabelX2_Click
        AddHandler Me.PDFEmailListToolStripMenuItem1.Click, AddressOf PDFEmailListToolStripMenuItem1_Click
        AddHandler Me.PDFEmailListjnBurstEmailToolStripMenuItem.Click, AddressOf PDFEmailListjnBurstEmailToolStripMenuItem_Click
        AddHandler Me.BrowseAndSetFileToolStripMenuItem.Click, AddressOf BrowseAndSetFileToolStripMenuItem_Click
        AddHandler Me.BrowseAndSetFilePathAndNameToolStripMenuItem.Click, AddressOf BrowseAndSetFilePathAndNameToolStripMenuItem_Click
        AddHandler Me.NeeviaPDFCompressPDFCUSTOMToolStripMenuItem.Click, AddressOf NeeviaPDFCompressPDFCUSTOMToolStripMenuItem_Click
        AddHandler Me.CopyToolStripMenuItem1.Click, AddressOf CopyToolStripMenuItemB_Click
        AddHandler Me.PasteToolStripMenuItem1.Click, AddressOf PasteToolStripMenuItemB_Click
        AddHandler Me.UndoToolStripMenuItem.Click, AddressOf UndoToolStripMenuItem_Click
        AddHandler Me.CutToolStripMenuItem.Click, AddressOf CutToolStripMenuItem_Click
        AddHandler Me.CopyToolStripMenuItem.Click, AddressOf CopyToolStripMenuItem_Click
        AddHandler Me.PasteToolStripMenuItem.Click, AddressOf PasteToolStripMenuItem_Click
        AddHandler Me.InsertNewsletterToolStripMenuItem.Click, AddressOf InsertNewsletterToolStripMenuItem_Click
        AddHandler Me.jnTitleToolStripMenuItem1.Click, AddressOf jnTitleToolStripMenuItem1_Click
        AddHandler Me.jnTitleToolStripMenuItem2.Click, AddressOf jnTitleToolStripMenuItem2_Click
        AddHandler Me.JnCustomString1ToolStripMenuItem.Click, AddressOf JnCustomString1ToolStripMenuItem_Click
        AddHandler Me.JnCustomString2ToolStripMenuItem.Click, AddressOf JnCustomString2ToolStripMenuItem_Click
        AddHandler Me.JnCustomString3ToolStripMenuItem.Click, AddressOf JnCustomString3ToolStripMenuItem_Click
        AddHandler Me.JnCustomString4ToolStripMenuItem.Click, AddressOf JnCustomString4ToolStripMenuItem_Click
        AddHandler Me.JnCustomString5ToolStripMenuItem.Click, AddressOf JnCustomString5ToolStripMenuItem_Click
        AddHandler Me.JnAttachment1ToolStripMenuItem.Click, AddressOf JnAttachment1ToolStripMenuItem_Click
        AddHandler Me.JnAttachment2ToolStripMenuItem.Click, AddressOf JnAttachment2ToolStripMenuItem_Click
        AddHandler Me.JnAttachment3ToolStripMenuItem.Click, AddressOf JnAttachment3ToolStripMenuItem_Click
        AddHandler Me.JnAttachment4ToolStripMenuItem.Click, AddressOf JnAttachment4ToolStripMenuItem_Click
        AddHandler Me.JnAttachment5ToolStripMenuItem.Click, AddressOf JnAttachment5ToolStripMenuItem_Click
        AddHandler Me.JnAttachment6ToolStripMenuItem.Click, AddressOf JnAttachment6ToolStripMenuItem_Click
        AddHandler Me.JnAttachment7ToolStripMenuItem.Click, AddressOf JnAttachment7ToolStripMenuItem_Click
        AddHandler Me.JnAttachment8ToolStripMenuItem.Click, AddressOf JnAttachment8ToolStripMenuItem_Click
        AddHandler Me.JnAttachment9ToolStripMenuItem.Click, AddressOf JnAttachment9ToolStripMenuItem_Click
        AddHandler Me.JnAttachment10ToolStripMenuItem.Click, AddressOf JnAttachment10ToolStripMenuItem_Click
        AddHandler Me.BrowseAndSetJnAttachmentFilePathToolStripMenuItem.Click, AddressOf BrowseAndSetJnAttachmentFilePathToolStripMenuItem_Click
        AddHandler Me.jnCustomString6ToolStripMenuItem.Click, AddressOf jnCustomString6ToolStripMenuItem_Click
        AddHandler Me.jnCustomString7ToolStripMenuItem.Click, AddressOf jnCustomString7ToolStripMenuItem_Click
        AddHandler Me.jnCustomString8ToolStripMenuItem.Click, AddressOf jnCustomString8ToolStripMenuItem_Click
        AddHandler Me.jnCustomString9ToolStripMenuItem.Click, AddressOf jnCustomString9ToolStripMenuItem_Click
        AddHandler Me.jnCustomString10ToolStripMenuItem.Click, AddressOf jnCustomString10ToolStripMenuItem_Click
        AddHandler Me.jnAddressAndPhoneToolStripMenuItem.Click, AddressOf jnAddressAndPhoneToolStripMenuItem_Click
        AddHandler Me.ZipAttachmentsFileNameToolStripMenuItem.Click, AddressOf ZipAttachmentsFileNameToolStripMenuItem_Click
        AddHandler Me.ZipFTPFilesFileNameToolStripMenuItem.Click, AddressOf ZipFTPFilesFileNameToolStripMenuItem_Click
        AddHandler Me.DTStampFTPOnOrOffToolStripMenuItem1.Click, AddressOf DTStampFTPOnOrOffToolStripMenuItem1_Click
        AddHandler Me.DTStampFTPOnOrOffOFFToolStripMenuItem.Click, AddressOf DTStampFTPOnOrOffOFFToolStripMenuItem_Click
        AddHandler Me.DTStampMailOnOrOffONToolStripMenuItem.Click, AddressOf DTStampMailOnOrOffONToolStripMenuItem_Click
        AddHandler Me.DTStampMailOnOrOffOFFToolStripMenuItem.Click, AddressOf DTStampMailOnOrOffOFFToolStripMenuItem_Click
        AddHandler Me.PDFPermissionsToolStripMenuItem.Click, AddressOf PDFPermissionsToolStripMenuItem_Click
        AddHandler Me.ExternalBatchStatusYESToolStripMenuItem.Click, AddressOf ExternalBatchStatusYESToolStripMenuItem_Click
        AddHandler Me.ShowExternalBatchStatusNOToolStripMenuItem.Click, AddressOf ShowExternalBatchStatusNOToolStripMenuItem_Click
        AddHandler Me.IfGoodRunTriggerThisBatchToolStripMenuItem.Click, AddressOf IfGoodRunTriggerThisBatchToolStripMenuItem_Click
        Me.ResumeLayout(False)
    End Sub

End Class
