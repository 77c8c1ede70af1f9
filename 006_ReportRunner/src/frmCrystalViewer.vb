' Holds the designer-side half of a form that hosts a Crystal Reports viewer, with its buttons,
' status label, auto-close checkbox, and timers for auto-closing and auto-refreshing. The
' constructor builds the controls, and Dispose releases the designer's component container before
' the base form. The fields keep per-window state such as a minutes-and-seconds pair, zoom values,
' clipboard text and flags. Several flags take their starting value from settings on frmMain.
Imports DevComponents.DotNetBar.Controls
Imports System.Windows.Forms
Imports System.ComponentModel
Imports System.Threading
Imports scrn = System.Windows.Forms.Screen
Imports System.Runtime.InteropServices
Imports jnWindowsControlsLibrary
Imports CrystalDecisions.CrystalReports.Engine
Imports formsSwitch = System.Windows.Forms.SendKeys
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmCrystalViewer
    Inherits DevComponents.DotNetBar.Office2007Form

    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Try/Finally makes the base Dispose run even if disposing the component container throws.
        Try
            ' Managed components are released only on explicit disposal; the finalizer path
            ' (disposing False) skips them.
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
    ''' WithEvents lets Handles clauses elsewhere in the class bind handlers to these controls.
    ''' </summary>
    Friend WithEvents Panel1Bottom As System.Windows.Forms.Panel
    Friend WithEvents JnButtonCloseViewer As jnWindowsControlsLibrary.jnButtonControl
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents TimerAutoCloseReport As System.Windows.Forms.Timer
    Friend WithEvents lblStatus As DevComponents.DotNetBar.LabelX
    Friend WithEvents CheckBoxAutoClose As DevComponents.DotNetBar.Controls.CheckBoxX
    Friend WithEvents CrystalReportViewer As CrystalDecisions.Windows.Forms.CrystalReportViewer
    Friend WithEvents JnButtonEmail As jnWindowsControlsLibrary.jnButtonControl
    Friend WithEvents JnButtonCopyToClipboard As jnWindowsControlsLibrary.jnButtonControl
    Friend WithEvents JnButtonCopyReportData As jnWindowsControlsLibrary.jnButtonControl
    Friend WithEvents JnButtonEZPrint As jnWindowsControlsLibrary.jnButtonControl
    Friend WithEvents TimerAutoRefreshReport As System.Windows.Forms.Timer
    Friend WithEvents JnButtonAlerts As jnWindowsControlsLibrary.jnButtonControl
    Friend WithEvents JnButtonAlternateExport As jnWindowsControlsLibrary.jnButtonControl
    Friend WithEvents LabelWindowSpecs As System.Windows.Forms.Label
    Friend WithEvents ReflectionImage1 As DevComponents.DotNetBar.Controls.ReflectionImage

    ''' <summary>
    ''' Start values for the minutes-and-seconds pair, 45 and 0, are kept apart from intMinutes and
    ''' intSeconds below.
    ''' </summary>
    Dim intMinutesInit As Integer = 45
    Dim intSecondsInit As Integer = 0
    Dim intTimerInterval As Integer = 1000
    Friend intMinutes As Integer
    Friend intSeconds As Integer
    Friend bCloseButtonPressed As Boolean = False
    Dim strClipboard As String = ""
    ''' <summary>
    ''' Field initializers run before the constructor body, so these frmMain settings are read once
    ''' per window; a later change on frmMain does not reach an already open viewer.
    ''' </summary>
    Dim bEnableClickAndCopyToClipboard As Boolean = frmMain.bEnableClickAndCopyToClipboard
    Dim bEnableViewerRightClickAutoRefresh As Boolean = frmMain.bEnableViewerRightClickAutoRefresh
    Dim bHideViewerToolBarOnMaximize As Boolean = frmMain.bHideViewerToolBarOnMaximize
    Dim bHideViewerStatusBarOnMaximize As Boolean = frmMain.bHideViewerStatusBarOnMaximize
    Dim bControlKeyIsDown As Boolean = False
    Dim intZoomValue As Integer = 0
    Dim strPreviousTempFileForBuzzerCheck As String = ""
    Dim bLoadingCrystalViewer As Boolean = False
    Dim strShowAlerts As String = frmMain.strShowAlerts
    Dim strRefreshMinutesStaticAmount As String = ""
    Friend intZoomValueSaved As Integer = 0
    Dim bZoomValueChanged As Boolean = False
    Friend intEnableAutoCloseViewerWindowsAtHowManyMinutes As Integer = 0
    ''' <summary>
    ''' Friend, so other code in the assembly can change it for this window after construction.
    ''' </summary>
    Friend bSuppressParameterRefreshPrompt As Boolean = frmMain.bSuppressParameterRefreshPrompt
End Class
