' Declares a form's controls and the public state that other code reads from it: panels, close and
' view buttons, three scope radio buttons, cross-reference and display check boxes, and two
' formula grouping radio buttons. The constructor builds the control tree through
' InitializeComponent. The three public string fields start empty until something sets them on the
' instance.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmJNRRDReportsAssistant
    Inherits DevComponents.DotNetBar.Office2007Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            ' Managed members are released only when disposing is True, so on a finalizer call
            ' (False) the component container is left alone.
            If disposing Then
                ' The components field can still be Nothing when no component was added to a
                ' container, hence the check before disposing it.
                If components IsNot Nothing Then
                    components.Dispose()
                End If
            End If
        Finally
            ' Placed in Finally so the base form is disposed even if releasing the container
            ' throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents ReflectionImage1 As DevComponents.DotNetBar.Controls.ReflectionImage

    ''' <summary>
    ''' WithEvents lets Handles clauses elsewhere in the class bind to these buttons' events.
    ''' </summary>
    Friend WithEvents JnButtonClose As jnWindowsControlsLibrary.jnButtonControl
    Friend WithEvents JnButtonView As jnWindowsControlsLibrary.jnButtonControl

    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents RadioButtonAllReports As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButtonFilteredReports As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButtonSelectedReport As System.Windows.Forms.RadioButton
    Friend WithEvents lblScope As System.Windows.Forms.Label
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents CheckBoxFormulasXREF As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBoxFieldsXREF As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBoxDatabaseXREF As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBoxMaster As System.Windows.Forms.CheckBox
    Friend WithEvents lblReports As System.Windows.Forms.Label
    Friend WithEvents CheckBoxShowOnlyMultiples As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBoxShowObjects As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBoxShowParameters As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBoxShowFormulas As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBoxShowTables As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBoxShowGroupRecordSelection As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBoxShowRecordSelection As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBoxShowStatistics As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBoxShowSummary As System.Windows.Forms.CheckBox
    Friend WithEvents RadioButtonGroupByFormulaText As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButtonGroupByFormulaName As System.Windows.Forms.RadioButton
    Friend WithEvents CheckBoxShowFormulaText As System.Windows.Forms.CheckBox

    ''' <summary>
    ''' These start as empty strings rather than Nothing, so comparisons and concatenation on them
    ''' need no null check before they are first set.
    ''' </summary>
    Public strLastButton As String = ""
    Public strSingleReportKey As String = ""
    Public strFilteredReportsKeys As String = ""

    ''' <summary>
    ''' InitializeComponent must run here, before anything touches the WithEvents fields above,
    ''' since they hold Nothing until it assigns them.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

End Class
