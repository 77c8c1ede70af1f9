' Designer half of a report list form that declares its controls: a grid, a filter text box, a
' record total label and buttons for new, edit, delete, close and quick listing. It also holds
' per-instance report fields and reads a registry flag when the instance is created. The
' constructor must build the controls before any other code touches these fields.
Imports System.Data.SqlClient
Imports System.Xml.XPath

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmMireNiaAdminReportsList
    Inherits DevComponents.DotNetBar.Office2007Form

    ''' <summary>
    ''' InitializeComponent creates and wires the WithEvents controls below, so they stay Nothing
    ''' until this call returns.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally makes the base Dispose run even if disposing the component container throws.
        Try
            If disposing Then
                If components IsNot Nothing Then
                    components.Dispose()
                End If
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents ReflectionImage1 As DevComponents.DotNetBar.Controls.ReflectionImage
    Friend WithEvents JnButtonCloseReports As jnWindowsControlsLibrary.jnButtonControl
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents DataGridViewReports As System.Windows.Forms.DataGridView
    Friend WithEvents JnButtonEdit As jnWindowsControlsLibrary.jnButtonControl
    Friend WithEvents JnButtonNew As jnWindowsControlsLibrary.jnButtonControl
    Friend WithEvents JnButtonDelete As jnWindowsControlsLibrary.jnButtonControl
    Friend WithEvents ButtonItemNewCopyCurrent As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents TextBoxXFilterFindValue As DevComponents.DotNetBar.Controls.TextBoxX
    Friend WithEvents LabelRecordTotal As System.Windows.Forms.Label
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents JnButtonListAll As jnWindowsControlsLibrary.jnButtonControl
    Friend WithEvents JnButtonQuickListByTag As jnWindowsControlsLibrary.jnButtonControl
    Friend WithEvents JnButtonQuickListByType As jnWindowsControlsLibrary.jnButtonControl

    Dim XMLReportsDataFile As String = ""
    Dim jnDataView As System.Data.DataView
    ''' <summary>
    ''' The flag is True when the registry value is nonzero, for example 1; a missing value falls
    ''' back to 0, giving False.
    ''' </summary>
    Private bIsSQLViewer As Boolean = (My.Computer.Registry.GetValue(gAppRegistryHKEY, "REPORT_VIEWER_ACCESS_SQL_TABLE", 0) <> 0)

    Public strFileName As String = ""
    Public strDescription As String = ""
    Public strType As String = ""
    Public strName As String = ""
    Public strReportTags As String = ""
    ''' <summary>
    ''' This holds the time the form instance was constructed, not the time it is shown.
    ''' </summary>
    Public dtDateAndTime As Date = Date.Now
    Public strSaveType As String = ""
    Public strSaveReportTags As String = ""
    Public strSaveDirectory As String = gAppFolder
    ''' <summary>
    ''' Each form instance gets its own empty lists.
    ''' </summary>
    Public aArrayListReportTags As New ArrayList
    Public aArrayListTypes As New ArrayList
    Public aArrayListADGroups As New ArrayList

End Class
