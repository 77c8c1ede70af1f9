' Prepares report output files: it picks the Excel sheet name for a data record, moves a finished
' instance file into its output folder under a name tagged with the instance format, and moves
' files into an archive folder. Both move routines share one retry pattern and return gcFalse when
' the move succeeded and gcTrue when they gave up. Several inputs come from module-level state,
' such as vBurstValue, bXLSMerge, bIsABurstNotificationReport and the burst side-file paths, so
' those must be set before these routines run.
Option Compare Text

Imports System.IO
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports jnGlobalRoutines

Partial Module ReportRunner
    ''' <summary>
    ''' Keeps the two authorization strings in module fields so that later calls in the module can
    ''' reuse them.
    ''' </summary>
    Private Sub OnAuthorize(ByVal FedAuth As String, ByVal rtFa As String)
        strSPOnline_FedAuth = FedAuth
        strSPOnline_rtFa = rtFa
    End Sub

    ''' <summary>
    ''' Uses the record's own sheet-name column when it is non-blank. Otherwise a burst job uses the
    ''' current burst value, and an XLS merge builds "Sheet" plus a suffix. Any other case gives an
    ''' empty string.
    ''' </summary>
    Public Function jnGetSheetName(ByVal drXMLRecord As DataRow, ByVal strOutput As String, ByVal pbIsABurstingJob As Boolean) As String
        Dim strThisValue As String = ""
        Try
            If Trim(CStr(jnDataRelated.jnDatabase.jnGetColumnData(drXMLRecord, gc_strExcel_Sheet_Name))) = "" Then
                'No Excel Sheet Name is defined for this record
                strThisValue = ""
            Else
                'Get Sheet Name for XLS Merge Process
                strThisValue = jnRTrim(Trim(CStr(jnDataRelated.jnDatabase.jnGetColumnData(drXMLRecord, gc_strExcel_Sheet_Name))))
            End If
        Catch ex As Exception
            ' A row without the column or with an unreadable value falls through to the job-based
            ' rules below instead of failing.
            strThisValue = ""
        End Try

        Try
            If Trim(strThisValue) = "" Then
                'If this value is empty then determine it from the job
                If pbIsABurstingJob Then
                    'For a burst job, the Sheet Name is the current burst value
                    strThisValue = vBurstValue
                ElseIf bXLSMerge Then
                    Dim strExcelMergeSheetName As String = "Sheet"

                    Dim nCharPosition As Integer
                    ' If the start-position column holds "3", jnSheetFromTransform gets 3 +
                    ' gc_CrReport_One. A non-numeric value makes CInt throw, and the catch below
                    ' returns an empty name.
                    nCharPosition = CInt(CStr(jnDataRelated.jnDatabase.jnGetColumnData(drXMLRecord, gc_strStart_Position))) + gc_CrReport_One

                    strThisValue = strExcelMergeSheetName & jnSheetFromTransform(nCharPosition)
                Else
                    strThisValue = ""
                End If
            End If
        Catch ex As Exception
            strThisValue = ""
        End Try
        Dim blLogged As Boolean = jnSchedulerLogger("Sheet Name: " & strThisValue)
        Return strThisValue
    End Function

    ''' <summary>
    ''' The file keeps its base name and extension with the trimmed format inserted between them.
    ''' For example, "C:\tmp\Rpt.pdf" with format "_A" goes to strInstanceFolder\Rpt_A.pdf.
    ''' </summary>
    Friend Function jnInstanceProcessing(ByVal strInstanceFileName As String, ByVal strInstanceFolder As String, ByVal strInstanceFormat As String, ByVal intInstanceCount As Integer) As Boolean
        Dim rtnValue As Boolean = gcFalse
        Dim strInstanceFileNameNoExt As String = jnFileName_NoExt(strInstanceFileName)
        Dim strInstanceFileExtension As String = jnFileName_Ext(strInstanceFileName)
        strInstanceFormat = jnRTrim(strInstanceFormat)
        Dim nTries As Integer = gc_CrReport_Zero
        Do
            ' The third argument of gcTrue is passed on every attempt, so each retry calls
            ' jnMoveFile the same way.
            If jnMoveFile(strInstanceFileName, strInstanceFolder & gc_str_BackSlash0 & strInstanceFileNameNoExt & strInstanceFormat & strInstanceFileExtension, gcTrue) Then
                Dim blMovedLogged As Boolean = jnSchedulerLogger("Moved file: " & strInstanceFileName & " -> " & strInstanceFolder & gc_str_BackSlash0 & strInstanceFileNameNoExt & strInstanceFormat & strInstanceFileExtension)
                rtnValue = gcFalse
                Exit Do
            End If
            Dim blTryLogged As Boolean = jnSchedulerLogger("Trying to move file to the output folder: " & strInstanceFileName & " -> " & strInstanceFolder & gc_str_BackSlash0 & strInstanceFileNameNoExt & strInstanceFormat & strInstanceFileExtension)
            nTries += gc_CrReport_One
            ' Retries happen only when running from the command line, and only while fewer than
            ' gc_CrReport_Ten attempts have failed. Otherwise the first failure ends the loop as a
            ' timeout.
            If Not (nTries < gc_CrReport_Ten And My.Application.gbRunningCommandLine) Then
                Dim blTimeOutLogged As Boolean = jnSchedulerLogger("!!! Time out waiting for file to 'free up'.")
                rtnValue = gcTrue
                Exit Do
            End If
            Dim blInUseLogged As Boolean = jnSchedulerLogger("File is in use.")
            ' A short wait is taken between attempts, then jnApplicationDoEvents runs before
            ' the next move.
            System.Threading.Thread.Sleep(1000)
            jnApplicationDoEvents()
            jnSchedulerLogger("Retrying...")
        Loop
        ' Archiving runs after both a successful move and a timeout, and its result does not
        ' change the value returned here.
        Dim blArchived As Boolean = jnArchiveFile(strInstanceFolder, strInstanceFileNameNoExt, strInstanceFileExtension, intInstanceCount)
        Return rtnValue
    End Function

    Friend Function jnArchiveFile(ByVal strArchiveFileName As String, ByVal strArchiveFolder As String) As Boolean
        Dim rtnValue As Boolean = gcFalse

        ' A folder value whose last character is not a digit is discarded, so only digit-ending
        ' names are kept as archive subfolders.
        If Not IsNumeric(Right(jnRTrim(strArchiveFolder), gc_CrReport_One)) Then
            strArchiveFolder = ""
        End If

        strArchiveFolder = jnRTrim(strArchiveFolder)
        Dim strArchiveFileNameExt As String = jnFileName_NoDir(strArchiveFileName)

        If jnDirectoryExists(strArchiveFolder) Then
            Dim blFolderLogged As Boolean = jnSchedulerLogger("Archiving file to the archive folder.")
        Else
            ' A folder that does not exist as given is treated as relative to the application's
            ' archive folder.
            strArchiveFolder = gcWithDots(My.Application.gArchiveFolder, gc_str_BackSlash0, strArchiveFolder)
        End If

        Dim nMoveTries As Integer = gc_CrReport_Zero
        Do
            If jnMoveFile(strArchiveFileName, gcWithDots(strArchiveFolder, gc_str_BackSlash0, strArchiveFileNameExt), gcTrue) Then
                Dim blArchivedLogged As Boolean = jnSchedulerLogger("Archived file: " & strArchiveFileName & " -> " & strArchiveFolder & gc_str_BackSlash0 & strArchiveFileNameExt)
                rtnValue = gcFalse
                Exit Do
            End If
            Dim blTryLogged As Boolean = jnSchedulerLogger("Trying to archive file: " & strArchiveFileName & " -> " & strArchiveFolder & gc_str_BackSlash0 & strArchiveFileNameExt)
            nMoveTries += gc_CrReport_One
            If Not (nMoveTries < gc_CrReport_Ten And My.Application.gbRunningCommandLine) Then
                Dim blTimeOutLogged As Boolean = jnSchedulerLogger("!!! Time out waiting for file to 'free up'.")
                rtnValue = gcTrue
                Exit Do
            End If
            Dim blInUseLogged As Boolean = jnSchedulerLogger("File is in use.")
            ' Unlike instance processing, this loop retries immediately after
            ' jnApplicationDoEvents with no sleep.
            jnApplicationDoEvents()
            jnSchedulerLogger("Retrying...")
        Loop

        ' The two side files are copied whether or not the archive move succeeded. Their names are
        ' the archived file's base name with the "_exceptions" or "_list_for_notification_report"
        ' suffix.
        If bIsABurstNotificationReport Then
            Dim blCopied As Boolean = jnCopyFile(gcWithDots(strArchiveFolder, gc_str_BackSlash0, jnFileName_NoExt(strArchiveFileNameExt), "_exceptions"), vBurstExceptions, gcTrue)
            jnCopyFile(gcWithDots(strArchiveFolder, gc_str_BackSlash0, jnFileName_NoExt(strArchiveFileNameExt), "_list_for_notification_report"), vBurstListForNotificationReport, gcTrue)
        End If
        Return rtnValue
    End Function

End Module
