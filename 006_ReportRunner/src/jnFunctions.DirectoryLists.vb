' Helpers for a report runner that build lists of folder and file names, remove short lines from a
' text file, turn ArrayLists into text or de-duplicate them, and write text to disk. The list
' loaders add names to a caller-owned ArrayList passed ByRef, so repeated calls accumulate into
' the same list. Each routine catches its own exceptions and reports success as a Boolean rather
' than throwing. Blank-line removal and text saving read registry settings under the report runner
' settings key, which can skip the work or change whether a file is written.
Imports System.DirectoryServices
Imports Microsoft.Win32.TaskScheduler
Imports System.Data.SqlClient
Imports System.Data.SqlTypes
Imports System.IO

Partial Module jnFunctions
#Region "File and Folder Directory Routines"
    ''' <summary>
    ''' Walks the tree depth first and adds bare folder names, not paths. It only recurses into a
    ''' folder whose name was newly added, so a second folder with the same name elsewhere is
    ''' skipped along with its subtree. Returns False when the root is missing or listing fails.
    ''' </summary>
    Public Function jnLoadArrayWithDirectoriesFromPassedDirectory(ByVal strDirectory As String, ByRef aArrayList As ArrayList, ByVal bIgnoreTMPAndSystemFiles As Boolean) As Boolean
        Dim bAns As Boolean = False

        If jnDirectoryExists(strDirectory) Then
            Try
                Dim dirInfoArray() As DirectoryInfo
                dirInfoArray = jnDirectory.GetDirectories(strDirectory)


                For Each dir As DirectoryInfo In dirInfoArray
                    If bIgnoreTMPAndSystemFiles = False Then
                        If Not jnArrayList_Contains(aArrayList, dir.Name) Then
                            Dim iCount As Integer = jnArrayList_Add(aArrayList, dir.Name)
                            ' Nested failures are caught inside the recursive call and its result
                            ' is ignored, so siblings are still listed and the top call can still
                            ' return True.
                            Dim bCount As Boolean = jnLoadArrayWithDirectoriesFromPassedDirectory(dir.FullName, aArrayList, bIgnoreTMPAndSystemFiles)
                        End If
                    Else
                        'there is a tmp directory for each data directory.  ignore these when listing to the selection tree.
                        If InStr(UCase(dir.Name), UCase(gcSYSTEM_FILE_TMP)) = 0 And InStr(UCase(dir.Name), UCase(gcSYSTEM_FILE_BACKUP)) = 0 And InStr(UCase(dir.Name), UCase(gcSYSTEM_FILE_IMPORTED)) = 0 And InStr(UCase(dir.Name), UCase(gcSYSTEM_FILE_LISTING)) = 0 And InStr(UCase(dir.Name), UCase(gcSYSTEM_FILE_LISTING)) = 0 Then
                            ' Reached only when the name contains none of the system markers,
                            ' compared without regard to case; a marked folder's subtree is never
                            ' walked.
                            If Not jnArrayList_Contains(aArrayList, dir.Name) Then
                                Dim iCount As Integer = jnArrayList_Add(aArrayList, dir.Name)
                                Dim bCount As Boolean = jnLoadArrayWithDirectoriesFromPassedDirectory(dir.FullName, aArrayList, bIgnoreTMPAndSystemFiles)
                            End If
                        End If
                    End If
                Next
                bAns = True

            Catch ex As Exception
                bAns = False
            End Try

        End If

        Return bAns
    End Function
    ''' <summary>
    ''' Adds file names without their paths and with no duplicate check. strFileType is handed to
    ''' jnFile.GetFiles as its filter, and any names added before an exception stay in the list.
    ''' </summary>
    Public Function jnLoadArrayWithFileListFromDirectoryPassed(ByVal strDirectory As String, ByVal strFileType As String, ByRef aArrayList As ArrayList) As Boolean
        Dim bAns As Boolean = False

        If jnDirectoryExists(strDirectory) Then
            Try
                Dim filInfo() As FileInfo
                filInfo = jnFile.GetFiles(strDirectory, strFileType)

                For Each fileEntry As FileInfo In filInfo
                    Dim iCount As Integer = jnArrayList_Add(aArrayList, fileEntry.Name)
                Next

                bAns = True

            Catch ex As Exception
                bAns = False
            End Try

        End If

        Return bAns
    End Function
#End Region
#Region "Input Complete"

    Friend Function jnRemoveBlankLinesFromFile(ByVal strFileNameIn As String, ByVal intMinimumLengthOfRecord As Integer) As Boolean
        Dim bAns As Boolean = Not gcCONST_BOOLEAN_FALSE

        ' When the registry switch is off, the file is left untouched and the call still returns
        ' True, after logging and alerting.
        If jnGetDefaultValueForItemInRegistry(gcVALUE_NAME__REMOVE_BLANK_LINES, gcKEY_NAME__RR_SETTINGS) = gcCONST_BOOLEAN_FALSE Then
            Dim bCount As Boolean = jnLogErrorSendEmailAlertAddToCommandLine(gcVALUE_NAME__REMOVE_BLANK_LINES & " blank lines is turned OFF.  No processing will be completed.")
            Return gcCONST_BOOLEAN_TRUE
        End If

        Dim strNewFile As String = ""

        Try

            Dim aaFileContents As String = jnTextFile.ReadAllText(strFileNameIn)
            ' Keeps a record only if its length after trailing trim is greater than the minimum,
            ' so a minimum of 0 drops "   " but keeps "AB  ".
            For Each strLine As String In aaFileContents.Split(Chr(RECORD_DELIMITER))
                If jnStr_length(strLine.TrimEnd()) > intMinimumLengthOfRecord Then
                    ' Trim with an empty character array strips whitespace at both ends, so kept
                    ' lines lose their leading spaces and are joined with CRLF whatever delimiter
                    ' they were split on.
                    strNewFile = strNewFile & strLine.Trim(New Char() {}).TrimEnd & vbCrLf
                End If
            Next

            ' The file is overwritten in place, and the result of the write becomes the return
            ' value.
            bAns = jnTextFile.WriteAllText(strFileNameIn, strNewFile)


        Catch exError As Exception
            Debug.Assert(False)
            bAns = gcCONST_BOOLEAN_FALSE

        End Try

        Return bAns
    End Function

#End Region


#Region "ArrayListFunctions"
    Friend Function jnArrayListToText(ByVal aArrayListIn As ArrayList) As String

        Dim strRet As String = ""
        For Each item As Object In aArrayListIn
            ' Every item is upper-cased before it is joined to the result with CRLF, and the final
            ' text is trimmed.
            Dim s As String = jnUCase(item)
            strRet = jnConcatenateStrings(strRet, s, CRLF)
        Next

        Return jnTrim(strRet)
    End Function
    Public Function jnArrayList_RemoveDuplicates(ByVal aArrayListIn As ArrayList, ByVal bSortOutputArray As Boolean) As ArrayList
        Dim aArrayListOut As New ArrayList
        Dim metaArray As New ArrayList
        ' Sort works on the caller's list itself, so the input is reordered as well as the output.
        If bSortOutputArray Then aArrayListIn.Sort()

        For Each item As Object In aArrayListIn
            Dim strItem As String = jnUCase(item)
            ' Keys are upper-cased and left-trimmed, so " abc" followed by "ABC" keeps only "
            ' ABC", the first one seen, with its leading space intact.
            If Not jnArrayList_Contains(metaArray, jnLTrim(strItem)) Then
                Dim iCountMeta As Integer = jnArrayList_Add(metaArray, jnLTrim(strItem))
                Dim iCount As Integer = jnArrayList_Add(aArrayListOut, strItem)
            End If
        Next

        Return aArrayListOut
    End Function
#End Region
#Region "Files"
    Public Function jnSaveToTextFile(ByVal strFileName As String, ByVal strText As String, Optional ByVal bIsXML As Boolean = gcCONST_BOOLEAN_FALSE) As Boolean
        Try

            Dim oStreamWriterOutput As System.IO.StreamWriter = Nothing

            Try
                'DO NOT TRIM. DO NOT CONCATENATE CRLF

                If bIsXML Then
                    oStreamWriterOutput = jnTextFile.CreateText(strFileName, gcCONST_BOOLEAN_TRUE)
                Else
                    ' aText is used only to choose a branch; the full strText is what gets
                    ' written.
                    Dim aText As String = jnStr(strText)
                    If jnStr_length(aText) >= gcXML_MINIMUM_RECORD_LENGTH Then
                        aText = jnLeft(aText, jnStr_length(aText) - gcXML_MINIMUM_RECORD_LENGTH)
                        ' If the text is exactly the minimum length, the remainder is empty and
                        ' the registry XML conversion setting decides. If that setting is on, no
                        ' writer is opened, the Write call fails, and the outer handler returns
                        ' False.
                        If jnIsNotEmpty(aText) Then
                            oStreamWriterOutput = jnTextFile.CreateText(strFileName, gcCONST_BOOLEAN_TRUE)
                        ElseIf gcCONST_LEVEL_ON <> jnGetDefaultValueForItemInRegistry(gcKEY_NAME__XML_V_CONVERSION, gcKEY_NAME__RR_SETTINGS) Then
                            oStreamWriterOutput = jnTextFile.CreateText(strFileName, gcCONST_BOOLEAN_TRUE)
                        End If
                    Else
                        oStreamWriterOutput = jnTextFile.CreateText(strFileName, gcCONST_BOOLEAN_TRUE)
                    End If
                End If

            Catch ex As Exception
                Call jnLogErrorSendEmailAlertAddToCommandLine("Error saving to text file [" & strFileName & "].  Error recorded in " & gcSYSTEM_FILE_ERROR_LOG & ".  Error=[" & ex.Message & "].")
                ' After logging, a second open of the same file is tried so that the write can go
                ' ahead.
                oStreamWriterOutput = jnTextFile.CreateText(strFileName, gcCONST_BOOLEAN_TRUE)
                Debug.Assert(False)
            End Try

            oStreamWriterOutput.Write(strText)
            oStreamWriterOutput.Flush()
            oStreamWriterOutput.Close()

            Return gcCONST_BOOLEAN_TRUE
        Catch ex As Exception
            ' The activity log entry is written only when not running from the command line, while
            ' the error alert is sent in both cases.
            If gREPORT_RUNNER_ENVIRONMENT_SETTINGS.gbRunningCommandLine = gcCONST_BOOLEAN_FALSE Then
                Call jnWriteActivityLogEntry("ERROR! jnSaveToTextFile UNABLE TO SAVE.  Filename=[" & strFileName & "].  ex.Message=" & ex.Message)
            End If
            Call jnLogErrorSendEmailAlertAddToCommandLine("ERROR! jnSaveToTextFile UNABLE TO SAVE.  Filename=[" & strFileName & "].  ex.Message=" & ex.Message)
            Return gcCONST_BOOLEAN_FALSE
        End Try
    End Function
#End Region
End Module
