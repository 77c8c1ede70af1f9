' The project's file, folder, log and message helpers that jnFunctions calls. The helper classes (jnFile, jnFiles,
' Functions ...) are Partial: other parts of the program call further members on them.
Imports System.IO
Imports System.Security.Cryptography
Imports System.Text

Partial Module jnFunctions

    Friend ReadOnly CryptoRandomGenerator As RandomNumberGenerator = RandomNumberGenerator.Create()

    ''' <summary>The folder of the program, ending in a backslash.</summary>
    Friend Function dirEXE() As String
        Return AppDomain.CurrentDomain.BaseDirectory.TrimEnd("\"c, "/"c) & "\"
    End Function

    Friend Function jnGetDirectoryNameFromFullyQualifiedName(strFileName As String) As String
        Return Path.GetDirectoryName(strFileName)
    End Function

    ''' <summary>The full path of a file name (folder and name).</summary>
    Friend Function jnGetDirectoryNamePath(strFileName As String) As String
        Return Path.GetFullPath(strFileName)
    End Function

    ''' <summary>The file name with one part (such as an extension) changed to another.</summary>
    Friend Function jnChangeDirectoriesForFileName(strFileName As String, strFrom As String, strTo As String) As String
        Return Strings.Replace(strFileName, strFrom, strTo, 1, -1, CompareMethod.Text)
    End Function

    ''' <summary>The path the file and folder commands work on: the given one, trimmed.</summary>
    Friend Function jnFileDirectoryIOLoadFile(strPath As String) As String
        Return Strings.Trim(strPath)
    End Function

    Friend Function jnIsFileExistByFullFilePath(strFileName As String) As Boolean
        Return File.Exists(strFileName)
    End Function

    ''' <summary>True when a file or a folder of that name is there.</summary>
    Friend Function jnIO_Exists(strPath As String) As Boolean
        Return File.Exists(strPath) OrElse Directory.Exists(strPath)
    End Function

    ''' <summary>The code page of the text files the program reads, from its settings; "0" for the default.</summary>
    Friend Function jnGetTextFileEncoding() As String
        Return jnSettings_Read(gcsSettingsSection, "TextFileEncoding", "0")
    End Function

    Friend Function jnLoadFileLinesArrayListFromFileName(strFileName As String, ByRef aLines As ArrayList) As Boolean
        If Not File.Exists(strFileName) Then Return False
        Try
            aLines.AddRange(File.ReadAllLines(strFileName))
            Return True
        Catch ex As Exception
            jnLog("jnLoadFileLinesArrayListFromFileName " & strFileName & ": " & ex.Message)
            Return False
        End Try
    End Function

    Friend Function jnSaveStringToFileName(strFileName As String, strText As String, Optional FileAccessMode As FileMode = FileMode.Create) As Boolean
        Try
            Using oStream As New FileStream(strFileName, FileAccessMode, FileAccess.Write)
                Using oWriter As New StreamWriter(oStream)
                    oWriter.Write(strText)
                End Using
            End Using
            Return True
        Catch ex As Exception
            jnLog("jnSaveStringToFileName " & strFileName & ": " & ex.Message)
            Return False
        End Try
    End Function

    ''' <summary>Saves the text to a new file of a random name in the temp folder.</summary>
    Friend Function jnSaveStringToRandomTempFile(strText As String) As Boolean
        Return jnSaveStringToFileName(Path.Combine(Path.GetTempPath(), "R" & jnRandomNumberGenerator() & ".txt"), strText)
    End Function

    ''' <summary>Marks the file read-only and opens it in Notepad; where there is none, the failure is logged.</summary>
    Friend Sub jnOpenReadOnlyFileNameInNotepad(strFileName As String)
        Try
            File.SetAttributes(strFileName, File.GetAttributes(strFileName) Or FileAttributes.ReadOnly)
            Process.Start("notepad.exe", """" & strFileName & """")
        Catch ex As Exception
            jnLog("jnOpenReadOnlyFileNameInNotepad " & strFileName & ": " & ex.Message)
        End Try
    End Sub

    Friend Sub jnWaitForTime(intSeconds As Integer)
        jnWait(intSeconds)
    End Sub

    Friend Sub jnTask_Pause(intMilliseconds As Integer)
        System.Threading.Thread.Sleep(intMilliseconds)
    End Sub

    ' The log lines of the helpers, all written to the product log.
    Friend Sub WriteAuditEntry(strMessage As String)
        jnLog(strMessage)
    End Sub

    Friend Sub DebugLineOut(strModule As String, strMessage As String, bWrite As Boolean)
        If bWrite Then jnLog(strModule & ": " & strMessage)
    End Sub

    Friend Sub Log_Error(strMessage As String)
        jnLog(strMessage)
    End Sub

    Friend Sub Log_Debug(strMessage As String)
        jnLog(strMessage)
    End Sub

    Friend Sub jnLog_Write(strMessage As String)
        jnLog(strMessage)
    End Sub

    Friend Sub jnDebug(strMessage As String)
        jnLog(strMessage)
    End Sub

    Friend Sub cwDebug(strMessage As String)
        jnLog(strMessage)
    End Sub

    Friend Sub jnWriteActivityLogEntry(strMessage As String)
        jnLog(strMessage)
    End Sub

    Friend Function jnLogErrorSendEmailAlertAddToCommandLine(strMessage As String) As Boolean
        Return jnLogError(strMessage)
    End Function

    ''' <summary>Records that the program ends because of the given error.</summary>
    Friend Sub jnTerminateApp(strMessage As String)
        jnLogError("Terminating: " & strMessage)
    End Sub

    Friend Sub jnCouldntFindTellUser(strFileName As String)
        jnLog("Could not find " & strFileName)
        If Not gbRunningCommandLine Then jnMsgBoxOKWarningExclamation("Could not find " & strFileName)
    End Sub

    Friend Sub cwMsgBoxPlain(strMessage As String)
        MsgBox(strMessage)
    End Sub

    ''' <summary>Shows a critical message, or only logs it when running from the command line.</summary>
    Friend Sub jnMsgCritical(strMessage As String, bRunningCommandLine As Boolean)
        jnLogError(strMessage)
        If Not bRunningCommandLine Then MsgBox(strMessage, MsgBoxStyle.Critical, gProductName)
    End Sub

    ''' <summary>Asks whether the crash report may be sent.</summary>
    Friend Function jnEmailPerfectCrashReportToJK() As DialogResult
        If gbRunningCommandLine Then Return DialogResult.No
        Return If(MsgBox("Send the crash report?", MsgBoxStyle.YesNo Or MsgBoxStyle.Question, gProductName) = MsgBoxResult.Yes, DialogResult.Yes, DialogResult.No)
    End Function

    ''' <summary>Speaks the text (jnClassSpeech).</summary>
    Friend Sub jnSay(strText As String)
        Dim oSpeech As New jnClassSpeech
        oSpeech._Text = strText
        oSpeech.SayText()
        oSpeech.Dispose()
    End Sub

    ''' <summary>The name of this installation (computer and product), as the crash report shows it.</summary>
    Friend Function jnGetCurrentCusterNameAndInstance() As jnCustomerInstance
        Return New jnCustomerInstance With {.strIndexNameAndInstance = Environment.MachineName & "\" & gProductName}
    End Function

    Friend Class jnCustomerInstance
        Friend strIndexNameAndInstance As String = ""
    End Class

End Module

''' <summary>Shared file helpers (jnFile.GetFiles, jnFile.Delete ...).</summary>
Partial Friend NotInheritable Class jnFile
    Friend Shared Function GetFiles(strDirectory As String, strPattern As String) As FileInfo()
        Return New DirectoryInfo(strDirectory).GetFiles(If(strPattern = "", "*", strPattern))
    End Function

    Friend Shared Function Exists(strFileName As String) As Boolean
        Return System.IO.File.Exists(strFileName)
    End Function

    ''' <summary>Deletes the file when it is there; False when it can't be deleted (jnFunctions.jnDeleteFileName).</summary>
    Friend Shared Function Delete(strFileName As String) As Boolean
        Return jnDeleteFileName(strFileName)
    End Function

    ''' <summary>Copies the file; False when it can't be copied (jnFunctions.jnCopyFile).</summary>
    Friend Shared Function CopyFile(strSource As String, strTarget As String, bOverwrite As Boolean) As Boolean
        Return jnCopyFile(strSource, strTarget, bOverwrite)
    End Function

    ''' <summary>The text of the file; "" when it can't be read.</summary>
    Friend Shared Function TextReadFromFile(strFileName As String) As String
        Return jnLoadStringFromTextFile(strFileName)
    End Function

    ''' <summary>Writes (or with bAppend adds) the text to the file; False when it can't be written.</summary>
    Friend Shared Function WriteTextFile(strFileName As String, strText As String, bAppend As Boolean) As Boolean
        Return jnSaveStringToFileName(strFileName, strText, If(bAppend, FileMode.Append, FileMode.Create))
    End Function

    ''' <summary>The framework's file commands (jnFile.File.Exists ...).</summary>
    Friend Shared ReadOnly Property File As FileCommands
        Get
            Return New FileCommands
        End Get
    End Property

    Friend Class FileCommands
        Friend Function Exists(strFileName As String) As Boolean
            Return System.IO.File.Exists(strFileName)
        End Function
    End Class
End Class

Partial Friend NotInheritable Class jnFiles
    Friend Shared Function jnFile_Exists(strFileName As String) As Boolean
        Return File.Exists(strFileName)
    End Function
End Class

Friend NotInheritable Class jnDirectory
    Friend Shared Function GetDirectories(strDirectory As String) As DirectoryInfo()
        Return New DirectoryInfo(strDirectory).GetDirectories()
    End Function
End Class

''' <summary>Text files read and written whole (jnTextFile.ReadAllText ...).</summary>
Friend NotInheritable Class jnTextFile
    Friend Shared Function ReadAllText(strFileName As String) As String
        Return File.ReadAllText(strFileName)
    End Function

    Friend Shared Function WriteAllText(strFileName As String, strText As String) As Boolean
        File.WriteAllText(strFileName, strText)
        Return True
    End Function

    ''' <summary>A writer on a new (or emptied) file; with bUTF8 the text is written as UTF-8, else in the default code page.</summary>
    Friend Shared Function CreateText(strFileName As String, bUTF8 As Boolean) As StreamWriter
        Return New StreamWriter(strFileName, False, If(bUTF8, Encoding.UTF8, Encoding.Default))
    End Function
End Class

''' <summary>Shared helpers (Functions.GetExtensionOfFile ...).</summary>
Partial Friend NotInheritable Class Functions
    ''' <summary>The extension with its dot (".txt").</summary>
    Friend Shared Function GetExtensionOfFile(strFileName As String) As String
        Return Path.GetExtension(strFileName)
    End Function

    ''' <summary>The text of the file, URL-encoded.</summary>
    Friend Shared Function DecodeStringToEncodedURLString(strFileName As String, strExtension As String) As String
        Return System.Net.WebUtility.UrlEncode(File.ReadAllText(strFileName))
    End Function

    Friend Shared Sub jnSleep(intSleepInSeconds As Integer)
        System.Threading.Thread.Sleep(intSleepInSeconds * 1000)
    End Sub
End Class

Friend NotInheritable Class LogFunctions
    Friend Shared Sub LogThis(strMessage As String)
        jnLog(strMessage)
    End Sub
End Class

''' <summary>Small text files read, written and appended whole.</summary>
Friend NotInheritable Class modFileHandling
    Friend Shared Function cwReadSmallFile(strFileName As String) As String
        Return File.ReadAllText(strFileName)
    End Function

    Friend Shared Sub cwWriteSmallFile(strFileName As String, strText As String)
        File.WriteAllText(strFileName, strText)
    End Sub

    Friend Shared Sub cwAppendSmallFile(strFileName As String, strText As String)
        File.AppendAllText(strFileName, strText)
    End Sub
End Class

''' <summary>The program's globals as the crash report reads them (AppInfo.Instance.gbRunningCommandLine).</summary>
Friend NotInheritable Class AppInfo
    Friend Shared ReadOnly Property Instance As My.MyApplication
        Get
            Return My.Application
        End Get
    End Property
End Class
