Option Explicit On

Imports System.Text.RegularExpressions ' Required by jnGetDelimitedWordCaseIgnoreCase
Imports System.IO

#Region "jnFunctionsMonitorDebugger"
Module jnFunctionsMonitorDebugger

#Region "Constants"

    ' The values the functions of this module test, wait and write with.
    Friend Const msgFalse As Boolean = False
    Friend Const msgTrue As Boolean = True
    Friend Const msgZero As Integer = 0
    Friend Const msgFifty As Integer = 50
    Friend Const msgOneHundred As Integer = 100
    Friend Const msgOneThousand As Integer = 1000
    Friend Const msgSleepTime As Integer = 0
    Friend Const _strBackSlash As Char = "\"c
    Friend Const _chrTab As String = vbTab
    Friend Const chrWrap As String = vbCrLf
    Friend Const _strUnableURL As String = "Unable to open the address:"
    Friend Const _strError As String = "Error: "
    Friend Const msgnReading As String = "Reading"
    Friend Const msgNotApplicable As String = "N/A"

#End Region

#Region "jnLoadStringFromTextFile"

    ''' <summary>
    ''' Returns the whole file as one string, or "" when the file is missing or any read error
    ''' occurs, so an empty file and a failed read look the same.
    ''' </summary>
    Public Function jnLoadStringFromTextFile(ByVal strFileName As String) As String
        'Will return a string containing everything in the file ... embedded vbCrLfs and all
        'Returns "" if the file does not exist or if some error ocurrs and the file isnt read

        Dim FF As StreamReader
        Dim tmp As String

        ' The existence check resolves relative names against the current directory, the same base
        ' File.OpenText uses.
        If Not jnFileNameExists(strFileName) Then jnLoadStringFromTextFile = "" : Exit Function

        Try
            FF = File.OpenText(strFileName)
            tmp = FF.ReadToEnd
            FF.Close()
            FF.Dispose()
            jnLoadStringFromTextFile = tmp
        Catch ex As Exception
            jnLoadStringFromTextFile = ""
        Finally
            If FF IsNot Nothing Then FF.Dispose()
        End Try

    End Function

#End Region
#Region "jnGetDelimitedWord"

    ''' <summary>
    ''' lngIndex is one-based and the result is always lowercased, e.g. ("0,62,8500,14800", 2, ",")
    ''' returns "62".
    ''' </summary>
    Function jnGetDelimitedWordCaseIgnoreCase(ByVal strStringIn As String, ByVal lngIndex As Integer, ByVal chrDelimit As String) As String

        '================================================================================================
        ' This function will take a string pulled from an ini file, as in a line from FORMS.INI, having
        ' an entry like:
        '       prnRect="0,62,8500,14800"
        '
        ' and return the index of the sub field specified. Failure causes "" to be returned
        '
        '================================================================================================


        '-----------------------
        Dim ArrayStrings() As String
        '-----------------------

        If jnIsStringFoundInAnotherString(strStringIn, chrDelimit) = msgFalse And lngIndex > msgZero Then jnGetDelimitedWordCaseIgnoreCase = "" : Exit Function

        ' Converts the caller's one-based index to the zero-based array position.
        lngIndex = lngIndex - 1 'array index is zero based

        ' The delimiter is escaped before use, so characters such as "|", "." or "*" are matched
        ' literally.
        ArrayStrings = Regex.Split(strStringIn, Regex.Escape(chrDelimit), RegexOptions.IgnoreCase)
        ' A blank or whitespace-only input always gives "".
        If (ArrayStrings.Count <= lngIndex) = msgFalse And Trim(strStringIn) <> "" Then jnGetDelimitedWordCaseIgnoreCase = LCase(ArrayStrings(lngIndex)) Else jnGetDelimitedWordCaseIgnoreCase = ""

    End Function

#End Region
#Region "jnIsStringFoundInAnotherString"

    Public Function jnIsStringFoundInAnotherString(ByVal strStringToSearchWithin As String, ByVal strStringToSearchFor As String) As Boolean
        'Returns msgFalse if strStringToSearchFor is not found within strStringToSearchWithin

        jnIsStringFoundInAnotherString = msgFalse

        ' InStr returns the one-based position of the match, or 0 when there is none.
        If InStr(strStringToSearchWithin, strStringToSearchFor) > msgZero Then jnIsStringFoundInAnotherString = msgTrue Else jnIsStringFoundInAnotherString = msgFalse

    End Function

