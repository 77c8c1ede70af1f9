' Sets up two optional debug logs for the report runner, each switched on by a registry value: a
' per-run event log and a shared cross-reference (XREF) log with one file per day.
' jnJNRRLogFileCreate reads the debug flags, picks a folder, builds a unique file name and writes
' a start banner to strProductLogFileName. jnJNRR_XREF_FileCreate sets bDebugXREFLogOn and
' strXrefLogFileName. jnJNRR_XREF_FileUpdate calls it first whenever that name is still blank,
' then appends one line per call. Both XREF methods take the same named lock, "c:\xref.log",
' before they touch the file, so concurrent runs take turns writing it.
Imports Report_Runner.jnDataTable
Imports jnHelperLibrary
Imports Microsoft.VisualBasic.FileIO
Imports Microsoft.Win32
Imports System.Data.SqlClient
Imports System.Threading
Imports System.Timers


Partial Module ReportRunner

    Public Function jnJNRRLogFileCreate() As Boolean

        ' If the process ID can't be read it stays 0, so the file name can still be built.
        Dim intProcessID As Integer = 0
        Try
            intProcessID = Process.GetCurrentProcess.Id
        Catch ex As Exception
            intProcessID = 0
        End Try

        Try

            'BEGIN Load jnRR debug configuration
            If clsRegistry.GetKey("ReportRunnerDebugLogOn") = 1 Then
                ' The debug flags are module state set on every call; they are read here and may
                ' also be read elsewhere.
                bDebugLogOn = jnEnumerations.jnEnum_jnBoolean.jnTrue
            Else
                bDebugLogOn = jnEnumerations.jnEnum_jnBoolean.jnFalse
            End If

            If clsRegistry.GetKey("ReportRunnerDebugErrorsOnlyLogOn") = 1 Then
                bDebugLogErrorsOnly = jnEnumerations.jnEnum_jnBoolean.jnTrue
            Else
                bDebugLogErrorsOnly = jnEnumerations.jnEnum_jnBoolean.jnFalse
            End If

            ' When debug logging is off, the method returns before any folder or file is touched,
            ' and strProductLogFileName keeps its earlier value.
            If bDebugLogOn = jnEnumerations.jnEnum_jnBoolean.jnFalse Then Return jnEnumerations.jnEnum_jnBoolean.jnFalse
            'END Load jnRR debug configuration

            'BEGIN create log folder and log file
            Dim strMyAppEventsLogFileFolder As String = ""

            strMyAppEventsLogFileFolder = "C:\ProgramData\garlaToProductsLog"
            ' Uses gAppLogFileFolder when the existence check on the fixed folder under
            ' C:\ProgramData reports jnFalse.
            If strMyAppEventsLogFileFolder = "" Or oTextFile.jnNETStandardFileExists(strMyAppEventsLogFileFolder) = jnEnumerations.jnEnum_jnBoolean.jnFalse Then
                strMyAppEventsLogFileFolder = gAppLogFileFolder
            End If

            oTextFile.jnNETStandardFileDirectoryCreate(strMyAppEventsLogFileFolder)

            If Trim(strRulesShortNameForLogFileName) = "" Then
                ' Example: product short name RR and process 1234 give
                ' <folder>\RR_<guid>-1234.log. The GUID keeps concurrent runs from sharing a file.
                strProductLogFileName = strMyAppEventsLogFileFolder & "\" & gProductShortName & "_" & Guid.NewGuid.ToString & "-" & intProcessID.ToString & ".log"
            Else
                ' With a rules short name such as ABC, the file goes into a subfolder:
                ' <folder>\ABC\RRABC_<guid>-1234.log.
                strProductLogFileName = strMyAppEventsLogFileFolder & "\" & strRulesShortNameForLogFileName & "\" & gProductShortName & strRulesShortNameForLogFileName & "_" & Guid.NewGuid.ToString & "-" & intProcessID.ToString & ".log"
            End If

            ' Any jnRR.lock file left in the log folder is deleted before the new log is started.
            If oTextFile.jnNETStandardFileExists(strMyAppEventsLogFileFolder & "\jnRR.lock") Then
                Dim bDeleted As Boolean = oTextFile.jnNETStandardFileDelete(strMyAppEventsLogFileFolder & "\jnRR.lock")
            End If

            ' Creates the ABC subfolder when one was added to the path. Without this, the banner
            ' write would target a folder that does not exist.
            oTextFile.jnNETStandardFileDirectoryCreate(IO.Path.GetDirectoryName(strProductLogFileName))
            'END create log folder and log file

            'BEGIN writeline application start to log file
            oTextFile.jnNETStandardFileWriteLine(Now.ToString("yyyy-MM-dd HH:mm:ss") & " Log file created", strProductLogFileName)
            oTextFile.jnNETStandardFileWriteLine("----------------------------------------", strProductLogFileName)
            oTextFile.jnNETStandardFileWriteLine(Now.ToString("yyyy-MM-dd HH:mm:ss") & " Application started, process ID " & intProcessID.ToString & ".", strProductLogFileName)
            oTextFile.jnNETStandardFileWriteLine("----------------------------------------", strProductLogFileName)
            'END writeline application start to log file

            Return jnEnumerations.jnEnum_jnBoolean.jnTrue
        Catch ex As Exception
            ' Any exception still yields jnTrue, so callers can't tell a failed log setup from a
            ' good one.
            Return jnEnumerations.jnEnum_jnBoolean.jnTrue
        End Try
    End Function

    Public Function jnJNRR_XREF_FileCreate() As Boolean

        Dim jnPermissionDenied As Boolean = jnEnumerations.jnEnum_jnBoolean.jnFalse
        Try

            'BEGIN load jnRR debug XREF configuration
            If clsRegistry.GetKey("ReportRunnerDebugXREFLogOn") = 1 Then
                bDebugXREFLogOn = jnEnumerations.jnEnum_jnBoolean.jnTrue
            Else
                bDebugXREFLogOn = jnEnumerations.jnEnum_jnBoolean.jnFalse
            End If
            'END load jnRR debug XREF configuration

            If bDebugXREFLogOn = jnEnumerations.jnEnum_jnBoolean.jnFalse_But_Zero Or UCase(gProductShortName) = UCase(My.Resources.strProduct_SASR) Or Trim(gProductShortName) = "" Then Return jnEnumerations.jnEnum_jnBoolean.jnFalse

            'BEGIN create XREF log folder
            Dim strMyAppEventsLogFileFolder As String = ""

            ' Reached only when the XREF flag did not match jnFalse_But_Zero, and the product
            ' short name is neither blank nor equal to the SASR resource string.
            strMyAppEventsLogFileFolder = "C:\ProgramData\garlaToProductsLog"
            If strMyAppEventsLogFileFolder = "" Or oTextFile.jnNETStandardFileExists(strMyAppEventsLogFileFolder) = jnEnumerations.jnEnum_jnBoolean.jnFalse Then
                strMyAppEventsLogFileFolder = gAppLogFileFolder
            End If

            oTextFile.jnNETStandardFileDirectoryCreate(strMyAppEventsLogFileFolder)
            'END create XREF log folder

            'BEGIN create XREF log file
            strXrefLogFileName = strMyAppEventsLogFileFolder & "\" & Now.ToString("yyyyMMdd") & "_XREF.log"

            ' The file name is built from the current day as yyyyMMdd_XREF.log, so a run that
            ' passes midnight will write under a new name once this method runs again.
            If IO.File.Exists(strXrefLogFileName) = jnEnumerations.jnEnum_jnBoolean.jnFalse_But_Zero Then
                Do
                    ' A new lock object is made and disposed on each pass of the loop. The
                    ' 30-second wait is handed to the lock class.
                    Dim oMutex As New jnClassMutex
                    With oMutex
                        ._MutexName = "c:\xref.log"
                        ._WaitTimeInSeconds = 30
                    End With
                    ' Existence is checked again inside the lock, so when several runs race only
                    ' the first one writes the creation line.
                    If oMutex.jnGlobalNamedMutexTryLock = jnEnumerations.jnEnum_jnBoolean.jnTrue Then

                        'Write the XREF log file creation entry
                        If IO.File.Exists(strXrefLogFileName) = jnEnumerations.jnEnum_jnBoolean.jnFalse_But_Zero Then
                            oTextFile.jnNETStandardFileWriteLine(Now.ToString("yyyy-MM-dd HH:mm:ss") & " XREF log file created", strXrefLogFileName)
                        End If
                        'END Write the XREF log file creation entry

                        oMutex.jnGlobalNamedMutexUnlock()

                    Else

                        ' A failed lock attempt sets the flag, which sends the loop to sleep 500
                        ' ms and try again. The loop repeats until a lock is obtained.
                        jnPermissionDenied = jnEnumerations.jnEnum_jnBoolean.jnTrue_But_NegOne
                    End If

                    oMutex.Dispose()
                    oMutex = Nothing

                    If jnPermissionDenied = jnEnumerations.jnEnum_jnBoolean.jnFalse Then
                        Exit Do
                    Else

                        System.Threading.Thread.Sleep(500)
                    End If

                    ' Reset so that each pass starts clean.
                    jnPermissionDenied = jnEnumerations.jnEnum_jnBoolean.jnFalse

                Loop
            End If
            'END create XREF log file

            Return jnEnumerations.jnEnum_jnBoolean.jnTrue

        Catch ex As Exception
            ' As with the event log, an exception still yields jnTrue.
            Return jnEnumerations.jnEnum_jnBoolean.jnTrue
        End Try

    End Function

    Public Function jnJNRR_XREF_FileUpdate(ByVal strXREFLine As String) As Boolean

        Dim jnPermissionDenied As Boolean = jnEnumerations.jnEnum_jnBoolean.jnFalse
        Try

            ' A blank file name means the XREF setup has not run yet, so it runs now and sets
            ' bDebugXREFLogOn.
            If Trim(strXrefLogFileName) = "" Then
                Dim bXrefFileCreated As Boolean = jnJNRR_XREF_FileCreate()
            End If

            If bDebugXREFLogOn = jnEnumerations.jnEnum_jnBoolean.jnFalse_But_Zero Then Return jnEnumerations.jnEnum_jnBoolean.jnFalse
            ' CRLF is replaced with spaces so each entry stays on one physical line, written as
            ' "timestamp, text;".
            strXREFLine = Replace(strXREFLine, vbCrLf, " ")

            ' When the day's file does not exist, nothing is written and the method returns
            ' jnTrue.
            If System.IO.File.Exists(strXrefLogFileName) = True Then
                Do
                    Dim oMutex As New jnClassMutex
                    With oMutex
                        ._MutexName = "c:\xref.log"
                        ._WaitTimeInSeconds = 30
                    End With

                    ' Same lock name and retry scheme as in jnJNRR_XREF_FileCreate, so entries and
                    ' the creation line never interleave.
                    If oMutex.jnGlobalNamedMutexTryLock = jnEnumerations.jnEnum_jnBoolean.jnTrue Then

                        'Write the XREF log file entry
                        If IO.File.Exists(strXrefLogFileName) = jnEnumerations.jnEnum_jnBoolean.jnTrue Then
                            oTextFile.jnNETStandardFileWriteLine(Now.ToString("yyyy-MM-dd HH:mm:ss") & ", " & strXREFLine & ";", strXrefLogFileName)
                        Else

                            ' If the file disappeared after the outer check, the lock is released
                            ' and disposed before the early jnFalse return.
                            oMutex.jnGlobalNamedMutexUnlock()
                            oMutex.Dispose()
                            Return jnEnumerations.jnEnum_jnBoolean.jnFalse
                        End If
                        'END Write the XREF log file entry

                        oMutex.jnGlobalNamedMutexUnlock()

                    Else

                        jnPermissionDenied = jnEnumerations.jnEnum_jnBoolean.jnTrue_But_NegOne
                    End If

                    oMutex.Dispose()
                    oMutex = Nothing

                    If jnPermissionDenied = jnEnumerations.jnEnum_jnBoolean.jnFalse Then
                        Exit Do
                    Else

                        System.Threading.Thread.Sleep(500)
                    End If

                    jnPermissionDenied = jnEnumerations.jnEnum_jnBoolean.jnFalse

                Loop

            End If

            ' Also reached when the file was missing and nothing was written.
            Return jnEnumerations.jnEnum_jnBoolean.jnTrue

        Catch ex As Exception
            Return jnEnumerations.jnEnum_jnBoolean.jnTrue
        End Try

    End Function

End Module
