' Declares the controls and per-instance state of a form that searches a chosen set of files for
' text and can replace it, with options for case sensitivity and for which files to search. The
' fields are created when the form is constructed, and the constructor then builds the controls.
' Disposal releases the component container before handing off to the base form.
Imports System.IO

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmAnalyzeFindReplace
    Inherits DevComponents.DotNetBar.Office2007Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents ReflectionImage1 As DevComponents.DotNetBar.Controls.ReflectionImage
    Friend WithEvents JnButtonCancel As jnWindowsControlsLibrary.jnButtonControl
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents ListViewExFoundFileList As DevComponents.DotNetBar.Controls.ListViewEx
    Friend WithEvents ColumnHeaderBatchFileName As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeaderCount As System.Windows.Forms.ColumnHeader
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents TextBoxFileName As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents JnLabelEditorFileName As jnWindowsControlsLibrary.jnLabelControl
    Friend WithEvents JnLabelReplace As jnWindowsControlsLibrary.jnLabelControl
    Friend WithEvents TextBoxReplace As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents JnLabelSearchFor As jnWindowsControlsLibrary.jnLabelControl
    Friend WithEvents TextBoxFindSearch As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents JnLabelSearchWhere As jnWindowsControlsLibrary.jnLabelControl
    Friend WithEvents JnButtonReplace As jnWindowsControlsLibrary.jnButtonControl
    Friend WithEvents JnButtonFind As jnWindowsControlsLibrary.jnButtonControl
    Friend WithEvents RadioButtonMailFooter As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButtonMailHeader As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButtonSettingsINI As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButtonBatches As System.Windows.Forms.RadioButton
    Friend WithEvents JnButtonReset As jnWindowsControlsLibrary.jnButtonControl
    Friend WithEvents JnLabelControl5 As jnWindowsControlsLibrary.jnLabelControl
    Friend WithEvents JnButtonSelectAll As jnWindowsControlsLibrary.jnButtonControl
    Friend WithEvents JnButtonUnselectAll As jnWindowsControlsLibrary.jnButtonControl
    Friend WithEvents CheckBoxSearchCaseSensitive As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents JnButtonCopyFileList As jnWindowsControlsLibrary.jnButtonControl
    Friend WithEvents JnButtonShowWindowsSearch As jnWindowsControlsLibrary.jnButtonControl
    Friend WithEvents RadioButtonALL As System.Windows.Forms.RadioButton

    ''' <summary>
    ''' Both lists are created empty along with the form, so code that reads them before anything is
    ''' added sees zero items rather than Nothing.
    ''' </summary>
    Private aArrayListOfBatchXMLFiles As New ArrayList
    Private aArrayListOfFilesToSearch As New ArrayList
    Private strUpdateLog As String = ""
    ''' <summary>
    ''' Field initializers run once per form instance, before the constructor body, so the path is
    ''' fixed at creation; Path.Combine throws if either part is Nothing.
    ''' </summary>
    Private strTempLogFile As String = IO.Path.Combine(AppDataRR_TEMP_PathName, LOG_UpdateLog_FindReplace)

#Region "Form Methods"

    ''' <summary>
    ''' InitializeComponent must run before any control field is used, because until then every
    ''' control field is Nothing.
    ''' </summary>
    Public Sub New()
        InitializeComponent()

    End Sub

#End Region

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally block guarantees the base form is disposed even if releasing the components
        ' throws.
        Try
            ' When disposing is False the call comes from finalization, where other managed
            ' objects may already be gone, so the container is released only on an explicit
            ' Dispose.
            If disposing Then
                If Not (components Is Nothing) Then
                    components.Dispose()
                End If
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
