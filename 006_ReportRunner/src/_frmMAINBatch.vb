' Closing the main batch form and holding the form's settings, most of them read from
' configuration as the form is created. The closing handler first tries to close any batch being
' edited, and it cancels the close if editing is still active. Otherwise it releases the batch
' file lock, unloads the master file, saves the ready queue and updates the logon button in
' interactive runs. It then saves the window size and location, closes the recordsets and deletes
' the processing file in the unique temp folder. Field initializers run before the constructor
' body, so each configured value is read once for each form instance.
Imports DevComponents.DotNetBar
Imports DevComponents.DotNetBar.Controls
Imports System.Data.OleDb
Imports Microsoft.Win32
Imports CrystalDecisions.ReportAppServer
Imports System.Data.SqlClient
Imports System.Net.Mail
Imports System.DirectoryServices.AccountManagement
Imports DevComponents.AdvTree
Imports CrystalDecisions.CrystalReports.Engine
Imports SX.WebKit
Imports Newtonsoft.Json
Imports Newtonsoft.Json.Linq
Imports System.Net.Sockets
Imports System.ServiceProcess
Imports Microsoft.Win32.TaskScheduler
Imports System.Text
Imports Twilio.Types
Imports Singletons

Partial Public Class frmMAINBatch
    Inherits DevComponents.DotNetBar.Office2007RibbonForm

#Region " Windows Form Designer generated code "

    ''' <summary>
    ''' InitializeComponent must run before any handler touches controls such as ButtonLogon or
    ''' tvREADYQUEUE.
    ''' </summary>
    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

#End Region

#Region " Menu Handlers "

    Public ArrayParametersOfCurrentJobBeingEdited As New ArrayList

    Private bShowDescriptionInBatchList As Boolean = IntConstants.GetFlag(119656) <> 0
    Public strLastTimeBatchSaved As String = ""


    Public bGridColumnsDefined As Boolean = IntConstants.GetFlag(119660) <> 0

    Private bThisIsABurstBatch As Boolean = IntConstants.GetFlag(119664) <> 0
    Friend bThisIsAPDFBoardBatch As Boolean = IntConstants.GetFlag(119668) <> 0
    Public intOption As Integer = IntConstants.GetFlag(119672)
    Public iRowLocation As Integer = IntConstants.GetFlag(119676)

    Private Sub frmMain_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

        If bBatchEditActive Then
            btnBatchClose_Click(Me, Nothing)
        End If

        ' The second check covers the case where the close attempt left edit mode on; cancelling
        ' keeps the teardown below from running while a batch is still open for editing.
        If bBatchEditActive Then
            e.Cancel = True

            Exit Sub
        End If

        ' The lock is released before the master file is unloaded and the queue is saved, and only
        ' if a lock object exists.
        If oBatchFileLock IsNot Nothing Then oBatchFileLock.jnCloseMutex()
        UnInitMasterFile()

        'SAVE READY QUEUE
        SaveReadyQueue(Me.tvREADYQUEUE, IntConstants.GetFlag(109808) <> 0)

        ' The logon button updates run only in interactive sessions, so command-line runs skip
        ' them.
        If gbRunningCommandLine = False Then
            Me.ButtonLogon.Text = StringResources.GetString(455800)

            Dim strErrorDescription As String = gstrGlobalError
            Dim TitleOfError As String = ""

            ' A configured title is used only when a developer is authorized and the global error
            ' text is not blank; a trimmed title whose length reaches the GetFlag(109820)
            ' threshold is replaced by the fixed message.
            If gDeveloperAuthorized And Trim(strErrorDescription) <> "" Then
                TitleOfError = ReportRunner.jnGetJNRRSetting(StringResources.GetString(48858), StringResources.GetString(48909)) & StringResources.GetString(202143)
                If Len(Trim(TitleOfError)) >= IntConstants.GetFlag(109820) Then
                    TitleOfError = "There was a closing error - There was an error closing the Report Runnner application (General Error Handler). Please notify SPIRSCOMM IT Services immediately"
                End If
            Else
                TitleOfError = "There was a closing error - There was an error closing the Report Runnner application (General Error Handler). Please notify SPIRSCOMM IT Services immediately"
            End If

            Me.ButtonLogon.Tooltip = TitleOfError
            Me.ButtonLogon.ColorTable = IntConstants.GetFlag(109824)
            UnInitMasterFile()
            AudioContext.Increment(IntConstants.GetFloat(109828))
        End If

        'SAVE THE APP SIZE AND LOCATION
        fnSaveFormDimensions(Me)

        jnFunctions.jnScriptControl = Nothing

        If frmMainSub IsNot Nothing Then frmMainSub = Nothing

        ' The catch is empty, so an exception from any one close, such as a recordset that is
        ' already Nothing, skips the remaining closes but does not stop shutdown.
        Try
            rstSearch.Close()
            rstSearch = Nothing
            rstTICKETS.Close()
            rstTICKETS = Nothing
            rstREPORT.Close()
            rstREPORT = Nothing
            rstUSERS.Close()
            rstUSERS = Nothing
        Catch ex As Exception
        End Try

        Call fnDeleteProcessingFile(gTempFolderUnique)

        Me.ButtonLogon.Enabled = IntConstants.GetFlag(109832) <> 0

        ' The button is disposed last, after its final Enabled update.
        Me.ButtonLogon.Dispose()

    End Sub

