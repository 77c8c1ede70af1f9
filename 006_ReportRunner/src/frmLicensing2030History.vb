' Declares the designer half of a partial form class that inherits a DotNetBar Office2007Form. Its
' constructor calls InitializeComponent, and its Dispose override releases the component container
' before the base form's Dispose runs. It also declares the form's controls as WithEvents fields,
' including panels, a data grid with its context menu, filter check boxes and radio buttons,
' buttons and labels.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmLicensing2030History
    Inherits DevComponents.DotNetBar.Office2007Form

    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally makes the base Dispose run even if disposing the container throws, so the
        ' form itself is still released.
        Try
            If disposing Then
                ' The null-conditional call skips a container that was never created, and the
                ' check on disposing limits this cleanup to an explicit Dispose.
                components?.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets other parts of this partial class attach handlers with Handles clauses, and
    ''' those handlers follow the field if it is reassigned.
    ''' </summary>
    Friend WithEvents Panel1 As Panel
    Friend WithEvents ReflectionImage1 As DevComponents.DotNetBar.Controls.ReflectionImage
    Friend WithEvents JnButtonClose As jnWindowsControlsLibrary.jnButtonControl
    Friend WithEvents Panel2 As Panel
    Friend WithEvents DataGridViewX1 As DevComponents.DotNetBar.Controls.DataGridViewX
    Friend WithEvents GroupBox1 As GroupBox
    Friend WithEvents CheckBoxBatch As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents CheckBoxViewerTerminalServer As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents CheckBoxViewerDesktops As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents RadioButtonOnlyThisMachine As RadioButton
    Friend WithEvents RadioButtonExceptThisMachine As RadioButton
    Friend WithEvents RadioButtonAllMachines As RadioButton
    Friend WithEvents JnButtonControlRESET As jnWindowsControlsLibrary.jnButtonControl
    Friend WithEvents ContextMenuStripForDataGrid As ContextMenuStrip
    Friend WithEvents QuickExportToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator2 As ToolStripSeparator
    Friend WithEvents QuickReportListExportToTextDetailedDataDelimitedByPipeToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents PictureBox1 As PictureBox
    Friend WithEvents JnButtonControlDEACTIVATE As jnWindowsControlsLibrary.jnButtonControl
    Friend WithEvents JnButtonControlExportFile As jnWindowsControlsLibrary.jnButtonControl
    Friend WithEvents JnButtonControlExportReport As jnWindowsControlsLibrary.jnButtonControl
    Friend WithEvents DEACTIVATEToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As ToolStripSeparator
    Friend WithEvents LabelBusyMessage As Label
    Friend WithEvents LabelLicenseMessage As DevComponents.DotNetBar.LabelX

    ''' <summary>
    ''' The initializer gives each form instance its own empty table before the constructor body
    ''' runs, so the field starts non-null.
    ''' </summary>
    Private oTempDataTable As New DataTable
End Class
