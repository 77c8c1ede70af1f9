' Defines the designer half of a Windows mail dialog: it declares the dialog's controls, two
' Friend fields for a report file name and a Crystal Reports document, and a few private defaults.
' The constructor builds the controls, and the Dispose override releases them. Field initializers
' run before the constructor body, so those defaults are set before InitializeComponent creates
' any control.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmCrystalViewerSendAMail
    Inherits DevComponents.DotNetBar.Office2007Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Each control is declared WithEvents, so any Handles clause on it is attached whenever a
    ''' control object is assigned to the field. Assigning a different control later moves those
    ''' handlers to the new object.
    ''' </summary>
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents ReflectionImage1 As DevComponents.DotNetBar.Controls.ReflectionImage
    Friend WithEvents JnButtonCancel As jnWindowsControlsLibrary.jnButtonControl
    Friend WithEvents JnButtonSend As jnWindowsControlsLibrary.jnButtonControl
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents TextBoxMailMessage As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents JnLabelControl3 As jnWindowsControlsLibrary.jnLabelControl
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents TextBoxSubject As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents JnLabelSubject As jnWindowsControlsLibrary.jnLabelControl
    Friend WithEvents TextBoxBCCAddress As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents TextBoxToName As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents TextBoxCCAddress As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents JnLabelCCAndBCC As jnWindowsControlsLibrary.jnLabelControl
    Friend WithEvents TextBoxToAddress As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents JnLabelTo As jnWindowsControlsLibrary.jnLabelControl
    Friend WithEvents JnButtonSettings As jnWindowsControlsLibrary.jnButtonControl
    Friend WithEvents JnLabelAttachAs As jnWindowsControlsLibrary.jnLabelControl
    Friend WithEvents RadioButtonExcelDataOnly As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButtonExcel As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButtonCRReports As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButtonPDFBookmarks As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButtonPDF As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButtonCSVWithQuotes As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButtonCSVNoQuotes As System.Windows.Forms.RadioButton
    Friend WithEvents TextBoxAttachmentFileName As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents CheckBoxUseReportRunnerSMTPServer As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents TextBoxFromName As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents TextBoxFromAddress As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents JnLabelFromAddressName As jnWindowsControlsLibrary.jnLabelControl
    Friend WithEvents RadioButtonMicrosoftDOC As System.Windows.Forms.RadioButton
    Friend WithEvents JnButtonBrowseDest As jnWindowsControlsLibrary.jnButtonControl
    Friend WithEvents JnButtonBrowseAddresses As jnWindowsControlsLibrary.jnButtonControl
    Friend WithEvents JnButtonSaveTemplate As jnWindowsControlsLibrary.jnButtonControl
    Friend WithEvents JnButtonGetTemplate As jnWindowsControlsLibrary.jnButtonControl
    Friend WithEvents ButtonItemOpenTemplateDirectory As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents LabelSuccessfulEmail As System.Windows.Forms.Label
    Friend WithEvents JnLabelShowMailerAddress As jnWindowsControlsLibrary.jnLabelControl
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents JnLabelControl1 As jnWindowsControlsLibrary.jnLabelControl

    ''' <summary>
    ''' These two fields are Friend rather than Private, so other code in the same assembly can
    ''' assign the report name and document on a form instance.
    ''' </summary>
    Friend pstrReportFileName As String
    Friend pcryRpt As CrystalDecisions.CrystalReports.Engine.ReportDocument
    Private pstrMireNiaMailSignature As String = "Your Administrator"

    Private strAttachmentWorkFileName As String = ""

    ''' <summary>
    ''' The setting is read once, when the form instance is created. If the setting changes while
    ''' the dialog is open, this form keeps the value it read at creation.
    ''' </summary>
    Private bCancelFormClosing As Boolean = My.Settings.ReportViewerSendEmailDialogCancelClose

    ''' <summary>
    ''' InitializeComponent must run before any of the control fields above are used, because until
    ''' then each of them is Nothing.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            ' When disposing is False, Dispose is being called from finalization, so the managed
            ' components container is left alone. When the designer added no components, the
            ' container can be Nothing, which is why it is checked first.
            If disposing Then
                If components IsNot Nothing Then
                    components.Dispose()
                End If
            End If
        Finally
            ' This call is in Finally so the base form is always disposed, even if disposing the
            ' components throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
