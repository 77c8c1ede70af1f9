Option Compare Text

Imports System.IO
Imports System.Text

Partial Module jnFunctions

#Region "       Functions"

    Public Function jnConvertToCheckState(ByVal strIn As String) As System.Windows.Forms.CheckState
        Dim strTemp As String = jnTrim(strIn)
        ' Option Compare Text makes these tests case-insensitive, so "TRUE" and "Yes" match too.
        If strTemp = "true" Then
            Return CheckState.Checked
        ElseIf strTemp = "on" Then
            Return CheckState.Checked
        ElseIf strTemp = "false" Then
            Return CheckState.Unchecked
        ElseIf strTemp = "off" Then
            Return CheckState.Unchecked
        ElseIf strTemp = "1" Then
            Return CheckState.Checked
        ElseIf strTemp = "0" Then
            Return CheckState.Unchecked
        ElseIf strTemp = "-1" Then
            Return CheckState.Indeterminate
        ElseIf strTemp = "yes" Then
            Return CheckState.Checked
        ElseIf strTemp = "no" Then
            Return CheckState.Unchecked
        Else
            jnLog("jnFunctions.jnConvertToCheckState:  entry point invalid.  " & strIn & ", return value = jnCheck.Cancel to flag for yes no cancel box.")
            ' Unknown input returns the same Indeterminate as "-1" and differs only by the log
            ' entry.
            Return CheckState.Indeterminate
        End If
    End Function

    'little routine for crystal reports
    Public Function jnConvertBooleanTo1Or0String(ByVal bValue As Boolean) As String
        'used for crystal reports where need to pass string.  For proc we set as boolean, but in report, we are comparing to see if = 1, so this seemed a good way to do it rather than remember table above, etc.
        Dim strTemp As String = ""
        If bValue = True Then
            strTemp = "1"
        Else
            strTemp = "0"
        End If
        Return strTemp
    End Function

    '07/19/2011 use this in applying the day retention filter - here apply a number of instances
    ' Date      : 3/4/2011
    ' Purpose   : delete all files in a folder, except for a certain number.  also filter and only delete files that begin with strFileNameIn and end with strFileExtensionIn
    Public Function jnDeleteFilesInFolderBasedOnInstanceCount(ByVal strDirectoryIn As String, ByVal strFileNameIn As String, ByVal strFileExtensionIn As String, ByVal intInstanceCountIn As Integer) As Boolean

        Dim boolTemp As Boolean = False

        Try
            'get array
            Dim dirFileList() As System.IO.FileInfo = New DirectoryInfo(strDirectoryIn).GetFiles()

            'count to make array of proper size
            Dim intCount As Integer = UBound(dirFileList)
            ' An empty folder gives UBound = -1, so both arrays are empty and nothing is deleted.
            Dim dateArray(intCount) As Date
            Dim intTemp As Integer = 0
            Dim intFileNameLength As Integer = jnLen(Trim(strFileNameIn))

            'set array to date values
            For i As Integer = 0 To intCount

                dateArray(i) = dirFileList(i).LastWriteTime

            Next

            'sort by date, newest first
            Array.Sort(dateArray, dirFileList)
            ' Only the file list is reversed, leaving it newest first; the date array is not read
            ' after the sort.
            Array.Reverse(dirFileList)

            'now delete everything past instance count
            For intIndex As Integer = 0 To (dirFileList.Count() - 1)

                ' Matching is by name prefix and by the extension from Path.GetExtension, which
                ' includes the dot, so the extension must be passed like ".log". Option Compare
                ' Text makes both matches case-insensitive.
                If Left(jnTrim(dirFileList(intIndex).Name), intFileNameLength) = jnTrim(strFileNameIn) And jnTrim(Path.GetExtension(dirFileList(intIndex).Name)) = jnTrim(strFileExtensionIn) Then
                    intTemp = intTemp + 1
                    ' This keeps the newest intInstanceCountIn matching files. For example, 5
                    ' matches with a count of 3 deletes the 2 oldest, and a count of 0 deletes
                    ' every match.
                    If intTemp > intInstanceCountIn Then
                        jnLog("jnFunctions.jnDeleteFilesInFolderBasedOnInstanceCount:  " & strDirectoryIn & "\" & dirFileList(intIndex).Name)

                        If jnDeleteFileName(strDirectoryIn & "\" & dirFileList(intIndex).Name) = False Then

                            jnLog("jnFunctions.jnDeleteFilesInFolderBasedOnInstanceCount:  File.Delete attempt failed.  " & strDirectoryIn & "\" & dirFileList(intIndex).Name)

                        End If
                    End If
                End If

            Next
        Catch exError As Exception
            jnLog("jnFunctions.jnDeleteFilesInFolderBasedOnInstanceCount:  error = " & exError.Message)
            boolTemp = True
        End Try

        ' Returns True only when an exception was caught. A failed single delete is logged and
        ' does not change the result.
        Return boolTemp

    End Function

    '07/19/2011 originally created this function based on age of the file, fine for email and messaging but not good for all of my log files of which I have a lot.  so creating the other one based on a number of instances
    ' Date      : 3/4/2011
    ' Purpose   : delete all files in a folder that are older than a certain number of days
    Public Function jnDeleteFilesInFolderBasedOnAge(ByVal strDirectoryIn As String, ByVal intDays As Integer, ByVal bIncludeDirectories As Boolean) As Boolean
        'this will delete all files in the folder that are older than the passed days argument
        Dim bTemp As Boolean = False
        Dim ts As System.TimeSpan

        Dim strArray() As String

        Try
            strArray = Directory.GetFiles(strDirectoryIn)
            For Each s As String In strArray
                ts = Now.Subtract(File.GetLastWriteTime(s))
                ' Days counts whole days only. With intDays = 7, a file 7 days 23 hours old is
                ' kept.
                If ts.Days > intDays Then
                    jnLog("jnFunctions.jnDeleteFilesInFolderBasedOnAge:  " & s)
                    jnDeleteFileName(s)
                End If
            Next
            '06/25/2013 assume this is a recursive option, in which there may be folders that also need to be deleted
            If bIncludeDirectories = True Then
                Dim strDirectoryArray() As String
                strDirectoryArray = Directory.GetDirectories(strDirectoryIn)
                For Each sDirectory As String In strDirectoryArray
                    ts = Now.Subtract(File.GetLastWriteTime(sDirectory))
                    ' The recursive call catches its own errors, so a failure inside one subfolder
                    ' does not stop this loop.
                    jnDeleteFilesInFolderBasedOnAge(sDirectory, intDays, bIncludeDirectories)
                    If ts.Days > intDays Then
                        'see if directory is empty and then can delete
                        If ((Directory.GetFiles(sDirectory).Count + Directory.GetDirectories(sDirectory).Count) = 0) Then
                            jnLog("jnFunctions.jnDeleteFilesInFolderBasedOnAge:  Delete empty directory = " & sDirectory)
                            My.Computer.FileSystem.DeleteDirectory(sDirectory, FileIO.DeleteDirectoryOption.ThrowIfDirectoryNonEmpty)
                        End If
                    End If
                Next
            End If
        Catch exError As Exception
            jnLog("jnFunctions.jnDeleteFilesInFolderBasedOnAge:  error = " & exError.Message)
            bTemp = True
        End Try

        Return bTemp

    End Function

    Public Function jnDeleteFileName(ByVal strFileName As String) As Boolean
        'delete a file name if exists
        Try
            If jnFileExists(strFileName) = True Then
                File.Delete(strFileName)
            End If
            ' Also returns True when the file did not exist.
            Return True
        Catch exError As Exception
            ' This guard keeps a logging failure from escaping, so the caller still gets False.
            Try
                jnLog("jnFunctions.jnDeleteFileName: error = " & exError.Message)
            Catch otherError As Exception
            End Try

            Return False
        End Try
    End Function

    '09/24/2012 to mimic other load procedures that return an empty string if the file can't be read
    ' Date      : 3/4/2011
    ' Purpose   : Load a string from a text file
    Public Function jnLoadStringFromTextFile(ByVal strFileName As String) As String

        Dim intRetry As Integer = 0
        'handle if the file = string.empty
        If jnFileExists(strFileName) = False Then
            Return ""
        ElseIf jnGetTextFileEncoding() <> "0" Then
            Return File.ReadAllText(strFileName, Encoding.GetEncoding(jnGetTextFileEncoding()))
        Else
            ' The pre/post-run lock is taken only for file names ending with those trimmed
            ' constants, and it waits up to 5 seconds; other files are read without it.
            Dim boolUseMutex As Boolean = (jnEndsWith(jnTrim(strFileName), jnTrimAll(c_strPreRun)) Or jnEndsWith(jnTrim(strFileName), jnTrimAll(c_strPostRun)))
            Dim objClassMutex As jnClassMutex = New jnClassMutex
            If boolUseMutex = True Then
                objClassMutex._MutexName = gstrPreRunPostRunLockName
                objClassMutex._WaitTimeInSeconds = 5
                objClassMutex.jnStart()
            End If
' The retry label sits after jnStart, so retries reuse the lock already held instead of taking it
' again.
Begin:
            '06/03/2013 when this procedure is called in loops, we run into file in use problems.  could return blank, but to wait so that at least read most recent information.  do this for pre/post
            Try
                Dim strTemp As String = ""
                Dim sr As StreamReader = New StreamReader(strFileName)
                strTemp = sr.ReadToEnd
                sr.Close()
                sr.Dispose()
                If boolUseMutex = True Then
                    objClassMutex.jnStop(True)
                    objClassMutex.jnStop()
                End If
                objClassMutex = Nothing

                Return strTemp
            Catch exError As Exception
                intRetry = intRetry + 1
                ' At most three attempts with a jnWaitForTime(5) pause after each of the first two
                ' failures; the third failure returns an empty string, as a missing file does.
                If intRetry < 3 Then
                    jnWaitForTime(5)
                    jnLog("jnFunctions.jnLoadStringFromTextFile:  strFileName = " & strFileName & ", exError = " & exError.Message)
                    jnLog("jnFunctions.jnLoadStringFromTextFile:  retrying " & strFileName & ".")
                Else
                    If gcI.gbRunningCommandLine = True Then
                        jnLog("jnFunctions.jnLoadStringFromTextFile:  strFileName = " & strFileName & ", exError = " & exError.Message)
                    Else
                        jnLogError("jnFunctions.jnLoadStringFromTextFile:  strFileName = " & strFileName & ", exError = " & exError.Message)
                    End If
                    ' The lock is released on both the success and the give-up path.
                    If boolUseMutex = True Then
                        objClassMutex.jnStop(True)
                        objClassMutex.jnStop()
                    End If
                    objClassMutex = Nothing
                    Return ""
                End If
                GoTo Begin
            End Try
        End If
    End Function
#End Region
End Module
