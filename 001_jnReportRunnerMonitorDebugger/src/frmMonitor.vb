' Declares the controls and private state of a DevComponents Office2007Form window, as one part of
' a partial class whose other parts supply layout and behavior. The controls come in repeated
' groups of panels and labels: fourteen numbered job groups, a physical memory group and a CPU
' group, plus grids, buttons and a slider. Each control is declared WithEvents, so handlers in the
' class can attach to it with Handles clauses. The private fields hold system figures: sizes as
' ULong, percentages as Integer and processor details as String, along with an initialization flag
' and a mouse position. Importing classes such as Pen, SystemColors, Brushes, SystemBrushes,
' Marshal and Environment lets the class's code use their shared members without qualifying them.
Imports System.Management
Imports System.Runtime.InteropServices
Imports System.Threading
Imports System.Drawing.Pen
Imports System.Drawing.SystemColors
Imports System.Drawing.Brushes
Imports System.Drawing.SystemBrushes
Imports System.Windows.Forms.VisualStyles.VisualStyleElement.ToolBar
Imports System.Runtime.InteropServices.Marshal
Imports System.Runtime.InteropServices.ComTypes
Imports System.Environment
Imports System.ServiceProcess

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmMonitor
    Inherits DevComponents.DotNetBar.Office2007Form

    'Required by the Windows Form Designer

    Friend WithEvents Panel43 As System.Windows.Forms.Panel
    ''' <summary>
    ''' Job groups are declared from Job14 down to Job1, with numbered plain panels mixed in. Every
    ''' group from 1 to 14 has one PanelMeterJobNLoad panel and one LabelJobNLoad label, so adding a
    ''' job group means adding both fields.
    ''' </summary>
    Friend WithEvents PanelMeterJob14Load As System.Windows.Forms.Panel
    Friend WithEvents LabelJob14Load As System.Windows.Forms.Label
    Friend WithEvents Panel45 As System.Windows.Forms.Panel
    Friend WithEvents Panel46 As System.Windows.Forms.Panel
    Friend WithEvents PanelMeterJob13Load As System.Windows.Forms.Panel
    Friend WithEvents LabelJob13Load As System.Windows.Forms.Label
    Friend WithEvents Panel48 As System.Windows.Forms.Panel
    Friend WithEvents Panel49 As System.Windows.Forms.Panel
    Friend WithEvents PanelMeterJob12Load As System.Windows.Forms.Panel
    Friend WithEvents LabelJob12Load As System.Windows.Forms.Label
    Friend WithEvents Panel51 As System.Windows.Forms.Panel
    Friend WithEvents Panel52 As System.Windows.Forms.Panel
    ''' <summary>
    ''' In the Job11 and Job1 groups the label comes before the meter panel. Field declaration order
    ''' alone does not place or stack the controls on the form.
    ''' </summary>
    Friend WithEvents LabelJob11Load As System.Windows.Forms.Label
    Friend WithEvents Panel53 As System.Windows.Forms.Panel
    Friend WithEvents PanelMeterJob11Load As System.Windows.Forms.Panel
    Friend WithEvents Panel17 As System.Windows.Forms.Panel
    Friend WithEvents PanelMeterJob10Load As System.Windows.Forms.Panel
    Friend WithEvents LabelJob10Load As System.Windows.Forms.Label
    Friend WithEvents Panel21 As System.Windows.Forms.Panel
    Friend WithEvents Panel22 As System.Windows.Forms.Panel
    Friend WithEvents PanelMeterJob9Load As System.Windows.Forms.Panel
    Friend WithEvents LabelJob9Load As System.Windows.Forms.Label
    Friend WithEvents Panel24 As System.Windows.Forms.Panel
    Friend WithEvents Panel9 As System.Windows.Forms.Panel
    Friend WithEvents PanelMeterJob8Load As System.Windows.Forms.Panel
    Friend WithEvents LabelJob8Load As System.Windows.Forms.Label
    Friend WithEvents Panel19 As System.Windows.Forms.Panel
    Friend WithEvents Panel15 As System.Windows.Forms.Panel
    Friend WithEvents PanelMeterJob7Load As System.Windows.Forms.Panel
    Friend WithEvents LabelJob7Load As System.Windows.Forms.Label
    Friend WithEvents Panel18 As System.Windows.Forms.Panel
    Friend WithEvents Panel5 As System.Windows.Forms.Panel
    Friend WithEvents PanelMeterJob6Load As System.Windows.Forms.Panel
    Friend WithEvents LabelJob6Load As System.Windows.Forms.Label
    Friend WithEvents Panel12 As System.Windows.Forms.Panel
    Friend WithEvents Panel14 As System.Windows.Forms.Panel
    Friend WithEvents PanelMeterJob5Load As System.Windows.Forms.Panel
    Friend WithEvents LabelJob5Load As System.Windows.Forms.Label
    Friend WithEvents Panel16 As System.Windows.Forms.Panel
    Friend WithEvents Panel11 As System.Windows.Forms.Panel
    Friend WithEvents PanelMeterJob4Load As System.Windows.Forms.Panel
    Friend WithEvents LabelJob4Load As System.Windows.Forms.Label
    Friend WithEvents Panel13 As System.Windows.Forms.Panel
    Friend WithEvents Panel8 As System.Windows.Forms.Panel
    Friend WithEvents PanelMeterJob3Load As System.Windows.Forms.Panel
    Friend WithEvents LabelJob3Load As System.Windows.Forms.Label
    Friend WithEvents Panel10 As System.Windows.Forms.Panel
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents PanelMeterJob2Load As System.Windows.Forms.Panel
    Friend WithEvents LabelJob2Load As System.Windows.Forms.Label
    Friend WithEvents Panel7 As System.Windows.Forms.Panel
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents LabelJob1Load As System.Windows.Forms.Label
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Friend WithEvents PanelMeterJob1Load As System.Windows.Forms.Panel
    ''' <summary>
    ''' The used physical memory group repeats the job pattern of a meter panel and a label, and
    ''' adds a separate background panel.
    ''' </summary>
    Friend WithEvents GroupBoxMeterUsedPhysicalMemory As System.Windows.Forms.GroupBox
    Friend WithEvents PanelUsedPhysicalMemory As System.Windows.Forms.Panel
    Friend WithEvents PanelMeterUsedPhysicalMemory As System.Windows.Forms.Panel
    Friend WithEvents LabelUsedPhysicalMemory As System.Windows.Forms.Label
    Friend WithEvents PanelMeterUsedPhysicalMemoryBackground As System.Windows.Forms.Panel
    ''' <summary>
    ''' The CPU group declares one load panel, one meter panel and one label, plus a background
    ''' panel.
    ''' </summary>
    Friend WithEvents GroupBoxCPUsLoad As System.Windows.Forms.GroupBox
    Friend WithEvents PanelCpu1Load As System.Windows.Forms.Panel
    Friend WithEvents PanelMeterCpu1Load As System.Windows.Forms.Panel
    Friend WithEvents LabelCpu1Load As System.Windows.Forms.Label
    Friend WithEvents PanelMeterCpu0LoadBackground As System.Windows.Forms.Panel
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents TextBoxReportRunnerInfo As System.Windows.Forms.TextBox
    Friend WithEvents StyleManager1 As DevComponents.DotNetBar.StyleManager
    Friend WithEvents LabelBackground As System.Windows.Forms.Label
    Friend WithEvents LabelBackgroundScheduler As System.Windows.Forms.Label
    Friend WithEvents LabelBackgroundViewerAnalysis As System.Windows.Forms.Label
    Friend WithEvents LabelBackgroundBatchAnalysis As System.Windows.Forms.Label
    Friend WithEvents LabelEventServerTitle As System.Windows.Forms.Label
    Friend WithEvents LabelEventServerLogDirectory As System.Windows.Forms.Label
    ''' <summary>
    ''' These buttons use the jnButtonControl type from jnWindowsControlsLibrary, while the rule-log
    ''' entries that follow are DevComponents ButtonItem objects, so the two kinds expose different
    ''' members.
    ''' </summary>
    Friend WithEvents JnButtonControl3 As jnWindowsControlsLibrary.jnButtonControl
    Friend WithEvents LabelBackgroundEventServer As System.Windows.Forms.Label
    Friend WithEvents ButtonItemFileRuleLogs As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents ButtonItemMailRuleLogs As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents ButtonItemSQLRuleLogs As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents LabelPleaseWaitProcess As System.Windows.Forms.Label
    ''' <summary>
    ''' The grid columns are fields, so code can reach them by name instead of by index into a
    ''' grid's column collection.
    ''' </summary>
    Friend WithEvents DataGridViewTextBoxColumn1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ResultES As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn4 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents JnButtonRefreshViewer As jnWindowsControlsLibrary.jnButtonControl
    Friend WithEvents LabelPleaseWaitViewer As System.Windows.Forms.Label
    Friend WithEvents CheckBoxViewerShowNonZero As System.Windows.Forms.CheckBox
    Friend WithEvents jnDataGridViewer As DevComponents.DotNetBar.Controls.DataGridViewX
    Friend WithEvents labelAboveViewerProfileGrid As System.Windows.Forms.Label
    Friend WithEvents ProgressBarViewer As System.Windows.Forms.ProgressBar
    Friend WithEvents LabelViewerTitle As System.Windows.Forms.Label
    Friend WithEvents DataGridViewTextBoxColumn2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn3 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn5 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents JnButtonEventViewer As jnWindowsControlsLibrary.jnButtonControl
    Friend WithEvents JnButtonServices As jnWindowsControlsLibrary.jnButtonControl
    Friend WithEvents LabelX1 As DevComponents.DotNetBar.LabelX
    ''' <summary>
    ''' The slider is the only DevComponents Slider on the form.
    ''' </summary>
    Friend WithEvents Slider1TimerValue As DevComponents.DotNetBar.Controls.Slider


    ''' <summary>
    ''' Sizes use ULong, an unsigned 64-bit type. If a size is held in bytes, 8 GB is 8,589,934,592,
    ''' which is beyond both Integer and UInteger.
    ''' </summary>
    Private _AvailablePageFileSize As ULong
    Private _AvailablePhysicalMemory As ULong
    ''' <summary>
    ''' The processor details are kept as text, so arithmetic or comparisons on speeds or cache
    ''' sizes need a conversion first.
    ''' </summary>
    Private _CPUAddressWidth As String
    Private _CPUDescription As String
    Private _CPUFSBSpeed As String
    Private _CPUL2CacheSize As String
    Private _CPUL2CacheSpeed As String
    ''' <summary>
    ''' Per-processor load has storage for only two processors, whatever value _CPUNumberOfCPUs
    ''' later holds.
    ''' </summary>
    Private _CPU0LoadPercentage As Integer
    Private _CPU1LoadPercentage As Integer
    Private _CPUManufacturer As String
    Private _CPUName As String
    Private _CPUNumberOfCPUs As Integer
    Private _CPUSocket As String
    Private _CPUSpeed As String
    ''' <summary>
    ''' A Boolean field starts as False, so code that checks this flag sees False until something
    ''' sets it.
    ''' </summary>
    Private _Initialized As Boolean
    ''' <summary>
    ''' An Integer field starts at 0, which is the value seen on the first comparison if nothing is
    ''' assigned before it.
    ''' </summary>
    Private _LastPcent As Integer   'Previous CPU used value
    ''' <summary>
    ''' Point is a structure, so this field starts at (0, 0) and assigning it copies the
    ''' coordinates.
    ''' </summary>
    Private _MousePosition As Point
    ''' <summary>
    ''' Single is a single-precision floating type, so a version number stored here can carry a
    ''' fractional part.
    ''' </summary>
    Private _OperatingSystemMajorVersion As Single
    ''' <summary>
    ''' The free and used percentages are separate fields. Free at 37 gives used at 63 only if code
    ''' updates both together.
    ''' </summary>
    Private _PercentFreePhysicalMemory As Integer
    Private _PercentPhysicalMemoryUsed As Integer
    Private _PercentUsedPage As Integer
    ''' <summary>
    ''' Deriving a used amount as total minus available in ULong requires available to be no greater
    ''' than total. An unsigned result cannot go negative, and with default overflow checking it
    ''' throws OverflowException.
    ''' </summary>
    Private _TotalPageFileSize As ULong
    Private _TotalPhysicalMemory As ULong

End Class
