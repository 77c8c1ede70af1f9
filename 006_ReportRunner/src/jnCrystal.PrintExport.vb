' The helpers that jnCrystal's print and export routines (PrintReportOnly, ExportReportOnly, DoTheExportOnly) call:
' their log, the program settings they read, the logon, parameter and record-count steps joined to the routines that
' do that work under their other names, the export settings row, and the notices a failed run leaves.
Imports System.IO
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared

Partial Module jnCrystal

    ' The results of ExportReportOnly.
    Private Const CRYSTAL_RETVAL_SUCCESS As Boolean = True
    Private Const CRYSTAL_RETVAL_ERROR As Boolean = False

    ' The two monitoring modes of gbGlobalMonitorFlag that write the monitoring rows (as PrintReportOnly tests them:
    ' True or 2), and the monitor class's success code.
    Private Const CRYSTAL_TO_LOCAL_SQL_NORMAL As Integer = -1
    Private Const CRYSTAL_TO_LOCAL_SQL_ADVANCED As Integer = 2
    Private Const ENUM_BASE_RETURN_CODES_SUCCESS As Integer = 0
    Private Const ENUM_TABLE_VIEWER_MASTER As String = "ViewerMaster"

#Region "Log and notices"

    Private Sub LoginSucceeded(ByVal strMessage As String)
        ReportRunner.jnJNRRLogFileUpdate(strMessage)
    End Sub

    Private Function WriteAllLogFiles(ByVal strMessage As String) As Boolean
        Return ReportRunner.jnJNRRLogFileUpdate(strMessage)
    End Function

    Private Function GetExceptionInfo(ByVal ex As Exception) As String
        Return ex.Message
    End Function

    ''' <summary>The notice of a failed export or run: logged, and on the command line written to standard error.</summary>
    Private Sub FireBugsForScreenShotsAndEmails(ByVal strMessage As String)
        WriteReturnMessage(strMessage)
    End Sub

    Private Sub SendEtra(ByVal strMessage As String)
        WriteReturnMessage(strMessage)
    End Sub

    ''' <summary>Each run starts its own monitor row (a new monitor object), so there is none left to clear.</summary>
    Private Sub Clear_oWhatsRunningMonitor()
        jnDebugMessageAdd("Monitor: new run.")
    End Sub

    ''' <summary>The monitor's statements take no table hints here: its connection state is the result.</summary>
    Private Function FixSQLServerAndApplyNOLOCK(ByVal oMonitor As jnClassReportRunnerStatisticsToSQL, ByVal strTable As String) As Boolean
        Return oMonitor._LastReturnCode = ENUM_BASE_RETURN_CODES_SUCCESS
    End Function

    Private Function ReturnDateTimeInRequestedFormat(ByVal dtValue As Date, ByVal strFormat As String) As String
        Return dtValue.ToString(strFormat)
    End Function

    Private NotInheritable Class MyCommonFunctions
        ''' <summary>The folder the end user's logs are kept in: the temporary folder.</summary>
        Friend Shared Function XDriveLogTempForEndUser() As String
            Return Path.GetTempPath()
        End Function
    End Class

    Private Function GetTempName() As String
        Return Path.GetTempPath()
    End Function

    ''' <summary>The window the report runs from, whose report list is redrawn after a failed export.</summary>
    Private NotInheritable Class gRR
        Friend Shared ReadOnly Property lstTemplates As Control
            Get
                If TypeOf frmMain Is frmMAINViewer Then Return CType(frmMain, frmMAINViewer).ListViewExReportFileList
                If TypeOf frmMain Is Control Then Return CType(frmMain, Control)
                Return New Control()
            End Get
        End Property
    End Class

#End Region

#Region "Settings, files and text"

    ''' <summary>A program setting (the program's registry settings); "" when unset.</summary>
    Private Function jnGetAppSetting(ByVal strSection As String, ByVal strKey As String) As String
        Return jnRegistryGetReg(strSection, strKey)
    End Function

    Private Function ReadProgramSetting(ByVal strSection As String, ByVal strKey As String) As String
        Return jnRegistryGetReg(strSection, strKey)
    End Function

    Private Function GetDefaultPrinterName() As String
        Return jnPrinter.jnGetDefaultPrinter()
    End Function

    Private Function jnutilDoesFileExist(ByVal strFileName As String) As Boolean
        Return File.Exists(strFileName)
    End Function

    Private Function jnHasValue(ByVal strValue As String) As Boolean
        Return Trim(strValue) <> ""
    End Function

    Private Function IsNumber(ByVal strValue As String) As Boolean
        Return IsNumeric(strValue)
    End Function

    ' The run's log as it stands; with logging off there is no log file, and no text.
    Private Function ReadTextFromFile(ByVal strFileName As String) As String
        Return If(File.Exists(strFileName), File.ReadAllText(strFileName), "")
    End Function

    Private Function jnReadDataTableFromXMLFile(ByVal strFileName As String) As DataTable
        Return ReadDataTableFromXml(strFileName)
    End Function

    Private Function GetFileNameWithoutPath(ByVal strFileName As String) As String
        Return Path.GetFileName(strFileName)
    End Function

    Private Function GetFileName(ByVal strFileName As String) As String
        Return Path.GetFileName(strFileName)
    End Function

    Private Function GetFileNameMinusExt(ByVal strFileName As String) As String
        Return Path.GetFileNameWithoutExtension(strFileName)
    End Function

    ''' <summary>A text without its quotes.</summary>
    Private Function EleaseQuotes(ByVal strText As String) As String
        Return strText.Replace("""", "")
    End Function

    Private Function gsLCase(ByVal strText As String) As String
        Return LCase(strText)
    End Function

#End Region

#Region "Logon, parameters, records and export, joined to the routines that do them"

    Private Function jnSetCrystalReportLogon(ByRef cryRpt As ReportDocument, ByVal intLoginType As Integer, ByVal strFromWhat As String, ByRef strRunCrystalReportMessage As String, ByVal drBatchRecord As DataRow) As Boolean
        Return jnLoopReportAndSubReportsAndSetLoginInfo(cryRpt, intLoginType, strFromWhat, strRunCrystalReportMessage, drBatchRecord)
    End Function

    Private Function SetSubReportObjectLogons(ByRef cryRpt As ReportDocument, ByVal intLoginType As Integer, ByVal strFromWhat As String, ByRef strRunCrystalReportMessage As String, ByVal drBatchRecord As DataRow) As Boolean
        Return jnLoopReportAndSubReportsAndSetLoginInfo(cryRpt, intLoginType, strFromWhat, strRunCrystalReportMessage, drBatchRecord)
    End Function

    Private Function fnmyCrystalParameterFields(ByRef cryRpt As ReportDocument, ByVal pParameterArray As ArrayList) As Boolean
        Return jnSetReportParameters(cryRpt, pParameterArray)
    End Function

    Private Function SetReportParameters(ByRef cryRpt As ReportDocument, ByVal pParameterArray As ArrayList) As Boolean
        Return jnSetReportParameters(cryRpt, pParameterArray)
    End Function

    Private Function jnCrystal_Records_In_Crystal_Report(ByRef cryRpt As ReportDocument, ByRef strRunCrystalReportMessage As String, ByVal pbIsBurst As Boolean) As Long
        Return jnCheckForRecords(cryRpt, strRunCrystalReportMessage, pbIsBurst)
    End Function

    Private Function GetReportRecordCount(ByRef cryRpt As ReportDocument, ByRef strRunCrystalReportMessage As String, ByVal pbIsBurst As Boolean) As Long
        Return jnCheckForRecords(cryRpt, strRunCrystalReportMessage, pbIsBurst)
    End Function

    ''' <summary>The export of the report: the format table is loaded first when the run hasn't loaded it yet.</summary>
    Private Function ExportReport(ByRef cryRpt As ReportDocument, ByVal strExportFileName As String, ByVal strExportFileFormat As String) As Boolean
        If ReportRunner.jnCrystalFormatTypes(52).Code Is Nothing Then ReportRunner.jnLoadJNRRBStructures()
        Return DoTheExportOnly(cryRpt, strExportFileName, strExportFileFormat)
    End Function

    ''' <summary>
    ''' The settings of the last export, one row: the work file, the field delimiter, whether a separator is used, and
    ''' the format code (the columns DoTheExportOnly fills).
    ''' </summary>
    Private ReadOnly Property PEGetLast As DataTable
        Get
            Dim dtExport As New DataTable("Export")
            For Each strColumn As String In {I(212367), I(212398), I(212431), I(212462)}
                dtExport.Columns.Add(strColumn, GetType(String))
            Next
            dtExport.Rows.Add(dtExport.NewRow())
            Return dtExport
        End Get
    End Property

    ''' <summary>The format options of an export: the field delimiter of the character-separated formats.</summary>
    Private Sub SetFormatOptions(ByVal drExport As DataRow, ByVal oOptions As ExportOptions, ByVal strPrefix As String)
        Select Case LCase(Convert.ToString(drExport(I(212462))))
            Case "csv", "tsv", "ttx"
                Dim oCharacter As New CharacterSeparatedValuesFormatOptions()
                oCharacter.Delimiter = Convert.ToString(drExport(I(212398)))
                oOptions.FormatOptions = oCharacter
        End Select
    End Sub

    ''' <summary>The last step of a text export: the engine writes these formats complete, so only the result is logged.</summary>
    Private Sub PostProcessExport(ByVal strFileName As String, ByVal strFormatCode As String)
        LogThis("Export finished (" & strFormatCode & "): " & strFileName)
    End Sub

#End Region

End Module

''' <summary>The status of a report run in the window it runs from: the report status window.</summary>
Public Class frmMessageCenter
    Inherits frmReportStatus

    Friend Sub ShowMessage(ByVal bIsError As Boolean, ByVal strMessage As String)
        ShowReportStatus(bIsError, strMessage)
    End Sub

End Class

''' <summary>The monitor's running-report row removed under the session key PrintReportOnly started it with.</summary>
Friend Module jnCrystalMonitorExtensions

    <System.Runtime.CompilerServices.Extension()>
    Friend Function oWhatsRunningMonitorSQLDelete(ByVal oMonitor As jnClassReportRunnerStatisticsToSQL, ByVal strSessionID As String) As Boolean
        oMonitor.oWhatsRunningMonitor.wrmSessionID = strSessionID
        Return oMonitor.oWhatsRunningMonitorSQLDelete()
    End Function

End Module

Partial Module ReportRunner

    ''' <summary>
    ''' The sub-folder of the temporary folder that the program's temporary files go to, as the print run names its log
    ''' for the monitoring row (jnCrystal.PrintReport.vb): the temporary files keep no sub-folder of their own.
    ''' </summary>
    Friend ReadOnly strJNTEMPFiles As String = ""

End Module
