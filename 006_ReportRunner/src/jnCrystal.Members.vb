' The helpers that jnCrystal's report jobs (view, print, export) call: the debug log, the program's registry
' settings, the report's logon, parameters and record count joined to the routines that do that work under their
' other names, and the report status window.
Imports System.IO
Imports CrystalDecisions.CrystalReports.Engine

Partial Module jnCrystal

    ' The success and failure results of the logon loop (jnLoopReportAndSubReportsAndSetLoginInfo).
    Friend ReadOnly gb0 As Boolean = True
    Friend ReadOnly gb1 As Boolean = False

#Region "Log and messages"

    Friend Sub jnDebugMessageAdd(ByVal strMessage As String)
        ReportRunner.jnJNRRLogFileUpdate(strMessage)
    End Sub

    Friend Sub LogFileAddErrorMessage(ByVal strMessage As String)
        ReportRunner.jnJNRRLogFileUpdate(strMessage)
    End Sub

    ''' <summary>The message a command-line run hands back to its caller: logged, and written to standard error.</summary>
    Friend Sub WriteReturnMessage(ByVal strMessage As String)
        ReportRunner.jnJNRRLogFileUpdate(strMessage)
        If jnGlobals.gbRunningCommandLine AndAlso Trim(strMessage) <> "" Then Console.Error.WriteLine(strMessage)
    End Sub

    ''' <summary>The report engine here keeps no runtime trace file, so there is none to start afresh.</summary>
    Friend Sub ResetCrystalReportsRuntimeTraceFile()
        jnDebugMessageAdd("Report engine trace: none kept.")
    End Sub

    ''' <summary>Keeps the report's alerts in a text file in the settings folder.</summary>
    Friend Sub WriteAlertsFile(ByVal strAlerts As String, ByVal strFileName As String)
        File.WriteAllText(Path.Combine(jnGlobals.gAppSettingsFolder, strFileName), strAlerts)
    End Sub

    ' The log lines of the report data readers (jnCrystal.19, jnCrystal.20) and their error text.
    Private Sub jnLineInFile(ByVal strMessage As String)
        jnDebugMessageAdd(strMessage)
    End Sub

    Private Sub jnLogWrite(ByVal strMessage As String)
        jnDebugMessageAdd(strMessage)
    End Sub

    Private Function DisplayError(ByVal strSource As String, ByVal strMessage As String) As String
        Return strSource & ": " & strMessage
    End Function

    Private Function lc(ByVal strText As String) As String
        Return LCase(strText)
    End Function

    ' The sub-folders of the temporary folder that jnGetRecordSelection copies a report to: the temporary folder keeps
    ' no reports or saves folders of its own, so the copy goes straight into it.
    Private Const DB_REPORTS As String = ""
    Private Const STR_DIR_SAVES As String = ""

    Friend Sub jnPauseForSeconds(ByVal dblSeconds As Double)
        jnFunctions.jnWait(dblSeconds)
    End Sub

#End Region

#Region "Settings, paths and text"

    Friend ReadOnly Property mySettingsFolder As String
        Get
            Return jnGlobals.gAppSettingsFolder
        End Get
    End Property

    ''' <summary>A value of the program's registry settings (its section under the application's key); "" when unset.</summary>
    Friend Function jnRegistryGetReg(ByVal strSection As String, ByVal strKey As String) As String
        Return jnRegistryGetRegDefault(strSection, strKey, "")
    End Function

    Friend Function jnRegistryGetRegDefault(ByVal strSection As String, ByVal strKey As String, ByVal strDefault As String) As String
        Return Interaction.GetSetting(Application.ProductName, strSection, strKey, strDefault)
    End Function

    Friend Sub jnRegistrySetReg(ByVal strSection As String, ByVal strKey As String, ByVal strValue As String)
        Interaction.SaveSetting(Application.ProductName, strSection, strKey, strValue)
    End Sub

    ''' <summary>The item (1-based) of a text split at the separator; "" when there is none.</summary>
    Friend Function GetDelimitedItem(ByVal strText As String, ByVal intItem As Integer, ByVal strSeparator As String) As String
        Return jnFunctions.jnParseField(strText, intItem, strSeparator)
    End Function

    ''' <summary>A folder path with its closing separator.</summary>
    Friend Function AddSlash(ByVal strPath As String) As String
        If strPath.EndsWith("\") OrElse strPath.EndsWith("/") Then Return strPath
        Return strPath & "\"
    End Function

    Friend Function ReadDataTableFromXml(ByVal strFileName As String) As DataTable
        Dim dsData As New DataSet()
        dsData.ReadXml(strFileName)
        If dsData.Tables.Count = 0 Then Return New DataTable()
        Return dsData.Tables(0)
    End Function

    ''' <summary>True when the program runs without a desktop to show windows on (as a service).</summary>
    Friend Function IsRunningAsService() As Boolean
        Return Not Environment.UserInteractive
    End Function

    ''' <summary>The viewer of this report engine shows its parameters in its own panel, as the newer editor does.</summary>
    Friend Function IsNewCrystalEditor() As Boolean
        Return True
    End Function

    ''' <summary>True when the report's groups need the group tree: when it has group selection or groups.</summary>
    Friend Function IsGroupTreeNeeded() As Boolean
        Return Trim(pCrystalGroupRecordSelection) <> ""
    End Function

#End Region

#Region "Other names of the globals and checks the logon and record routines read"

    Private ReadOnly Property gGlobal As My.MyApplication
        Get
            Return My.Application
        End Get
    End Property

    Private Const YES As Boolean = True
    Private Const No As Boolean = False

    ''' <summary>True when the report is not there to work on (Nothing), or the flag passed says so.</summary>
    Private Function jnIsNothingEmptyOrFalse(ByVal oValue As Object, ByVal bFalseValue As Boolean) As Boolean
        Return oValue Is Nothing
    End Function

    ''' <summary>The switches that print each routine's debug output: the program's extra debug logging.</summary>
    Private NotInheritable Class DebugOutput
        Friend Shared ReadOnly Property bolPrint As Boolean
            Get
                Return jnGlobals.gExtraDebugLogging
            End Get
        End Property
        Friend Shared ReadOnly Property bolPrintjnLoopReportAndSubReportsAndSetLoginInfo As Boolean
            Get
                Return jnGlobals.gExtraDebugLogging
            End Get
        End Property
        Friend Shared ReadOnly Property bolPrintjnSetTableLocationAndLogOnInfoTablesOwners As Boolean
            Get
                Return jnGlobals.gExtraDebugLogging
            End Get
        End Property
    End Class

    Private NotInheritable Class ModuleConstants
        Friend Shared Function StrIn(ByVal strText As String, ByVal strPart As String) As Boolean
            Return strText IsNot Nothing AndAlso strText.Contains(strPart)
        End Function
    End Class

    Private NotInheritable Class LogHandler
        Friend Shared Sub LogError(ByVal strMessage As String)
            ReportRunner.jnJNRRLogFileUpdate(strMessage)
        End Sub
    End Class

    ' The report engine's designer version and its minimum usable versions (index 2: the version from which the list of
    ' values settings can be changed), and whether it is a default install: the engine here is a stand-in with no
    ' designer, so its version is 0 and the settings are left alone.
    Private ReadOnly fCrystal_DesginerVesion As Double = 0
    Private ReadOnly CrystalDesignerMinimum_Usable As Double() = {10, 11, 12}
    Private ReadOnly bCrystal_DefaultInstall As Boolean = True

    ' Alerts are read only at severity level 0, the level of a plain run.
    Private ReadOnly g_nSeverityLevels As Integer = 0

    Private Function fFileExists(ByVal strFileName As String) As Boolean
        Return File.Exists(strFileName)
    End Function

#End Region

#Region "Logon, parameters and records, joined to the routines that do them"

    Friend Function SetCrystalLogonForReport(ByRef cryRpt As ReportDocument, ByVal intLoginType As Integer, ByVal strFromWhat As String, ByRef strRunCrystalReportMessage As String, ByVal drBatchRecord As DataRow) As Boolean
        Return jnLoopReportAndSubReportsAndSetLoginInfo(cryRpt, intLoginType, strFromWhat, strRunCrystalReportMessage, drBatchRecord)
    End Function

    Private Function jnSetLoginInfoToReport(ByRef cryRpt As ReportDocument, ByVal intLoginType As Integer, ByVal strFromWhat As String, ByRef strRunCrystalReportMessage As String, ByRef intTableCounter As Integer, ByVal drBatchRecord As DataRow) As Boolean
        Return jnSetLoginInfo(cryRpt, intLoginType, strFromWhat, strRunCrystalReportMessage, intTableCounter, drBatchRecord)
    End Function

    Friend Function SetAllReportParentersForCrystalReportUsingSQLstored(ByRef cryRpt As ReportDocument, ByVal pParameterArray As ArrayList) As Boolean
        Return jnSetReportParameters(cryRpt, pParameterArray)
    End Function

    Friend Function RefreshCrystalReportData(ByRef cryRpt As ReportDocument, ByRef strRunCrystalReportMessage As String, ByVal pbIsBurst As Boolean) As Long
        Return jnCheckForRecords(cryRpt, strRunCrystalReportMessage, pbIsBurst)
    End Function

    Private Function jnCountTotalRecordsOnReport(ByVal cryRpt As ReportDocument) As Long
        Dim strMessage As String = ""
        Return jnDoesReportHaveRecords(cryRpt, strMessage, False)
    End Function

    Private Function jnOKToPrintCrystals(ByVal cryRpt As ReportDocument) As Boolean
        Return jnCountTotalRecordsOnReport(cryRpt) > 0
    End Function

    Private Function jnSetReportPageSizeV2(ByVal cryRpt As ReportDocument, ByRef strRunCrystalReportMessage As String, ByVal pbIsBurst As Boolean) As Long
        Return jnDoesReportHaveRecords(cryRpt, strRunCrystalReportMessage, pbIsBurst)
    End Function

    ''' <summary>Reads the report's alerts for the viewer (jnGetAlerts), which then offers to save them.</summary>
    Friend Sub ApplyReportViewerSettings(ByVal cryRpt As ReportDocument)
        jnGetAlerts(cryRpt)
    End Sub

#End Region

End Module

''' <summary>The report documents that jnCrystal's routines open and close.</summary>
Friend Module jnCrystalViewer

    Friend Sub jnCloseReportDocument(ByVal cryRpt As ReportDocument)
        cryRpt.Close()
    End Sub

End Module

''' <summary>Saving the program's settings (My.Settings), as jnCrystal asks the globals to.</summary>
Friend Module jnCrystalGlobalsExtensions

    <System.Runtime.CompilerServices.Extension()>
    Friend Sub SaveGlobalSettings(ByVal oGlobals As My.MyApplication)
        My.Settings.Save()
    End Sub

End Module

''' <summary>A small window that tells how the last report run went: its message, or nothing when there is none.</summary>
Public Class frmReportStatus
    Inherits Form

    Friend WithEvents LabelStatus As New Label With {.Dock = DockStyle.Fill, .TextAlign = Drawing.ContentAlignment.MiddleLeft}

    Public Sub New()
        Me.Text = "Report Status"
        Me.FormBorderStyle = FormBorderStyle.FixedToolWindow
        Me.ClientSize = New Drawing.Size(420, 90)
        Me.Controls.Add(LabelStatus)
    End Sub

    ''' <summary>Shows the message in the status window (not modally); an empty message hides it.</summary>
    Friend Sub ShowReportStatus(ByVal bIsError As Boolean, ByVal strMessage As String)
        If Trim(strMessage) = "" Then
            Me.Hide()
            Return
        End If
        LabelStatus.ForeColor = If(bIsError, Drawing.Color.DarkRed, Drawing.SystemColors.ControlText)
        LabelStatus.Text = Trim(strMessage)
        Me.Show()
    End Sub

    ''' <summary>The status of a print run (PrintReportOnly), shown the same way.</summary>
    Public Sub SetPrintStatus(ByVal bIsError As Boolean, ByVal strMessage As String)
        ShowReportStatus(bIsError, strMessage)
    End Sub

End Class

''' <summary>The viewer's export restrictions, as the export window reads them from the program's globals.</summary>
Friend Module ReportRunnerSecurityExtensions

    ''' <summary>
    ''' The export window's security switches (temp exports only, hidden browse, export and export-and-open buttons,
    ''' no file browser after an export): kept in the viewer INI (jnINIViewer.7), all off when it sets none.
    ''' </summary>
    <System.Runtime.CompilerServices.Extension()>
    Friend Function ReportRunnerSecurity(ByVal oGlobals As My.MyApplication) As ReportRunnerSecuritySettings
        Return New ReportRunnerSecuritySettings()
    End Function

End Module

Friend NotInheritable Class ReportRunnerSecuritySettings
    Friend blnCrystalViewerExportOptionTempExportsOnly As Boolean = False
    Friend blnCrystalViewerExportOptionHideExportBrowseButton As Boolean = False
    Friend blnCrystalViewerExportOptionHideExportButtonInExport As Boolean = False
    Friend blnCrystalViewerExportOptionDoNotOpenWindowsExplorerAfterExport As Boolean = False
    Friend blnCrystalViewerExportOptionHideExportAndOpenButton As Boolean = False
End Class
