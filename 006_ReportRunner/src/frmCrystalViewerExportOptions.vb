' Declares the export-options dialog for a Crystal Reports viewer. It holds the controls for
' output format, delimiters and destination folder or file, plus the state the form works with.
' Friend fields hold the report document and an export file name. Five flags copy the
' export-related switches from My.Application.ReportRunnerSecurity when each form instance is
' built.
Imports System.Data.SqlClient
Imports System.Windows.Forms
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports CrystalDecisions.CrystalReports

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmCrystalViewerExportOptions
    Inherits DevComponents.DotNetBar.Office2007Form

    ''' <summary>
    ''' InitializeComponent runs after the field initializers below, so the security flags are
    ''' already read when the controls are created.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally makes sure the base form is disposed even if disposing the component
        ' container throws.
        Try
            If disposing Then
                ' components stays Nothing when the designer created no non-visual components, so
                ' this check avoids calling Dispose on Nothing.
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
    ''' WithEvents lets handlers attach to these controls through Handles clauses.
    ''' </summary>
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents ReflectionImage1 As DevComponents.DotNetBar.Controls.ReflectionImage
    Friend WithEvents JnButtonCancel As jnWindowsControlsLibrary.jnButtonControl
    Friend WithEvents JnButtonExport As jnWindowsControlsLibrary.jnButtonControl
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents ComboBoxOutputFormat As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents TextBoxCharDelimiter As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents JnLabelCharDelimiter As jnWindowsControlsLibrary.jnLabelControl
    Friend WithEvents TextBoxFieldDelimiter As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents JnLabelFieldDelimit As jnWindowsControlsLibrary.jnLabelControl
    Friend WithEvents JnButtonBrowseDest As jnWindowsControlsLibrary.jnButtonControl
    Friend WithEvents TextBoxDestinationWhere As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents JnLabelFormat As jnWindowsControlsLibrary.jnLabelControl
    Friend WithEvents JnLabelDestinationWhere As jnWindowsControlsLibrary.jnLabelControl
    Friend WithEvents SaveFileDialog1 As System.Windows.Forms.SaveFileDialog
    Friend WithEvents FolderBrowseDialog1 As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents ComboBoxPreviousOutputFolders As DevComponents.DotNetBar.Controls.ComboBoxEx
    Friend WithEvents ComboItem1 As DevComponents.Editors.ComboItem
    Friend WithEvents LabelXReportRunnerBatchTip As DevComponents.DotNetBar.LabelX
    Friend WithEvents JnButtonQuickView As jnWindowsControlsLibrary.jnButtonControl

#Region "Globals"

    ''' <summary>
    ''' These are Friend, so other code in the assembly can read or set them on a form instance.
    ''' </summary>
    Friend pstrExportFileName As String
    Friend pcryRpt As ReportDocument
    ''' <summary>
    ''' Starts as an empty string rather than Nothing.
    ''' </summary>
    Private strExportWorkFileName As String = ""
    ''' <summary>
    ''' (1 = 2) evaluates to False, so closing is not cancelled by default.
    ''' </summary>
    Private bCancelFormClosing As Boolean = (1 = 2)
    ''' <summary>
    ''' Each flag is copied once per form instance, so a later change to the security settings does
    ''' not reach a form that is already built.
    ''' </summary>
    Private bTempExportsOnly As Boolean = My.Application.ReportRunnerSecurity.blnCrystalViewerExportOptionTempExportsOnly
    Private bHideExportBrowseButton As Boolean = My.Application.ReportRunnerSecurity.blnCrystalViewerExportOptionHideExportBrowseButton
    Private bHideExportButtonInExport As Boolean = My.Application.ReportRunnerSecurity.blnCrystalViewerExportOptionHideExportButtonInExport
    Private bDoNotOpenWindowsExplorerAfterExport As Boolean = My.Application.ReportRunnerSecurity.blnCrystalViewerExportOptionDoNotOpenWindowsExplorerAfterExport
    Private bHideExportAndOpenButton As Boolean = My.Application.ReportRunnerSecurity.blnCrystalViewerExportOptionHideExportAndOpenButton

#End Region

End Class
