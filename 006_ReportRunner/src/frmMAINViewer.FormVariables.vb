' Holds the shared state of the report viewer form: user and enterprise account values, report
' list collections, saved progress and status values, tree-browsing position, display flags and
' language choice, plus the constructor and disposal. The other partial parts of the form read and
' write these fields. Every initializer here runs when the form is constructed and before
' InitializeComponent, so settings-derived values reflect the settings at that moment.
Option Infer Off
Option Strict On
Option Explicit On

Imports System.Security.Principal
Imports System.Management
Imports DevComponents
Imports DevComponents.AdvTree
Imports DevComponents.DotNetBar
Imports CrystalDecisions.CrystalReports
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared

Partial Public Class frmMAINViewer
    Inherits Office2007RibbonForm

#Region "Form-Level Variables"

    Friend strFirstName As String = ""
    Friend strLastName As String = ""
    Friend strEmailAddress As String = ""
    Friend strEnterpriseUserReportTags As String = "Default"

    Friend strEnterpriseHideLeft As String = "" '10/24/2009 - added for ENTERPRISE HIDE
    Friend strEnterpriseHideRight As String = "" '10/24/2009 - added for ENTERPRISE HIDE
    Friend strEnterpriseHideBottom As String = "" '10/24/2009 - added for ENTERPRISE HIDE

    Friend strEnterpriseID As String = "ruser"
    Friend strEnterprisePassword As String = ""

    Private XMLReportsDataFile As String = ""

    Private aArrayListTypes As New System.Collections.ArrayList
    Private aArrayListReports As New System.Collections.ArrayList

    Public intProgressBarMinSAVE As Integer = 0
    Public intProgressBarMaxSAVE As Integer = 0
    Public intProgressBarCurrentValueSAVE As Integer = 0
    Public strStatusBarMessageSAVE As String = ""
    Public strStatusBarTagSAVE As String = ""

    ''' <summary>
    ''' Captured once at construction from the application's startup folder.
    ''' </summary>
    Dim strHighPath As String = System.Windows.Forms.Application.StartupPath()

    Public strReportFileNameExtension As String = ".rpt"
    Public strReportFileNameExtension2 As String = ".fr"

    Private strTreeStartingDirectory As String = ""
    Private intTreeStartingDirectory As Integer = 0
    Private intTreeStartingDirectoriesCount As Integer = 0

    Private bColorPopupShowing As Boolean = False
    Private bViewerStartupComplete As Boolean = False
    ''' <summary>
    ''' Inverts the saved setting: customization switched on in My.Settings gives False, meaning the
    ''' style and color options are not hidden.
    ''' </summary>
    Public bHideStyleAndColorCustomization As Boolean = If(My.Settings.bStyleAndColorCustomizationON = True, False, True)

    ''' <summary>
    ''' Copies the module's Boolean once at construction, so later changes to
    ''' modDatabaseOperations.bShowAllDirectories are not seen by this form unless the field is
    ''' reassigned.
    ''' </summary>
    Private bShowAllDirectories As Boolean = modDatabaseOperations.bShowAllDirectories
    Public strCommentsColumnOn As String = ""
    Public strCommentsColumnHeader As String = ""
    Public strCommentsColumnContent As String = ""

    Private strLastDirectorySubmittedForAnalysis As String = ""

    Private strSearchForReport As String = ""

    Private bForceEnd As Boolean = False

#End Region

    Public strLanguageSelected As String = ""
    Private aArrayListFavorites As New ArrayList

    'Required by the Windows Form Designer

    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally block guarantees the base form is disposed even if disposing the component
        ' container throws.
        Try
            ' When disposing is False the call comes from finalization, so managed components are
            ' left untouched.
            If disposing Then
                If Not (components Is Nothing) Then
                    components.Dispose()
                End If
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