#End Region
#Region "jnGetLastFolderInDirectoryPath"

    ''' <summary>
    ''' The result is trimmed and uppercased.
    ''' </summary>
    Public Function jnGetLastFolderInDirectoryPath(ByVal strDirectory As String) As String
        'Code CANNOT process a filename, this should be a directory location
        'Returns the last folder within a directory string passed
        '
        'Passing   "E:\Development Projects\VB 6 Project Ideas"
        'returns   "VB 6 Project Ideas"
        '
        'Passing "C:\WINNT\SYSTEM32"
        'returns "SYSTEM32"

        Dim delimiter() As Char = New Char() {_strBackSlash}

        If Trim(strDirectory) = "" Then jnGetLastFolderInDirectoryPath = ("") : Exit Function

        ' LastIndexOfAny returns -1 when there is no backslash, so the whole string is kept. For
        ' "C:\WINNT\SYSTEM32", 17 - 8 - 1 = 8 characters gives "SYSTEM32". A trailing backslash
        ' yields "".
        jnGetLastFolderInDirectoryPath = UCase(Trim(Microsoft.VisualBasic.Right(strDirectory, (strDirectory.Length - strDirectory.LastIndexOfAny(delimiter) - 1))))

    End Function

#End Region
#Region "jnPauseXNumberOfSeconds"

    Public Sub jnPauseXNumberOfSeconds(ByVal intSecondsToWait As Single)
        'Pass number of seconds to wait, this subroutine will hold your app for that much time
        Dim sngStart As Single
        Dim sngEnd As Single

        Call jnSleep(msgSleepTime)

        ' A value of zero or less falls back to msgOneThousand instead of returning at once.
        If intSecondsToWait > msgZero Then intSecondsToWait = intSecondsToWait * msgOneThousand Else intSecondsToWait = msgOneThousand
        sngStart = Microsoft.VisualBasic.DateAndTime.Timer
        sngEnd = Microsoft.VisualBasic.DateAndTime.Timer
        Do Until (sngEnd - sngStart) * msgOneThousand >= intSecondsToWait

            sngEnd = Microsoft.VisualBasic.DateAndTime.Timer
            If sngEnd < sngStart Then sngEnd = sngEnd + 86400.0F
            Call jnSleep(msgSleepTime)
            ' Longer waits poll in 100 ms steps and shorter ones in 50 ms steps, so the loop does
            ' not spin.
            If intSecondsToWait >= msgOneHundred Then
                System.Threading.Thread.Sleep(msgOneHundred)
            Else
                System.Threading.Thread.Sleep(msgFifty)
            End If
            Call jnSleep(msgSleepTime)

        Loop


    End Sub

#End Region
#Region "jnFileNameExists"

    Public Function jnFileNameExists(ByVal strFileName As String) As Boolean
        'Does a return of file if found in directory

        If Trim(strFileName) = "" Then jnFileNameExists = msgFalse : Exit Function


        ' Path.Combine returns strFileName unchanged when it is rooted, so absolute paths are
        ' checked as given and relative ones against the current directory.
        If File.Exists(System.IO.Path.Combine(System.Environment.CurrentDirectory, strFileName)) Then   ' Does a return of file if found
            jnFileNameExists = msgTrue
        Else
            jnFileNameExists = msgFalse
        End If

    End Function

#End Region
#Region "jnOpenURL"

    Public Sub jnOpenURL(ByVal strURL As String)
        'Example call ... jnOpenURL("www.google.com")
        'Will open the users configured web browser and navigate to that page

        Dim cMsgPath As Process

        Try
            ' On the .NET Framework, Process.Start with a URL goes through the shell, which opens
            ' the default browser.
            cMsgPath = Process.Start(strURL)
        Catch ex As Exception
            ' A failure is shown to the user in a message box and is not rethrown.
            Dim msgResponse As MsgBoxResult = MsgBox(_strUnableURL & chrWrap & strURL & chrWrap & _strError & ex.Message, MsgBoxStyle.OkOnly)
        End Try

    End Sub

#End Region
#Region "jnReplaceCharacters"

    Public Function jnReplaceCharacters(ByVal strStringIn As String, ByVal strCharactersToFind As String, ByVal strCharactersToReplaceWith As String) As String
        'Example call ...     strFinal = jnReplaceCharacters("Development Projects", " ", "VB")
        'Will return "DevelopmentVBProjects" in the lcTempString return variable

        Dim lcTempString As String
        lcTempString = ""

        ' A blank or whitespace-only input returns "" even when it holds characters to replace.
        If Trim(strStringIn) = "" Then Return lcTempString

        ' vbBinaryCompare makes the match case-sensitive.
        lcTempString = Replace(strStringIn, strCharactersToFind, strCharactersToReplaceWith, , , vbBinaryCompare)

        Return lcTempString

    End Function

#End Region
#Region "jnLoadArrayPassedFromTextFile"

    ''' <summary>
    ''' Lines are appended to the caller's list, which is not cleared first. Each line is trimmed
    ''' and blank lines are kept as "".
    ''' </summary>
    Public Function jnLoadArrayPassedFromTextFile(ByVal strFileName As String, ByRef aArrayList As ArrayList) As Boolean

        Dim FF As StreamReader

        jnLoadArrayPassedFromTextFile = msgFalse

        If Not jnFileNameExists(strFileName) Then Exit Function

        Try
            FF = File.OpenText(strFileName)
            Dim fileData As String = FF.ReadLine()
            Do While Not (fileData Is Nothing)
                fileData = Trim(fileData)
                Dim addIndex As Integer = aArrayList.Add(fileData)
                fileData = FF.ReadLine()
            Loop
            FF.Close()
            FF = Nothing
            jnLoadArrayPassedFromTextFile = msgTrue
        Catch ex As Exception
            ' Lines added before a read error stay in the list even though False is returned.
            jnLoadArrayPassedFromTextFile = msgFalse
        Finally
            If FF IsNot Nothing Then FF.Dispose()
        End Try


    End Function

#End Region
#Region "jnLoadArrayWithEventServerFileListInfoFromDirectoryPassed"

    ''' <summary>
    ''' strFileType is a GetFiles search pattern. Matches are appended to the caller's list.
    ''' </summary>
    Public Function jnLoadArrayWithEventServerFileListInfoFromDirectoryPassed(ByVal strDirectory As String, _
                                                                              ByVal strFileType As String, _
                                                                              ByRef aArrayList As ArrayList, _
                                                                              ByVal bTodaysFilesOnly As Boolean, _
                                                                              ByVal strFileMailOrSQL As String) As Boolean

        jnLoadArrayWithEventServerFileListInfoFromDirectoryPassed = msgFalse

        If Not jnDirectoryExists(strDirectory) Then Exit Function

        Try
            Dim F As System.IO.FileInfo
            ' GetFiles does not guarantee any order, so entries are not sorted by date.
            For Each F In New System.IO.DirectoryInfo(Trim(strDirectory)).GetFiles(strFileType)
                If bTodaysFilesOnly Then
                    If jnGetDateInServerREADYFormat(Microsoft.VisualBasic.FileDateTime(F.FullName)) = jnGetTodaysDateInServerREADYFormat() Then
                        ' Each entry is a five-element array: the date with a trailing tab,
                        ' msgnReading, strFileMailOrSQL, msgNotApplicable, and the full path.
                        Call aArrayList.Add(New String() {jnGetDateInServerDatabaseFormat(Microsoft.VisualBasic.FileDateTime(F.FullName)) & _chrTab, msgnReading, strFileMailOrSQL, msgNotApplicable, F.FullName})
                    End If
                Else
                    Call aArrayList.Add(New String() {jnGetDateInServerDatabaseFormat(Microsoft.VisualBasic.FileDateTime(F.FullName)) & _chrTab, msgnReading, strFileMailOrSQL, msgNotApplicable, F.FullName})
                End If
            Next
            jnLoadArrayWithEventServerFileListInfoFromDirectoryPassed = msgTrue
        Catch ex As Exception
            jnLoadArrayWithEventServerFileListInfoFromDirectoryPassed = msgFalse
        End Try

    End Function

    ''' <summary>
    ''' Same filtering as the event-server version, but each entry is one string: the date, a tab,
    ''' then the file name.
    ''' </summary>
    Public Function jnLoadArrayWithViewerFileListInfoFromDirectoryPassed(ByVal strDirectory As String, _
                                                                         ByVal strFileType As String, _
                                                                         ByRef aArrayList As ArrayList, _
                                                                         ByVal bTodaysFilesOnly As Boolean) As Boolean

        jnLoadArrayWithViewerFileListInfoFromDirectoryPassed = msgFalse

        If Not jnDirectoryExists(strDirectory) Then Exit Function

        Try
            Dim F As System.IO.FileInfo
            For Each F In New System.IO.DirectoryInfo(Trim(strDirectory)).GetFiles(strFileType)
                If bTodaysFilesOnly Then
                    If jnGetDateInServerREADYFormat(Microsoft.VisualBasic.FileDateTime(F.FullName)) = jnGetTodaysDateInServerREADYFormat() Then
                        Call aArrayList.Add(jnGetDateInServerDatabaseFormat(Microsoft.VisualBasic.FileDateTime(F.FullName)) & _chrTab & jnGetFileNameOutOfFullyQualifiedURL(F.FullName))
                    End If
                Else
                    Call aArrayList.Add(jnGetDateInServerDatabaseFormat(Microsoft.VisualBasic.FileDateTime(F.FullName)) & _chrTab & jnGetFileNameOutOfFullyQualifiedURL(F.FullName))
                End If
            Next
            jnLoadArrayWithViewerFileListInfoFromDirectoryPassed = msgTrue
        Catch ex As Exception
            jnLoadArrayWithViewerFileListInfoFromDirectoryPassed = msgFalse
        End Try

    End Function

