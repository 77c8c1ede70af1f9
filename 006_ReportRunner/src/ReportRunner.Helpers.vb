' The members of module ReportRunner that its files call: constants, the file and setting helpers, the
' log-file writers and the Task Scheduler helpers.
Imports System.IO
Imports System.Text.RegularExpressions

Partial Module ReportRunner

    ' The bounds of the export-format and destination tables (jnLoadJNRRBStructures fills formats up to slot 121
    ' and destinations up to slot 10).
    Friend Const intCrystalFormatCount As Integer = 121
    Friend Const intCrystalDestinationCount As Integer = 10

    ' The status of the batch run: 0 ran OK, 1 an error, 2 a warning (the codes the run loops read).
    Friend intBatchRunStatus As Integer = 0

    ' The extension the mail override puts in place of the export's own; empty keeps the export's extension.
    Friend jnstrMailOverrideExtension As String = ""

    Friend Const gc_BOOLEAN_RETURN_VALUE_TRUE As Boolean = True
    Friend Const gc_BOOLEAN_RETURN_VALUE_FALSE As Boolean = False
    Friend Const gc_MSG_BOX_TITLE_ERROR_TEXT As String = "ERROR"
    Friend Const gc_CRLF As String = vbCrLf
    Friend Const gc_FILE_LOG_EXTENSION As String = ".log"
    Friend Const gc_FILE_CSV_EXTENSION As String = ".CSV"
    Friend Const gc_FILE_DELIMITER_CHARACTER As String = "-"
    Friend Const gc_strOPS_FOLDER_SENT_SUMMARY_FILES As String = "SentSummary"
    Friend Const gc_strOPS_FOLDER_HIDDEN As String = "_"
    Friend Const gcMonthsBeforeArchiveDeletes As Integer = 12
    Friend Const nDAYS_ALL_TEMP_FILES_TO_KEEP As Integer = 7
    Friend Const jnAPP_SETTINGS_TEMPLATE_AND_VERSION_XML_FILE_NAME As String = "AppSettingsTemplate.xml"
    Friend Const cnMutexTimeOutValue As Integer = 10
    Friend Const PF_NCR As String = "NCR"
    Friend Const TOPBOX_COLOR As String = "&HFFDCE6F4"
    Friend Const BOX_OFF_COLOR As String = "&HFFF0F0F0"
    Friend Const C_dq As String = """"
    Friend Const C_sQuote As String = "'"
    Friend Const GC_EXIT_CODE_RAN_OK_WITH_NO_OUTPUT_CREATED_NO_LOCAL_ERRORS As Integer = 1
    Friend Const GC_EXIT_CODE_RAN_OK_WITH_OUTPUT_CREATED_NO_LOCAL_ERRORS As Integer = 2

    ''' <summary>The product the exit code 1 is kept for: the batch product.</summary>
    Friend ReadOnly Property C_sGlobalProductShortName As String
        Get
            Return Singletons.StringResources.GetString(2829)
        End Get
    End Property

    ''' <summary>Whether the program was started from the command line.</summary>
    Friend ReadOnly Property gbCommandLine As Boolean
        Get
            Return My.Application.gbRunningCommandLine
        End Get
    End Property

    ''' <summary>The folder whose temporary files the clean-up deletes: the program's temporary folder.</summary>
    Friend ReadOnly Property jnMainReportRunnerTempFolder As String
        Get
            Return My.Application.gTempFolder
        End Get
    End Property

    ''' <summary>The text that follows startAfter in text, up to the first stopAt after it (or the end).</summary>
    Friend Function StrChopOnString(ByVal text As String, ByVal stopAt As String, ByVal startAfter As String) As String
        Dim position As Integer = InStr(text, startAfter)
        If position = 0 Then Return ""
        Dim rest As String = Mid(text, position + Len(startAfter))
        Dim stopPosition As Integer = InStr(rest, stopAt)
        If stopPosition > 0 Then rest = Left(rest, stopPosition - 1)
        Return rest
    End Function

    ' -------------------------------------------------------------------------------------------------------------
    ' The program's settings file (JNRR.ini) under the names the format tables read and write it by
    ' -------------------------------------------------------------------------------------------------------------

    Friend Function jnRemove(ByVal strSection As String, ByVal strKey As String) As String
        Return jnGetJNRRSetting(strSection, strKey)
    End Function

    Friend Sub jnStrReplace(ByVal strSection As String, ByVal strKey As String, ByVal strValue As String)
        jnSetJNRRSetting(strSection, strKey, strValue)
    End Sub

    Friend Sub jnSETTING(ByVal strSection As String, ByVal strKey As String, ByVal strValue As String)
        jnSetJNRRSetting(strSection, strKey, strValue)
    End Sub

    Friend Function GetPrivateProfileValue(ByVal strFile As String, ByVal strSection As String, ByVal strKey As String, ByVal strDefault As String) As String
        Return IniFileAccess.ReadValue(strFile, strSection, strKey, strDefault)
    End Function

    Friend Sub WritePrivateProfileValue(ByVal strFile As String, ByVal strSection As String, ByVal strKey As String, ByVal strValue As String)
        IniFileAccess.WriteValue(strFile, strSection, strKey, strValue)
    End Sub

    ''' <summary>Whether the mail attachments folder is emptied after sending ("YES" or "NO", from the settings file).</summary>
    Friend Function GetClearAttachmentsFolderSetting() As String
        Return UCase(jnGetJNRRSetting("OPTIONS", "ClearAttachmentsFolder"))
    End Function

    Friend Enum jnSFlags
        jnFBeepOff = 0
        jnFBeepOn = 1
    End Enum

    Friend Sub jnSpeak(ByVal flag As jnSFlags)
        If flag = jnSFlags.jnFBeepOn AndAlso My.Application.gPlaySounds Then Beep()
    End Sub

    ' -------------------------------------------------------------------------------------------------------------
    ' Log files
    ' -------------------------------------------------------------------------------------------------------------

    Friend Sub LogJunk(ByVal strMessage As String)
        jnJNRRLogFileUpdate(strMessage)
    End Sub

    Friend Sub jnJNRRLog_Error(ByVal ex As Exception, Optional ByVal strMessage As String = "")
        jnJNRRLogFileUpdate(gc_MSG_BOX_TITLE_ERROR_TEXT & ": " & strMessage & " " & ex.Message)
    End Sub

    Friend Sub jnLogFileInputAppend(ByVal strText As String, ByVal strFile As String)
        File.AppendAllText(strFile, strText)
    End Sub

    Friend Sub jnLogFileInputAppendWithDateTime(ByVal strText As String, ByVal strFile As String)
        File.AppendAllText(strFile, Now.ToString("yyyy-MM-dd HH:mm:ss") & " " & strText)
    End Sub

    ''' <summary>Puts exactly one separator after the first marker: "Key:value" becomes "Key: value".</summary>
    Friend Function PadLeft(ByVal strText As String, ByVal strMarker As String, ByVal strPad As String) As String
        Dim position As Integer = InStr(strText, Trim(strMarker))
        If position = 0 Then Return strText
        Return Left(strText, position - 1) & Trim(strMarker) & strPad & LTrim(Mid(strText, position + Len(Trim(strMarker))))
    End Function

    Friend Function jnNowRunningTime() As Date
        Return Date.Now
    End Function

    Friend Sub jnProjectFolderGetMake(ByVal strFolder As String)
        Directory.CreateDirectory(strFolder)
    End Sub

    ''' <summary>The month and year a sent-summary file name holds ("3-2024" in "Sent_3-2024.csv"), as a date, or "".</summary>
    Friend Function jnGetMonthYearFromFileName(ByVal strFileName As String) As Object
        Dim m As Match = Regex.Match(strFileName, "(\d{1,2})" & Regex.Escape(gc_FILE_DELIMITER_CHARACTER) & "(\d{4})")
        If Not m.Success Then Return ""
        Dim intMonth As Integer = CInt(m.Groups(1).Value)
        If intMonth < 1 OrElse intMonth > 12 Then Return ""
        Return New Date(CInt(m.Groups(2).Value), intMonth, 1)
    End Function

    ' -------------------------------------------------------------------------------------------------------------
    ' Task Scheduler: the tasks of this program are the ones whose names begin with its task-name prefix
    ' -------------------------------------------------------------------------------------------------------------

    ''' <summary>The one prefix of this program's task names (the prefix CreateScheduledTask registers under).</summary>
    ''' <summary>The program's name, under which the scheduler window keeps its settings.</summary>
    Friend ReadOnly Property gstrAppName As String
        Get
            Return Application.ProductName
        End Get
    End Property

    Friend ReadOnly Property jnTaskNamePrefix As String
        Get
            Return Singletons.StringResources.GetString(354000)
        End Get
    End Property

    Friend ReadOnly Property g_c_strTaskSchedulerReportRunnerMFT As String
        Get
            Return jnTaskNamePrefix
        End Get
    End Property

    Friend Function jnGetSharedTaskSchedulerService() As Microsoft.Win32.TaskScheduler.TaskService
        Return New Microsoft.Win32.TaskScheduler.TaskService()
    End Function

    Friend Function jnGetSchedulerMireNiaFolder(ByVal ts As Microsoft.Win32.TaskScheduler.TaskService) As Microsoft.Win32.TaskScheduler.TaskFolder
        Return ts.RootFolder
    End Function

    Friend Sub jnReleaseTaskServiceAndTaskFolder(ByVal ts As Microsoft.Win32.TaskScheduler.TaskService, ByVal taskFolder As Microsoft.Win32.TaskScheduler.TaskFolder)
        If ts IsNot Nothing Then ts.Dispose()
    End Sub

    ''' <summary>The task name without the program's prefix.</summary>
    Friend Function jnDeleteEncryptedStringParameter(ByVal strTaskName As String) As String
        If strTaskName.StartsWith(jnTaskNamePrefix) Then Return strTaskName.Substring(jnTaskNamePrefix.Length)
        Return strTaskName
    End Function

    Friend Sub jnGeneralErrorHandler()
        jnJNRRLogFileUpdate(gc_MSG_BOX_TITLE_ERROR_TEXT & ": " & New StackFrame(1).GetMethod().Name)
    End Sub

    Friend Function jnStringSP(ByVal value As Object) As String
        If value Is Nothing Then Return ""
        Return CStr(value)
    End Function

    Friend Function jnSystemVariablesFindTempDirectory() As String
        Return Path.GetTempPath()
    End Function

    Friend Sub jnFileWriteContentsOverWrite(ByVal strFile As String, ByVal strContents As String, ByVal bAppend As Boolean)
        If bAppend Then File.AppendAllText(strFile, strContents) Else File.WriteAllText(strFile, strContents)
    End Sub

    Friend Sub jnFileOpenWithDefaultApplication(ByVal strFile As String, ByVal bWait As Boolean)
        Dim p As Process = Process.Start(strFile)
        If bWait AndAlso p IsNot Nothing Then p.WaitForExit()
    End Sub

    Friend Sub jnErrorMessage(ByVal strMessage As String)
        jnJNRRLogFileUpdate(gc_MSG_BOX_TITLE_ERROR_TEXT & ": " & strMessage)
        jnFunctions.jnMsgBoxOKInformation(strMessage)
    End Sub

    ' -------------------------------------------------------------------------------------------------------------
    ' Output files: names, instances and archive
    ' -------------------------------------------------------------------------------------------------------------

    ' The job columns that hold the sheet name and the first sheet number of a spreadsheet merge.
    Friend Const gc_strExcel_Sheet_Name As String = "ExcelSheetName"
    Friend Const gc_strStart_Position As String = "StartPosition"
    Friend Const gcTrue As Boolean = True
    Friend Const gcFalse As Boolean = False
    Friend Const gc_CrReport_Zero As Integer = 0
    Friend Const gc_CrReport_One As Integer = 1
    Friend Const gc_CrReport_Ten As Integer = 10
    Friend Const gc_str_BackSlash0 As String = "\"

    ''' <summary>A file name with the characters no file name may hold replaced by "_"; folder separators and a drive
    ''' colon are kept, as the builders pass whole paths.</summary>
    Friend Function cleanFileName(ByVal strFileName As String) As String
        Dim chars As Char() = strFileName.ToCharArray()
        For i As Integer = 0 To chars.Length - 1
            Select Case chars(i)
                Case "*"c, "?"c, """"c, "<"c, ">"c, "|"c
                    chars(i) = "_"c
                Case ":"c
                    If i <> 1 Then chars(i) = "_"c
            End Select
        Next
        Return New String(chars)
    End Function

    Friend Function jnRTrim(ByVal strText As String) As String
        Return RTrim(strText)
    End Function

    Friend Function jnFileName_NoExt(ByVal strFile As String) As String
        Return xFS.GetParentFolderName(strFile) & xFS.GetBaseName(strFile)
    End Function

    Friend Function jnFileName_Ext(ByVal strFile As String) As String
        Return xFS.GetExtensionName(strFile)
    End Function

    Friend Function jnFileName_NoDir(ByVal strFile As String) As String
        Return xFS.GetFileName(strFile)
    End Function

    ''' <summary>Joins the parts of a path.</summary>
    Friend Function gcWithDots(ByVal ParamArray parts() As String) As String
        Return String.Concat(parts)
    End Function

    Friend Function jnSchedulerLogger(ByVal strLine As String) As Boolean
        Return jnJNRRLogFileUpdate(strLine)
    End Function

    Friend Sub jnApplicationDoEvents()
        Application.DoEvents()
    End Sub

    ''' <summary>The spreadsheet column letters of a sheet number: 1 is "A", 27 is "AA".</summary>
    Friend Function jnSheetFromTransform(ByVal intPosition As Integer) As String
        Dim strResult As String = ""
        Do While intPosition > 0
            intPosition -= 1
            strResult = Chr(Asc("A") + intPosition Mod 26) & strResult
            intPosition \= 26
        Loop
        Return strResult
    End Function

    ''' <summary>Keeps the newest intInstanceCount instances (name + any suffix + extension) in the folder and deletes
    ''' the older ones.</summary>
    Friend Function jnArchiveFile(ByVal strInstanceFolder As String, ByVal strInstanceFileNameNoExt As String, ByVal strInstanceFileExtension As String, ByVal intInstanceCount As Integer) As Boolean
        Try
            Dim files As New List(Of FileInfo)(New DirectoryInfo(strInstanceFolder).GetFiles(xFS.GetBaseName(strInstanceFileNameNoExt) & "*" & strInstanceFileExtension))
            files.Sort(Function(a, b) b.LastWriteTime.CompareTo(a.LastWriteTime))
            For i As Integer = Math.Max(intInstanceCount, 0) To files.Count - 1
                files(i).Delete()
            Next
            Return True
        Catch ex As Exception
            jnJNRRLog_Error(ex, "Instances")
            Return False
        End Try
    End Function

    ' -------------------------------------------------------------------------------------------------------------
    ' What the Batch window's menus call on this module (frmMAINBatch.StatusAndMenus.vb, frmMAINBatch.EventsAndLogs.vb)
    ' -------------------------------------------------------------------------------------------------------------

    ' The kinds of event rules whose editors the licence opens.
    Friend Const mcSECURE_RULES_MAIL_EVENT As Integer = 1
    Friend Const mcSECURE_RULES_FILE_TRIGGER_BATCH As Integer = 2
    Friend Const mcSECURE_RULES_SQL_TRIGGER_BATCH As Integer = 3

    Friend ReadOnly Property gDefaultSettings As My.MyApplication
        Get
            Return My.Application
        End Get
    End Property

    Friend Function WriteToErrorLogFile(ByVal strMessage As String) As Boolean
        Return jnJNRRLogFileUpdate(strMessage)
    End Function

    Friend Function StripExtensionFromFileName(ByVal strFileName As String) As String
        Return Path.GetFileNameWithoutExtension(strFileName)
    End Function

    Friend NotInheritable Class jnMessageBox
        Friend Shared Sub ShowWarning(ByVal strMessage As String)
            MessageBox.Show(strMessage, My.Application.gProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End Sub
        Friend Shared Sub ShowExclamation(ByVal strMessage As String)
            MessageBox.Show(strMessage, My.Application.gProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End Sub
    End Class

    Friend NotInheritable Class jnXMLFiles
        ''' <summary>Whether the program may write the file (or, for a folder, into it).</summary>
        Friend Shared Function WriteAccessAllowed(ByVal strPath As String) As Boolean
            Try
                If Directory.Exists(strPath) Then
                    Dim strProbe As String = Path.Combine(strPath, Guid.NewGuid().ToString() & ".tmp")
                    File.WriteAllText(strProbe, "")
                    File.Delete(strProbe)
                    Return True
                End If
                If Not File.Exists(strPath) Then Return False
                Using oStream As FileStream = File.Open(strPath, FileMode.Open, FileAccess.ReadWrite)
                End Using
                Return True
            Catch ex As Exception
                Return False
            End Try
        End Function
    End Class

    Friend NotInheritable Class jnWindows
        ''' <summary>The folder of that name under the given one, "LOG FILE DIRECTORY" when there is none.</summary>
        Friend Shared Function Get_Directory(ByVal strRoot As String, ByVal strName As String) As String
            Dim strFolder As String = Path.Combine(strRoot, strName)
            If Directory.Exists(strFolder) Then Return strFolder
            Return "LOG FILE DIRECTORY"
        End Function
        Friend Shared Sub ExplorerSelectDirectory(ByVal strFolder As String)
            Try
                Process.Start(strFolder)
            Catch ex As Exception
                jnJNRRLogFileUpdate(strFolder & " - " & ex.Message)
            End Try
        End Sub
    End Class

    Friend NotInheritable Class jnWindowsProcessesAndThreads
        Friend Shared Sub LaunchWebsite(ByVal strURL As String, ByVal strAnchor As String)
            Try
                Process.Start(strURL & strAnchor)
            Catch ex As Exception
                jnJNRRLogFileUpdate(strURL & " - " & ex.Message)
            End Try
        End Sub
        ''' <summary>Starts the program of that name in the folder.</summary>
        Friend Shared Function StartProcess(ByVal strFolder As String, ByVal strProgram As String) As Process
            Return Process.Start(Path.Combine(strFolder, strProgram))
        End Function
    End Class

    Friend NotInheritable Class jnFormsManagerStatusBar
        ''' <summary>Shows a status message in the status bar of the Batch window.</summary>
        Friend Shared Sub Create_Status_Message(ByVal frm As frmMAINBatch, ByVal sender As Object, ByVal e As EventArgs, ByVal strMessage As String)
            frm.lblBarStatus.Text = strMessage
        End Sub
    End Class


    ' The PDF merge's list and trailer file names, and the PDF override a batch asks for (jnINIBatch.4/.5).
    Friend strPDFMegeFileListNameAndExtension As String = "PDF Merge.txt"
    Friend strPDFMergeTrailerNameAndExtension As String = "Delivery - PDF Merge Trailer.pdf"
    Friend sPDF_Override_Needed As String = ""
    Friend sPDF_Override_File As String = ""
End Module

''' <summary>The column reader the sheet-name code calls: a job row's value, "" where the batch has no such column.</summary>
Friend NotInheritable Class jnDataRelated
    Friend NotInheritable Class jnDatabase
        Friend Shared Function jnGetColumnData(ByVal drRecord As DataRow, ByVal strColumn As String) As Object
            If drRecord Is Nothing OrElse Not drRecord.Table.Columns.Contains(strColumn) Then Return ""
            Return drRecord(strColumn)
        End Function
    End Class
End Class

''' <summary>The True and False values the log-file code compares Booleans with (True is -1, as Visual Basic converts it).</summary>
Friend Module jnEnumerations
    Friend Enum jnEnum_jnBoolean
        jnFalse = 0
        jnFalse_But_Zero = 0
        jnTrue = -1
        jnTrue_But_NegOne = -1
    End Enum
End Module

''' <summary>The debug switches of the program, kept in the current user's registry under the program's key.</summary>
Friend NotInheritable Class clsRegistry
    Friend Shared Function GetKey(ByVal strValueName As String) As Integer
        Dim strValue As String = jnRegistry.jnGetRegistryCurrentUserKeyValue(My.Resources.RegKey7, strValueName)
        If IsNumeric(strValue) Then Return CInt(strValue)
        Return 0
    End Function
End Class

''' <summary>The plain text-file helpers the log-file code calls.</summary>
Friend NotInheritable Class oTextFile
    Friend Shared Function jnNETStandardFileExists(ByVal strPath As String) As Boolean
        Return File.Exists(strPath) OrElse Directory.Exists(strPath)
    End Function
    Friend Shared Sub jnNETStandardFileDirectoryCreate(ByVal strFolder As String)
        If strFolder <> "" Then Directory.CreateDirectory(strFolder)
    End Sub
    Friend Shared Function jnNETStandardFileDelete(ByVal strFile As String) As Boolean
        Try
            File.Delete(strFile)
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function
    Friend Shared Sub jnNETStandardFileWriteLine(ByVal strLine As String, ByVal strFile As String)
        File.AppendAllText(strFile, strLine & vbCrLf)
    End Sub
End Class

''' <summary>The file-name helpers the output-name builders call. Folder and extension come back with their separator
''' (".pdf", "C:\out\"), as the builders join them straight to the name.</summary>
Friend NotInheritable Class xFS
    Friend Shared Function BuildPath(ByVal strFolder As String, ByVal strName As String) As String
        If strFolder = "" Then Return strName
        If strFolder.EndsWith("\") OrElse strFolder.EndsWith("/") Then Return strFolder & strName
        Return strFolder & "\" & strName
    End Function
    Friend Shared Function GetBaseName(ByVal strPath As String) As String
        Return Path.GetFileNameWithoutExtension(strPath.Replace("\", "/"))
    End Function
    Friend Shared Function GetFileName(ByVal strPath As String) As String
        Return Path.GetFileName(strPath.Replace("\", "/"))
    End Function
    Friend Shared Function GetExtensionName(ByVal strPath As String) As String
        Return Path.GetExtension(strPath.Replace("\", "/"))
    End Function
    Friend Shared Function GetParentFolderName(ByVal strPath As String) As String
        Dim position As Integer = Math.Max(strPath.LastIndexOf("\"c), strPath.LastIndexOf("/"c))
        If position < 0 Then Return ""
        Return strPath.Substring(0, position + 1)
    End Function
End Class

''' <summary>The memory and garbage-collection figures the housekeeping writes, into the log.</summary>
Friend NotInheritable Class jnHouseKeeping
    Friend Shared Sub jnDumpToTaskList(ByVal strLine As String)
        ReportRunner.jnJNRRLogFileUpdate(strLine)
    End Sub
End Class

''' <summary>The protection of the values the settings file stores encrypted (passwords). Its encoding is the program's
''' own hidden one and is not rebuilt: values are written and read as given.</summary>
Friend NotInheritable Class ejnRR_COMMON
    Friend Shared Function EncryptString(ByVal strValue As String, ByVal strKey As String) As String
        Return strValue
    End Function
    Friend Shared Function DecryptString(ByVal strValue As String, ByVal strKey As String) As String
        Return strValue
    End Function
    ''' <summary>The sender address of the program's mail (the settings file's SMTP From).</summary>
    Friend Shared Function GetEmailAddress() As String
        Return ReportRunner.jnGetJNRRSetting("SMTP", "From").Replace("~", "")
    End Function
End Class

''' <summary>The licensed customer, as the mail code reads the sender from it.</summary>
Friend Module modApplicationStartup
    Friend NotInheritable Class CustomerInfo
        Friend ReadOnly Property AssignedEmailAddress As String
            Get
                Return ejnRR_COMMON.GetEmailAddress()
            End Get
        End Property
        Friend ReadOnly Property Company As String
            Get
                Return My.Application.gCustomerName
            End Get
        End Property
    End Class
    Friend ReadOnly Property gCOT As CustomerInfo
        Get
            Return New CustomerInfo()
        End Get
    End Property
End Module

''' <summary>The program as the mail code names its folder separator.</summary>
Friend NotInheritable Class p_oApp
    Friend Shared ReadOnly Property PathDelimiter As String
        Get
            Return "\"
        End Get
    End Property
End Class

''' <summary>The batch run's globals as ReportRunner.VariableResets.vb names them: the exit code, the product's short name and the
''' command-line switch values.</summary>
Friend NotInheritable Class gb
    Friend Shared iExitCode As Integer = 0
    Private Shared ReadOnly switches As New Dictionary(Of Integer, String)
    Friend Shared ReadOnly Property gProductShortName As String
        Get
            Return My.Application.gProductShortName
        End Get
    End Property
    ''' <summary>Sets command-line switch intSwitch to strValue; gives the switch's number.</summary>
    Friend Shared Function jnSetCommandLineSwitches(ByVal intSwitch As Integer, ByVal strValue As String) As Integer
        switches(intSwitch) = strValue
        Return intSwitch
    End Function
End Class

Friend NotInheritable Class jn
    ' The delimiters of a list of mail addresses, the "no value" of a setting, and the batch's one merged PDF (none).
    Friend Shared ReadOnly strDelimiterArray As String() = {";", ","}
    Friend Shared ReadOnly strNull As String = ""
    Friend Shared jnRRFinalAllInOnePDF As String = ""
    Friend NotInheritable Class Directories
        Friend Shared Function jnDirectoryExists(ByVal strFolder As String) As Boolean
            Return IO.Directory.Exists(strFolder)
        End Function
    End Class
End Class

Friend NotInheritable Class jnString
    ''' <summary>The intIndex-th (from 0) field of strText split at strDelimiter; "" past the last.</summary>
    Friend Shared Function GetDelimitedField(ByVal strText As String, ByVal intIndex As Integer, ByVal strDelimiter As String) As String
        Dim parts As String() = Split(If(strText, ""), strDelimiter)
        Return If(intIndex >= 0 AndAlso intIndex < parts.Length, parts(intIndex), "")
    End Function
End Class

Friend NotInheritable Class jnGlobalFramework
    ''' <summary>Opens a web page or file with the program the system has for it.</summary>
    Friend Shared Sub StartProcess(ByVal strTarget As String, ByVal bWait As Boolean)
        Try
            Dim oProcess As Process = Process.Start(strTarget)
            If bWait AndAlso oProcess IsNot Nothing Then oProcess.WaitForExit()
        Catch ex As Exception
            jnJNRRLogFileUpdate("Could not open " & strTarget & ": " & ex.Message)
        End Try
    End Sub
End Class

Namespace My
    Partial Friend Class MyApplication
        ' The operations folder whose sent-summary files the clean-up archives (ReportRunner.FileCleanup.vb:113-114); no
        ' setting names it here, so it starts empty.
        Friend gOpsFolder As String = ""
    End Class
End Namespace
