' Declares part of a DotNetBar Office-style form: its constructor builds the designer layout,
' Dispose releases the designer's component container, and fields hold grid columns, labels and a
' panel plus per-instance state. Two DataTables and two BindingSources are declared without
' values, so they are Nothing until assigned.
Imports System.Data.SqlClient
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.ReportSource
Imports CrystalDecisions.Shared
Imports CrystalDecisions.ReportAppServer.ClientDoc
Imports CrystalDecisions.ReportAppServer.ReportDefModel
Imports System.Data.OleDb
Imports System.Threading
Imports System.Threading.ThreadState
Imports DevComponents.DotNetBar
Imports DevComponents.DotNetBar.Controls
Imports System.Drawing.Printing
Imports System.Windows.Forms.DataGridView
Imports System.Windows.Forms

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmMireNiaAdminGMDashboard
    Inherits DevComponents.DotNetBar.Office2007Form

    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Finally makes sure the base form is disposed even if releasing the component container
        ' throws.
        Try
            ' When called from a finalizer, disposing is False and the managed components are left
            ' alone.
            If disposing Then
                If Not (components Is Nothing) Then
                    components.Dispose()
                End If
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets methods with Handles clauses receive events from these grid columns and
    ''' controls; assigning a new object to a field moves those handlers to it.
    ''' </summary>
    Friend WithEvents wrmBatchProgress As DevComponents.DotNetBar.Controls.DataGridViewProgressBarXColumn
    Friend WithEvents wrmBatchProgressText As DevComponents.DotNetBar.Controls.DataGridViewLabelXColumn
    Friend WithEvents TriggerTree As DevComponents.DotNetBar.Controls.DataGridViewButtonXColumn
    Friend WithEvents DataGridViewLabelXColumn5 As DevComponents.DotNetBar.Controls.DataGridViewLabelXColumn
    Friend WithEvents LogFile2 As DevComponents.DotNetBar.Controls.DataGridViewButtonXColumn
    Friend WithEvents wrmLogFileData As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents JnLabelControl9 As jnWindowsControlsLibrary.jnLabelControl
    Friend WithEvents GroupPanelEventServer As DevComponents.DotNetBar.Controls.GroupPanel
    Friend WithEvents LabelXFileSQLMailRulesActiveMessage As DevComponents.DotNetBar.LabelX

    ''' <summary>
    ''' Field initializers run each time a form is constructed, so this setting is read once per
    ''' instance, and later changes to it are not seen by a form that is already open.
    ''' </summary>
    Dim bSendAnAlert As Boolean = goSettings.RenvoRio_SECONDARY_VERIFICATION
    Dim strSessionIDsAlerted As String = ""
    Dim oCurrentReportsRunningDataTable As System.Data.DataTable
    Dim oCurrentBatchesRunningDataTable As System.Data.DataTable
    Dim WithEvents BindingSource1Reports As System.Windows.Forms.BindingSource
    Dim WithEvents BindingSource1Batches As System.Windows.Forms.BindingSource

End Class