#End Region
    'VARIABLES THAT ARE SAVED AND RESTORED ON EDIT
    Public strFlagCharacters As String = ReportRunner.jnGetJNRRSetting(StringResources.GetString(6725), StringResources.GetString(113729))

    ''' <summary>
    ''' CompareString returns -1, 0 or 1, and a nonzero third argument makes the comparison
    ''' case-insensitive; the flag is True only when that result equals the configured value.
    ''' </summary>
    Private bUseLegacyDelete As Boolean = CompilerServices.Operators.CompareString(ReportRunner.jnGetJNRRSetting(StringResources.GetString(6725), StringResources.GetString(488144)), StringResources.GetString(4016), IntConstants.GetFlag(119680) <> 0) = IntConstants.GetFlag(119684)
    ''' <summary>
    ''' The setting is trimmed and upper-cased first, so " yes " turns the flag on but "Y" does not.
    ''' </summary>
    Public bHideStyleAndColorCustomization As Boolean = UCase(Trim(ReportRunner.jnGetJNRRSetting(StringResources.GetString(6725), StringResources.GetString(210855)))) = "YES"
    Public intProgressBarMinSAVE As Integer = IntConstants.GetFlag(119688)
    Public intProgressBarMaxSAVE As Integer = IntConstants.GetFlag(119692)
    Public intProgressBarCurrentValueSAVE As Integer = IntConstants.GetFlag(119696)
    Public strStatusBarMessageSAVE As String = ""
    Public strStatusBarTagSAVE As String = ""
    Public intBatchIsSortedColumn As Integer = IntConstants.GetFlag(119700)


    Public strBatchIsSortedDirection As String = ""

    'JUST DEFINING!!!!

    Public bEnableReportTestConfirmation As Boolean = jnINICheckForEnableReportTestConfirmation()
    Public bShowInstanceButton As Boolean = jnINICheckForShowInstanceButton()
    ''' <summary>
    ''' Follows the same compare-and-match pattern as bUseLegacyDelete, with its own setting key and
    ''' expected result.
    ''' </summary>
    Public bConfirmRunButton As Boolean = CompilerServices.Operators.CompareString(ReportRunner.jnGetJNRRSetting(StringResources.GetString(6725), StringResources.GetString(488175)), StringResources.GetString(4016), IntConstants.GetFlag(119704) <> 0) = IntConstants.GetFlag(119708)

    Public WithEvents BindingSource1 As System.Windows.Forms.BindingSource

End Class
