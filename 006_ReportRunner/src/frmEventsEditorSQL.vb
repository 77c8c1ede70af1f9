' Declares the fields and lifetime handling for a DevComponents Office2007-style form that lays
' out panels, a group box, text boxes, labels, custom buttons, plain buttons, a switch button, a
' checkbox, two date-time inputs, a highlighter and an open-file dialog. The constructor builds
' every control through InitializeComponent before any other member can use them. Dispose then
' tears down the shared components container before handing off to the base form, so anything
' registered in that container is released with the form.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmEventsEditorSQL
    Inherits DevComponents.DotNetBar.Office2007Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Every control field is WithEvents so that handlers declared with Handles attach
    ''' automatically whenever a control is assigned. Friend scope lets other code in the same
    ''' assembly reach them directly.
    ''' </summary>
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents ReflectionImage1 As DevComponents.DotNetBar.Controls.ReflectionImage
    Friend WithEvents JnButtonCancel As jnWindowsControlsLibrary.jnButtonControl
    Friend WithEvents JnButtonOK As jnWindowsControlsLibrary.jnButtonControl
    Friend WithEvents TextBoxRuleName As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents JnLabelRuleName As jnWindowsControlsLibrary.jnLabelControl
    Friend WithEvents TextBoxBatchTemplate As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents JnLabelBatch As jnWindowsControlsLibrary.jnLabelControl
    Friend WithEvents Highlighter1 As DevComponents.DotNetBar.Validator.Highlighter
    Friend WithEvents TextBoxTriggerBatchQuery As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents JnLabelTriggerQuery As jnWindowsControlsLibrary.jnLabelControl
    Friend WithEvents JnButtonBrowseBatch As jnWindowsControlsLibrary.jnButtonControl
    Friend WithEvents LabelOnOff As DevComponents.DotNetBar.LabelX
    Friend WithEvents SwitchButtonEnableDisable As DevComponents.DotNetBar.Controls.SwitchButton
    Friend WithEvents JnButtonTestTriggerQuery As jnWindowsControlsLibrary.jnButtonControl
    Friend WithEvents JnButtonPostBatchQuery As jnWindowsControlsLibrary.jnButtonControl
    Friend WithEvents TextBoxPostBatchQuery As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents JnLabelAfterBatch As jnWindowsControlsLibrary.jnLabelControl
    Friend WithEvents LabelWarningSQL As DevComponents.DotNetBar.LabelX
    Friend WithEvents ButtonPasteSQLConnection1 As System.Windows.Forms.Button
    Friend WithEvents ButtonPasteODBCConnection2 As System.Windows.Forms.Button
    Friend WithEvents ButtonPasteSQLConnection2 As System.Windows.Forms.Button
    Friend WithEvents ButtonPasteODBCConnection1 As System.Windows.Forms.Button
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents ButtonPasteODBCConnection3 As System.Windows.Forms.Button
    Friend WithEvents ButtonPasteSQLConnection3 As System.Windows.Forms.Button
    Friend WithEvents JnButtonTestPreBatchQuery As jnWindowsControlsLibrary.jnButtonControl
    Friend WithEvents TextBoxPreBatchQuery As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents JnLabelPreBatchQuery As jnWindowsControlsLibrary.jnLabelControl
    Friend WithEvents LabelBottomLeftYellowMessageBox As System.Windows.Forms.Label
    Friend WithEvents CheckBoxCanONLYRunBetween As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents TimeEnd As DevComponents.Editors.DateTimeAdv.DateTimeInput
    Friend WithEvents TimeStart As DevComponents.Editors.DateTimeAdv.DateTimeInput
    Friend WithEvents LabelStart As DevComponents.DotNetBar.LabelX
    Friend WithEvents JnLabelControl9 As jnWindowsControlsLibrary.jnLabelControl
    Friend WithEvents LabelX1 As DevComponents.DotNetBar.LabelX

    ''' <summary>
    ''' At class level, Dim means Private, so this string belongs to each form instance and is
    ''' shared by all of its methods.
    ''' </summary>
    Dim strLastButton As String = ""

    ''' <summary>
    ''' The control fields stay Nothing until InitializeComponent assigns them, so it must run
    ''' before any code touches a control.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Try/Finally makes sure the base cleanup still runs if disposing the container throws.
        Try
            ' The container can be Nothing when nothing was registered in it. Managed objects are
            ' released only when disposing is True, not on the finalizer path.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' The base form then releases its own window handle and its child controls.
            MyBase.Dispose(disposing)
        End Try
    End Sub
End Class
