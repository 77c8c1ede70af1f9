' Holds a job form's toolbar buttons and library controls, plus the per-job state kept between
' events: report and burst objects, record-selection and formula strings, and a set of Boolean
' flags. The constructor only calls InitializeComponent, so each field starts from its initializer
' value whenever a new form is created.
Imports System.Windows.Forms
Imports Microsoft.Win32.TaskScheduler
Imports CrystalDecisions.Shared
Imports CrystalDecisions.CrystalReports.Engine
Imports System.Data
Imports System.Data.SqlClient
Imports System.ComponentModel
Imports Report_Runner.frmMain
Imports DevComponents.DotNetBar
Imports DevComponents.DotNetBar.SuperGrid
Imports CrystalDecisions.ReportSource
Imports System.Drawing.Drawing2D
Imports System.Drawing.Printing
Imports System.Web.HttpUtility
Imports System.Security.Cryptography
Imports System.Security.Cryptography.X509Certificates
Imports System.Net.Security
Imports System.Net.Http
Imports System.Net.Http.Headers
Imports Newtonsoft.Json
Imports Report_Runner.NEWSXModule

Imports Chilkat
Imports System.Data.Odbc
Imports jnWindowsControlsLibrary

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmJob
    Inherits DevComponents.DotNetBar.Office2007Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' These items are declared WithEvents, so any method with a Handles clause on them is wired to
    ''' their events automatically; assigning a new object to a field moves those handlers to it.
    ''' </summary>
    Friend WithEvents ButtonItemClone5 As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents ButtonItemClone10 As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents ButtonItemClone25 As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents ButtonItemClone50 As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents JnButtonBurstingParametersDefault As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents JnButtonBurstingParametersRefresh As DevComponents.DotNetBar.ButtonItem
    Friend WithEvents JnLabelv20 As jnWindowsControlsLibrary.jnLabelControl
    Friend WithEvents JnButtonMoreFTPSettings As jnWindowsControlsLibrary.jnButtonControl
    Friend WithEvents JnLabelFTPOptions As jnWindowsControlsLibrary.jnLabelControl
    Friend WithEvents JnButtonHideShowSwap As jnWindowsControlsLibrary.jnButtonControl
    Friend WithEvents JnButtonCreateToken As jnWindowsControlsLibrary.jnButtonControl
    Friend WithEvents JnButtonChooseJSON As jnWindowsControlsLibrary.jnButtonControl

    ''' <summary>
    ''' The Integer 0 in a Boolean initializer converts to False, so this flag and every flag below
    ''' initialised with 0 start as False.
    ''' </summary>
    Friend bInstanceOutput As Boolean = 0
    Friend strInstanceDirectory As String = ""
    Friend strInstanceNamingFormat As String = ""
    ''' <summary>
    ''' This count is stored as a string, so any code that uses "30" as a number has to convert it
    ''' first.
    ''' </summary>
    Friend strInstanceRetainingCount As String = "30"
    Dim iButtonSaveFTPTwitterButtonStart As Integer = 0
    ''' <summary>
    ''' This field stays Nothing until a report is assigned, so callers must check for Nothing
    ''' before using it.
    ''' </summary>
    Public cryJobRpt As ReportDocument = Nothing
    Friend strReportRunnerNetSupportURL As String = "https://www.reportrunner.com/net-support/"
    ''' <summary>
    ''' The table and the view are both Nothing until something assigns them.
    ''' </summary>
    Public XMLBurstDataTable As DataTable
    Public jnBurstDataView As DataView
    Public intTabAdvancedDataControlHeightForSpacing As Integer = 0
    Dim bIsLoadingDropDowns As Boolean = 0
    Public strRecordSelection As String = ""
    Public bReportAnalyzed As Boolean = 0
    Public bBindingComplete As Boolean = 0
    Public strBurstRSFile As String = ""
    Public bIsReportDirectory As Boolean = 0
    Public bIsNew As Boolean = 0
    Public bFormAnalysisRunning As Boolean = 0
    Public bBrowseOnce As Boolean = 0
    Friend bBurstSettingsSet As Boolean = 0
    Public strLastButton As String = ""
    Public bDiffParameters As Boolean = 0
    Public bParametersHaveBeenSetForViewing As Boolean = 0
    Public bAdvancedTablesSet As Boolean = 0
    Friend bMustSelectNotificationReportOnly As Boolean = 0
    Friend strFormulasFoundInReport As String = ""
    Friend strFormulaValuesFoundInReport As String = ""
    Dim bRecordSelectionChecked As Boolean = 0
    ''' <summary>
    ''' These fields start empty, and because they are declared with Dim at class level they are
    ''' Private to this class.
    ''' </summary>
    Dim strSPOnline_FedAuth As String = ""
    Dim strSPOnline_rtFa As String = ""

    ''' <summary>
    ''' Field initializers run before this body, so InitializeComponent sees the default values
    ''' above.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub
End Class
