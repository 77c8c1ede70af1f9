' Handles fatal-error reporting and offers helpers for files and scheduled tasks.
' jnMsgCatastrophic first fills the shared email form on Form1 with the version, the message, the
' customer and a recent error log. It then picks a path by the message text: a prompt, an
' immediate email with a notice, or a full crash path that terminates, shows a dialog, sends an
' enriched email and appends the message to a local report file. The file helpers read, join,
' compare, checksum and version files by path. The task helpers look up or delete Windows Task
' Scheduler entries by name and dispose the TaskService they create.
Option Compare Text

Imports System.IO
Imports Chilkat
Imports System.Security.Cryptography

Imports System.DirectoryServices.ActiveDirectory
Imports System.Net.NetworkInformation
Imports System.Management
Imports Microsoft.Win32.TaskScheduler
Imports System.Net.Http
Imports Newtonsoft.Json.Linq
Imports LogicNP.FileView.FileView
Imports LogicNP.FolderView.FolderView

Partial Module jnFunctions

    ''' <summary>
    ''' The email fields are set in their own Try, so a failure here only logs and leaves before any
    ''' dialog or send; strText is appended with &amp;=, so text builds up on the shared form across
    ''' calls.
    ''' </summary>
    Public Sub jnMsgCatastrophic(ByVal eMsg As String)
        Try
            Form1.cwEmailFile.strSendTo = "errors@crashreports.example"
            Form1.cwEmailFile.strText &= String.Concat("v", strVersion)
            Form1.cwEmailFile.strText &= vbCrLf & eMsg
            Form1.cwEmailFile.strText &= vbCrLf & "Customer:" & jnGetCurrentCusterNameAndInstance().strIndexNameAndInstance
            Dim strRecentOut2 As String
            strRecentOut2 = dirEXE() & "RecentErrorOut2.txt"
            ' A missing recent-error file gives an empty HTML body instead of an exception.
            If IO.File.Exists(strRecentOut2) Then
                Using SM2 As New StreamReader(strRecentOut2)
                    Form1.cwEmailFile.strHTMLBody = SM2.ReadToEnd()
                End Using
            Else
                Form1.cwEmailFile.strHTMLBody = ""
            End If
            Form1.cwEmailFile.strSendFrom = ""
            Form1.cwEmailFile.strSubject = "SOLLAZO Error C"
            Form1.cwEmailFile.strFileName = ".\POP\PleaseSendThisErrorReportToJK.txt"
            Form1.cwEmailFile.RefreshForm()
        Catch ex As Exception
            cwDebug("Double-error?")
            Exit Sub
        End Try
        Try
            ' Like with leading and trailing asterisks matches the phrase anywhere in the message,
            ' and Option Compare Text makes the match case-insensitive.
            If eMsg Like "*did not get a reply from any of the SOLLAZO stations*" Or eMsg Like "*Exception from HRESULT:*" Then
                Select Case MsgBox(Form1.cwTextCatalog.GetText(68), MsgBoxStyle.YesNoCancel)
                Case MsgBoxResult.Yes
                Case MsgBoxResult.No
                Case MsgBoxResult.Cancel
                End Select
            ElseIf eMsg Like "*Error opening ODBC connection to pervasive*" Then
                ' The ODBC case sends the form as filled so far, then shows catalog text 64.
                Form1.cwEmailFile.CreateFromString()
                Form1.cwEmailFile.SendEmailNOW(True)
                cwMsgBoxPlain(Form1.cwTextCatalog.GetText(64))
            Else
                ' Every message that matches neither pattern ends up here: termination first, then
                ' the crash-report prompt, then the custom dialog built from catalog texts 82 to
                ' 84 with the message quoted.
                Call jnTerminateApp(eMsg)
                Dim dr As System.Windows.Forms.DialogResult = jnEmailPerfectCrashReportToJK()
                Call jnCustomErrorMessage( _
                    Form1.cwTextCatalog.GetText(82), _
                        String.Concat(Form1.cwTextCatalog.GetText(83), _
                        String.Concat(" """, eMsg, """")), _
                    Form1.cwTextCatalog.GetText(84))

                Form1.cwEmailFile.strText &= String.Concat("vv:", strVersion)
                ' Unlike RecentErrorOut2, this file is opened without an existence check, so if it
                ' is missing the outer Catch runs and neither the email nor the local append
                ' happens.
                Dim strRecentOut As String = dirEXE() & "RecentErrorOut.txt"
                Using SM As New StreamReader(strRecentOut)
                    Form1.cwEmailFile.strHTMLBody &= SM.ReadToEnd()
                End Using
                ' The message and customer are appended as paragraphs after the log contents, and
                ' the subject also carries the customer.
                Form1.cwEmailFile.strHTMLBody &= String.Concat("<p>", eMsg, "</p>")
                Form1.cwEmailFile.strHTMLBody &= String.Concat("<p>Customer: ", jnGetCurrentCusterNameAndInstance().strIndexNameAndInstance, "</p>")
                Form1.cwEmailFile.strSubject = "Crash 1-c at:" & jnGetCurrentCusterNameAndInstance().strIndexNameAndInstance

                Form1.cwEmailFile.SendEmailNOW(True)

                ' The message is also kept in the same local file that was set as the email's file
                ' name above.
                Call jnAppendTextToFile( _
                    eMsg, _
                    ".\POP\PleaseSendThisErrorReportToJK.txt")
            End If
        Catch ex As Exception
            ' The fallback message is shown only in interactive runs; in a command-line run a
            ' failure here is silent.
            If AppInfo.Instance.gbRunningCommandLine = False Then
                jnSay(Form1.cwTextCatalog.GetText(204))
                jnMsgCritical(Form1.cwTextCatalog.GetText(213), AppInfo.Instance.gbRunningCommandLine)
            End If
        End Try

    End Sub  'jnMsgCatastrophic

    ''' <summary>
    ''' Each input is read whole, and the output gets the first file's text followed directly by the
    ''' second's, with no separator.
    ''' </summary>
    Public Sub jnAppendTwoFiles(ByVal strFileInOne As String, _
                                ByVal strFileInTwo As String, _
                                ByVal strFileOut As String)
        Dim strNumber1 As String
        strNumber1 = modFileHandling.cwReadSmallFile(strFileInOne)

        Dim strNumber2 As String
        strNumber2 = modFileHandling.cwReadSmallFile(strFileInTwo)

        Call modFileHandling.cwWriteSmallFile(strFileOut, strNumber1 & strNumber2)
    End Sub

    Public Sub jnAppendTextToFile(ByVal strStringIn As String, _
                                  ByVal strFile As String)
        Call modFileHandling.cwAppendSmallFile(strFile, strStringIn)
    End Sub

    Friend Function jnGetFileLastModifiedDate(ByVal strFileName As String) As DateTime
        Return IO.File.GetLastWriteTime(strFileName)
    End Function

    Friend Function jnGetFileVersion(ByVal strFileName As String) As String
        Try
            Return FileVersionInfo.GetVersionInfo(strFileName).FileVersion
        Catch ex As Exception
            jnCouldntFindTellUser(strFileName)
            Return "err"
        End Try
    End Function

    ''' <summary>
    ''' Chilkat's ZipCrc gives the file's CRC-32, which is narrowed to UInt32 and turned into a hex
    ''' string.
    ''' </summary>
    Friend Function jnGetFileCRC(ByVal strFileName As String) As String
        Dim crc As Chilkat.ZipCrc = New Chilkat.ZipCrc
        Dim crcValue As Long
        crcValue = crc.FileCrc(strFileName)
        Return crc.ToHex(CUInt(crcValue))
    End Function

    Friend Function jnDoTwoFilesMatch(ByVal strFileName1 As String, ByVal strFileName2 As String) As Boolean
        Dim FilesMatch As Boolean = True
        Dim int1 As Integer
        Dim int2 As Integer

        Dim fs1 As FileStream = Nothing
        Dim fs2 As FileStream = Nothing

        Try
            fs1 = New FileStream(strFileName1, FileMode.Open, IO.FileAccess.Read)
            fs2 = New FileStream(strFileName2, FileMode.Open, IO.FileAccess.Read)

            ' Check the file sizes. If they are not the same, the files  
            ' are not the same.  
            If fs1.Length <> fs2.Length Then
                ' Close the file  
                fs1.Close()
                fs2.Close()

                ' Return false to indicate files are different  
                Return False
            End If

            ' Read and compare a byte from each file until either a  
            ' non-matching set of bytes is found or until the end of  
            ' file1 is reached.  
            Do
                ' Lengths are equal at this point, so both streams reach -1 together. For "AB" and
                ' "AC", 65 equals 65, then 66 against 67 stops the loop, and 66-67 gives False;
                ' identical files stop with -1 on both sides, a difference of 0.
                int1 = fs1.ReadByte()
                int2 = fs2.ReadByte()
            Loop While int1 = int2 And int1 <> -1

            'Close the files.  
            fs1.Close()
            fs2.Close()

            If (int1 - int2) <> 0 Then
                FilesMatch = False
            End If

        Catch ex As Exception
            ' Any open or read failure, such as a missing file, counts as a mismatch; Finally
            ' closes whichever streams were opened.
            Call jnDebug(ex.ToString())
            FilesMatch = False
        Finally
            If fs1 IsNot Nothing Then fs1.Close()
            If fs2 IsNot Nothing Then fs2.Close()
        End Try
        Return FilesMatch
    End Function

    ''' <summary>
    ''' The title and the what-happened text are trimmed but the how-to-fix text is not; the dialog
    ''' is modal, so the caller waits until it closes.
    ''' </summary>
    Friend Sub jnCustomErrorMessage(ByVal strTitle As String, _
                                    ByVal strWhatHappened As String, _
                                    ByVal strHowToFix As String)
        jnNew700FormDialog.Text = Trim(strTitle)
        jnNew700FormDialog.tbWhatHappened.Text = Trim(strWhatHappened)
        jnNew700FormDialog.tbHowToFix.Text = strHowToFix
        Beep()
        jnNew700FormDialog.ShowDialog()
        jnNew700FormDialog.Dispose()
    End Sub

    ''' <summary>
    ''' The result is False only when GetTask returns Nothing; a found task or a thrown exception
    ''' both leave it True.
    ''' </summary>
    Friend Function jnDoesTaskExist(ByVal strTaskName As String) As Boolean
        Dim bExists As Boolean = True
        Dim Service As New TaskService
        Dim taskDef As TaskDefinition = Service.NewTask
        Dim Task As Microsoft.Win32.TaskScheduler.Task

        Try
            Task = Service.GetTask(strTaskName)
            If Task Is Nothing Then
                Return False
            Else
                Dim trigger As String = Task.Definition.ToString()
            End If
        Catch ex As System.Exception
            bExists = True
        Finally
            Service.Dispose()
        End Try

        jnDoesTaskExist = bExists
    End Function

    ''' <summary>
    ''' The deletion goes through TaskService.Instance, while the locally created Service is only
    ''' disposed. Passing True asks DeleteTask to throw when the task does not exist, so a missing
    ''' task also reports False.
    ''' </summary>
    Friend Function jnDeleteScheduledTask(ByVal strTaskName As String) As Boolean
        Dim bDeleted As Boolean = True
        Dim Service As New TaskService
        Dim taskDef As TaskDefinition = Service.NewTask
        If cwIsNullOrEmpty(strTaskName) Then
            Service.Dispose()
            Return False
        End If
        ' The result is False when the name is empty or DeleteTask throws.
        Try
            TaskService.Instance.RootFolder.DeleteTask(strTaskName, True)
        Catch exTaskDel As Exception
            bDeleted = False
        Finally
            Service.Dispose()
        End Try

        jnDeleteScheduledTask = bDeleted
    End Function

End Module