#End Region
#Region "jnDirectoryExists"

    ''' <summary>
    ''' A whitespace-only name returns False. Relative paths are checked against the current
    ''' directory.
    ''' </summary>
    Public Function jnDirectoryExists(ByVal strDirectory As String) As Boolean
        'Returns exists or not of the directory passed

        If Trim(strDirectory) = "" Then jnDirectoryExists = msgFalse : Exit Function

        If Directory.Exists(strDirectory) Then   ' Does a return of file if found
            jnDirectoryExists = msgTrue
        Else
            jnDirectoryExists = msgFalse
        End If

    End Function

#End Region

#Region "jnSleep"

    ''' <summary>
    ''' Lets the window handle its waiting messages, then waits the given number of milliseconds.
    ''' </summary>
    Public Sub jnSleep(ByVal iMilliseconds As Integer)
        Application.DoEvents()
        System.Threading.Thread.Sleep(iMilliseconds)
    End Sub

#End Region
#Region "jnGetDateInServerREADYFormat"

    ''' <summary>
    ''' The day of a date as yyyyMMdd, so that two times of one day give the same text.
    ''' </summary>
    Public Function jnGetDateInServerREADYFormat(ByVal dtDate As Date) As String
        Return dtDate.ToString("yyyyMMdd", Globalization.CultureInfo.InvariantCulture)
    End Function

    Public Function jnGetTodaysDateInServerREADYFormat() As String
        Return jnGetDateInServerREADYFormat(Now)
    End Function

    ''' <summary>
    ''' A date and time as yyyy-MM-dd HH:mm:ss, which sorts as text in the order of time.
    ''' </summary>
    Public Function jnGetDateInServerDatabaseFormat(ByVal dtDate As Date) As String
        Return dtDate.ToString("yyyy-MM-dd HH:mm:ss", Globalization.CultureInfo.InvariantCulture)
    End Function

#End Region
#Region "jnGetFileNameOutOfFullyQualifiedURL"

    ''' <summary>
    ''' The last part of a path or address, after its last \ or /.
    ''' </summary>
    Public Function jnGetFileNameOutOfFullyQualifiedURL(ByVal strURL As String) As String
        Return strURL.Substring(strURL.LastIndexOfAny(New Char() {_strBackSlash, "/"c}) + 1)
    End Function

