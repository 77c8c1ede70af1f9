' Designer half of a DotNetBar Office 2007–styled form with fields for its panels, labels, text
' boxes, combo boxes with preset items, check boxes, radio buttons and a validation highlighter.
' The constructor builds the controls through InitializeComponent, and Dispose releases the shared
' components container before handing off to the base form. The form also keeps two plain fields
' of its own: a private string and a Friend Boolean flag.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmMireNiaAdminGroupsAndUsersEditor
    Inherits DevComponents.DotNetBar.Office2007Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' The controls are Friend, so other code in the same assembly can reach them. WithEvents lets
    ''' handlers bind to their events through Handles clauses. Each field stays Nothing until
    ''' InitializeComponent assigns it.
    ''' </summary>
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents ReflectionImage1 As DevComponents.DotNetBar.Controls.ReflectionImage
    Friend WithEvents JnButtonCancel As jnWindowsControlsLibrary.jnButtonControl
    Friend WithEvents JnButtonOK As jnWindowsControlsLibrary.jnButtonControl
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents TextBoxID As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents JnLabelJNID As jnWindowsControlsLibrary.jnLabelControl
    Friend WithEvents JnButtonEmail As jnWindowsControlsLibrary.jnButtonControl
    Friend WithEvents TextBoxFirst As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents JnLabelJNFirst As jnWindowsControlsLibrary.jnLabelControl
    Friend WithEvents Highlighter1 As DevComponents.DotNetBar.Validator.Highlighter
    Friend WithEvents TextBoxReportTags As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents JnLabelJNReportTags As jnWindowsControlsLibrary.jnLabelControl
    Friend WithEvents JnLabelJNGroups As jnWindowsControlsLibrary.jnLabelControl
    Friend WithEvents TextBoxPassword As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents JnLabelJNPassword As jnWindowsControlsLibrary.jnLabelControl
    Friend WithEvents TextBoxLast As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents JnLabelJNLast As jnWindowsControlsLibrary.jnLabelControl
    Friend WithEvents TextBoxEmail As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents JnLabelJNEmail As jnWindowsControlsLibrary.jnLabelControl
    Friend WithEvents ComboBoxReportTagsLookup As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents ComboItem1 As DevComponents.Editors.ComboItem
    Friend WithEvents ComboItem2 As DevComponents.Editors.ComboItem
    Friend WithEvents ComboItem3 As DevComponents.Editors.ComboItem
    Friend WithEvents ComboItem4 As DevComponents.Editors.ComboItem
    Friend WithEvents ComboItem5 As DevComponents.Editors.ComboItem
    Friend WithEvents ComboBoxDepartments As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents ComboItemBoolean As DevComponents.Editors.ComboItem
    Friend WithEvents ComboItemDate As DevComponents.Editors.ComboItem
    Friend WithEvents ComboItemDateTime As DevComponents.Editors.ComboItem
    Friend WithEvents ComboItemNumeric As DevComponents.Editors.ComboItem
    Friend WithEvents ComboItemString As DevComponents.Editors.ComboItem
    Friend WithEvents GroupBoxGlobalDataID As System.Windows.Forms.GroupBox
    Friend WithEvents CheckBoxHideBottomRecordSelection As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBoxHideRightSideDataConnection As System.Windows.Forms.CheckBox
    Friend WithEvents TextBoxReportsPassword As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents TextBoxReportsID As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents RadioButtonUseSpecified As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButtonUseSame As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButtonNA As System.Windows.Forms.RadioButton
    Friend WithEvents CheckBoxHideLeftSideBrowse As System.Windows.Forms.CheckBox

    ''' <summary>
    ''' Dim at class level makes this field private to the form, unlike the Friend fields around it.
    ''' </summary>
    Dim strLastButton As String = ""
    ''' <summary>
    ''' This flag is Friend, so code elsewhere in the assembly can read or reset it. Every new
    ''' instance starts with it True.
    ''' </summary>
    Friend bIsCloned As Boolean = True

    ''' <summary>
    ''' InitializeComponent has to run first, because the WithEvents control fields are Nothing
    ''' before it does. Any setup added here must go after that call.
    ''' </summary>
    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()

    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Try/Finally makes sure the base form's Dispose still runs even if releasing components
        ' throws.
        Try
            ' When disposing is False the call comes from finalization, so managed objects are
            ' left alone. The components container can be Nothing when it was never created.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
