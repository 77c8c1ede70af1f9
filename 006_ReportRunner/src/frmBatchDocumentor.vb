' Defines the shell of a DotNetBar Office-style form that shows batch report records in a grid
' with a progress bar and counter labels. Its fields hold grid, sort, progress bar and status bar
' state, several of them restored from saved settings when the form is built. The constructor
' builds the controls, and Dispose releases the designer's component container before base
' cleanup.
Imports System.IO
Imports System.Threading
Imports DevComponents.DotNetBar
Imports System.ComponentModel

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmBatchDocumentor
    Inherits DevComponents.DotNetBar.Office2007Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets methods with Handles clauses attach to each control's events once its field
    ''' is assigned.
    ''' </summary>
    Friend WithEvents jnProgressBarX1 As DevComponents.DotNetBar.Controls.ProgressBarX
    Friend WithEvents jnDataGridView As DevComponents.DotNetBar.Controls.DataGridViewX
    Friend WithEvents PanelBackground As System.Windows.Forms.Panel
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents ReflectionImage1 As DevComponents.DotNetBar.Controls.ReflectionImage
    Friend WithEvents JnButtonCancel As jnWindowsControlsLibrary.jnButtonControl
    Friend WithEvents JnLabelFileCreated As jnWindowsControlsLibrary.jnLabelControl
    Friend WithEvents OpenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents LabelFileExports As System.Windows.Forms.Label
    Friend WithEvents LabelBurstingBatches As System.Windows.Forms.Label
    Friend WithEvents LabelBatches As System.Windows.Forms.Label
    Friend WithEvents LabelPrinterExports As System.Windows.Forms.Label
    Friend WithEvents LabelSharepointExports As System.Windows.Forms.Label
    Friend WithEvents LabelMsgExports As System.Windows.Forms.Label
    Friend WithEvents LabelFTPExports As System.Windows.Forms.Label
    Friend WithEvents LabelMailExports As System.Windows.Forms.Label
    Friend WithEvents LabelSMSExports As System.Windows.Forms.Label
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents LabelRefreshing As System.Windows.Forms.Label
    Friend WithEvents QuickReportListExportToTextDetailedDataDelimitedByPipeToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator

#Region "Public RDD Variables"

    'Declare variables to what is current datagrid 
    Private oCurrentDataTable As DataTable 'contains all Report Runner Detail Records with User and Global Privelges (current data not just what is filtered)

    Public bGridLayoutLoaded As Boolean
    ''' <summary>
    ''' GetSetting returns the stored string, or the default 0 when the key is absent, and CBool
    ''' turns "0" into False and any other number into True. Field initializers run before the
    ''' constructor body, so this value is read as each instance is created.
    ''' </summary>
    Public bGridColumnsDefined As Boolean = CBool(GetSetting(gsAppName, gsAppProgramName, "GridColumnsDefined", 0))
    Public bGridRecordsLoaded As Boolean
    Public bJNRRDEditActive As Boolean
    Private strCurrentRecordGUID As String 'Holds the currently selected GUID of report runner report
    ''' <summary>
    ''' CInt throws during construction if the stored value is not numeric, so the form cannot be
    ''' created in that case.
    ''' </summary>
    Public iRowLocation As Integer = CInt(GetSetting(gsAppName, gsAppProgramName, "GridLastRowLocation", 0))
    Friend WithEvents BindingSource1 As BindingSource 'to support last record position
    ''' <summary>
    ''' Holds two characters: a line feed followed by a tab.
    ''' </summary>
    Public strFlagCharacters As String = ControlChars.Lf & ControlChars.Tab 'space to avoid flag characters
    ''' <summary>
    ''' The saved progress bar minimum, maximum and current value are read the same way, each
    ''' defaulting to 0.
    ''' </summary>
    Public intProgressBarMinSAVE As Integer = CInt(GetSetting(gsAppName, gsAppProgramName, "ProgressBarMin", 0))
    Public intProgressBarMaxSAVE As Integer = CInt(GetSetting(gsAppName, gsAppProgramName, "ProgressBarMax", 0))
    Public intProgressBarCurrentValueSAVE As Integer = CInt(GetSetting(gsAppName, gsAppProgramName, "ProgressBarValue", 0))
    Public strStatusBarMessageSAVE As String = ""
    Public strStatusBarTagSAVE As String = ""
    Public imageStatusBarSAVE As Image
    Public bJNRRDIsSorted As Boolean
    Public intJNRRDIsSortedColumn As Integer = CInt(GetSetting(gsAppName, gsAppProgramName, "IsSortedColumn", 0))
    Public strJNRRDIsSortedDirection As String = ""

#End Region

#Region "Private RDD Variables"

    ''' <summary>
    ''' Path.Combine joins the app data folder with a relative path that includes a subfolder,
    ''' giving the full path of the CSV file.
    ''' </summary>
    Private strCSVFileLocation As String = IO.Path.Combine(gAppDataFolder, "Report Runner Detail\jnRRDCVSLayout.Csv")

#End Region

    ''' <summary>
    ''' InitializeComponent runs after all the field initializers above.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally block means the base Dispose still runs even if disposing the components
        ' throws.
        Try
            ' Components are disposed only when disposing is True, meaning Dispose was called
            ' explicitly rather than from a finalizer, and only if the container exists.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