#End Region
#Region "jnGetBinDirectory"

    ''' <summary>
    ''' The folder this program runs from, with no separator at its end.
    ''' </summary>
    Public Function jnGetBinDirectory() As String
        Return Path.GetDirectoryName(System.Reflection.Assembly.GetExecutingAssembly().Location)
    End Function

#End Region
#Region "GetDelimitedField"

    ''' <summary>
    ''' Field iIndex (counted from 0) of strStringIn split at strDelimiter, or "" past the last
    ''' field. With an empty delimiter the whole string is field 0.
    ''' </summary>
    Public Function GetDelimitedField(ByVal strStringIn As String, ByVal iIndex As Integer, ByVal strDelimiter As String) As String
        Dim aFields() As String = Split(strStringIn, strDelimiter)
        If iIndex < aFields.Length Then Return aFields(iIndex)
        Return ""
    End Function

    Public Function GetStringPart(ByVal strStringIn As String, ByVal iIndex As Integer, ByVal strDelimiter As String) As String
        Return GetDelimitedField(strStringIn, iIndex, strDelimiter)
    End Function

#End Region
#Region "ArrayClearAllItems"

    Public Sub ArrayClearAllItems(ByVal aArrayList As ArrayList)
        aArrayList.Clear()
    End Sub

    Public Sub jnClearDataGridView(ByVal dgvGrid As DataGridView)
        dgvGrid.Rows.Clear()
    End Sub

#End Region
#Region "getDayNbrSuffix"

    ''' <summary>
    ''' The ending of a day of the month as an ordinal: 1st, 2nd, 3rd, 4th ... 11th, 12th, 13th ... 21st.
    ''' </summary>
    Public Function getDayNbrSuffix(ByVal iDay As Integer) As String
        If iDay Mod 100 >= 11 AndAlso iDay Mod 100 <= 13 Then Return "th"
        Select Case iDay Mod 10
            Case 1 : Return "st"
            Case 2 : Return "nd"
            Case 3 : Return "rd"
        End Select
        Return "th"
    End Function

#End Region
#Region "OpenLogDirectory"

    ''' <summary>
    ''' Opens a log folder in the file explorer. A failure is shown to the user.
    ''' </summary>
    Public Sub OpenLogDirectory(ByVal strDirectory As String)
        Try
            Process.Start("explorer.exe", Chr(34) & strDirectory.Replace(_strBackSlash, Path.DirectorySeparatorChar) & Chr(34))
        Catch ex As Exception
            MsgBox("Unable to open the folder " & strDirectory & chrWrap & _strError & ex.Message, MsgBoxStyle.Exclamation)
        End Try
    End Sub

    ''' <summary>
    ''' Opens a log file in Notepad++. A failure is shown to the user.
    ''' </summary>
    Public Sub ShowFileInNotepadPlusPlus(ByVal strFileName As String)
        Try
            Process.Start("notepad++.exe", Chr(34) & strFileName.Replace(_strBackSlash, Path.DirectorySeparatorChar) & Chr(34))
        Catch ex As Exception
            MsgBox("Unable to open " & strFileName & " in Notepad++" & chrWrap & _strError & ex.Message, MsgBoxStyle.Exclamation)
        End Try
    End Sub

#End Region
#Region "LoadGridBackEnd"

    ''' <summary>
    ''' Adds the logs (*.strFileType) of one rule-log folder to aArrayList, three entries a log:
    ''' the record "strFileMailOrSQL|rule~file name~event count", the log's full path and the time
    ''' it was written. The event count is the last line of the log. The logs go in the order of
    ''' their names, the last first when bSortDescending is set. False when the folder is missing.
    ''' </summary>
    Public Function LoadGridBackEnd(ByVal strDirectory As String, ByVal strFileType As String, ByRef aArrayList As ArrayList, ByVal bSortDescending As Boolean, ByVal strFileMailOrSQL As String) As Boolean
        If Not jnDirectoryExists(strDirectory) Then Return msgFalse
        Dim aFiles() As String = Directory.GetFiles(strDirectory, "*." & strFileType)
        Array.Sort(aFiles)
        If bSortDescending Then Array.Reverse(aFiles)
        For Each strFile As String In aFiles
            Dim strLog As String = jnLoadStringFromTextFile(strFile).Trim()
            aArrayList.Add(strFileMailOrSQL & "|" & Path.GetFileNameWithoutExtension(strFile) & "~" & Path.GetFileName(strFile) & "~" & strLog.Substring(strLog.LastIndexOf(vbLf) + 1))
            aArrayList.Add(strFile)
            aArrayList.Add(jnGetDateInServerDatabaseFormat(File.GetLastWriteTime(strFile)))
        Next
        Return msgTrue
    End Function

#End Region
#Region "GoodBadViewer"

    ''' <summary>
    ''' Adds the viewer logs (*.strFileType) of strDirectory to aArrayList, one entry a log:
    ''' "time|full path|full path", the time as yyyy-MM-dd HH:mm:ss. A log's name tells its
    ''' profile and events (see Helpers). Only today's logs when bTodaysFilesOnly is set. False
    ''' when the folder is missing.
    ''' </summary>
    Public Function GoodBadViewer(ByVal strDirectory As String, ByVal strFileType As String, ByRef aArrayList As ArrayList, ByVal bTodaysFilesOnly As Boolean) As Boolean
        If Not jnDirectoryExists(strDirectory) Then Return msgFalse
        For Each strFile As String In Directory.GetFiles(strDirectory, "*." & strFileType)
            If bTodaysFilesOnly AndAlso jnGetDateInServerREADYFormat(FileDateTime(strFile)) <> jnGetTodaysDateInServerREADYFormat() Then Continue For
            aArrayList.Add(jnGetDateInServerDatabaseFormat(FileDateTime(strFile)) & "|" & strFile & "|" & strFile)
        Next
        Return msgTrue
    End Function

#End Region

End Module
#End Region ' End jnFunctionsMonitorDebugger
