' Two routines inspect Crystal Reports documents: one loads a report file, counts the subreport
' objects in every section and then closes and disposes the document, while the other decides how
' many records a loaded report will print, where 0 means do not print. The record check picks a
' burst-table count or jnOKToPrintCrystals. On any exception it falls back in order to
' jnSetReportPageSizeV2, then table and logon checks, then the /PRINTONERROR command-line switch.
' Results reach the caller through the return value, the ByRef message string and the shared
' strjnLoginMessages. Option Compare Text makes InStr and = comparisons here case-insensitive, but
' not String.Contains.
Option Compare Text

Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared

Partial Module jnCrystal

#Region "Section to figure out the total number of sub reports in the main Crystal report"
    ''' <summary>
    ''' Returns the number of SubreportObject items across all sections of the main report
    ''' definition. Any failure while loading or walking the report returns 0, so a caller cannot
    ''' tell an error from a report without subreports.
    ''' </summary>
    Public Function jnLoopReportAndCountSubReports(strReportFileName As String) As Int32
        Dim intSubRptCount As Int32 = 0
        Dim pCryRpt As ReportDocument = Nothing
        Try
            Dim intLoopThroughReport As Int32
            Dim intLoopThroughSubReportObjects As Int32

            pCryRpt = New ReportDocument()
            ' Loading by temp copy makes the engine work on a copy rather than on the named file
            ' itself.
            pCryRpt.Load(strReportFileName, OpenReportMethod.OpenReportByTempCopy)

            With pCryRpt
                'Loop through all the sub reports on the report.
                For intLoopThroughReport = 0 To .ReportDefinition.Sections.Count - 1
                    ' Walks each report object in the current section and counts only those whose
                    ' Kind is SubreportObject. For example, two sections holding 1 and 2
                    ' subreports give 3. Only the main definition is walked, so subreports inside
                    ' subreports are not reached.
                    For intLoopThroughSubReportObjects = 0 To .ReportDefinition.Sections(intLoopThroughReport).ReportObjects.Count - 1
                        '* This is a shortcut for casting/unboxing the objects
                        With .ReportDefinition.Sections(intLoopThroughReport)
                            If .ReportObjects.Item(intLoopThroughSubReportObjects).Kind = ReportObjectKind.SubreportObject Then
                                Dim nestedSubreport As SubreportObject = CType(.ReportObjects.Item(intLoopThroughSubReportObjects), SubreportObject)
                                intSubRptCount = intSubRptCount + 1
                            End If
                        End With
                    Next
                Next
            End With
        Catch ex As Exception
            jnLog("jnLoopReportAndCountSubReports could not count the sub reports in " & strReportFileName)
            ' Resets the count so a partial tally from a failed walk is never returned.
            intSubRptCount = 0
        Finally
            ' The Finally block runs after both success and failure, and pCryRpt is Nothing only
            ' when construction itself failed.
            If pCryRpt IsNot Nothing Then
                Try
                    ' The report is closed through jnCrystalViewer before Dispose. Errors here are
                    ' logged and swallowed so the count is still returned.
                    Report_Runner.jnCrystalViewer.jnCloseReportDocument(pCryRpt)
                    pCryRpt.Dispose()
                    GC.Collect()
                Catch exClose As Exception
                    jnLog("jnLoopReportAndCountSubReports could not close the report " & strReportFileName)
                End Try
            End If
        End Try

        Return intSubRptCount
    End Function
#End Region

#Region "Section to Get record count and verify records are in the Crystal report as required by customer"
    '*************************************************************************************
    '* jnCheckForRecords - Figures out if there are records that print on a Crystal report. Then return errors as login
    '*                     messages if there are no record and the report should not print
    '* Param - a Report Document - pCryRpt
    '* Param - strRunCrystalReportMessage which will be used to add messages to jnassignloginmessages
    '* Param - pbISBurst - Client wants to burst reports on the fly rather then using the burst utilities
    '* Returns - Long Integer indicating the number of records returned from Crystal report or 0 for an error
    '*************************************************************************************
    Public Function jnCheckForRecords(ByRef pCryRpt As ReportDocument, ByRef strRunCrystalReportMessage As String, pbIsBurst As Boolean) As Long
        jnLog("jnCheckForRecords called")
        ' The function name serves as the return variable, so any path that never assigns it
        ' returns 0, meaning do not print.
        jnCheckForRecords = 0
        Dim blnPrintReport As Boolean = False
        Try

            ' In burst mode the print decision rests only on whether jnCountTotalRecordsOnReport
            ' is nonzero.
            If pbIsBurst Then
                '*First Count the records in the Burst table 
                jnLog("Counting the records in the burst table")
                If jnCountTotalRecordsOnReport(pCryRpt) = 0 Then
                    jnLog("Count Total Records returned zero records ")
                    blnPrintReport = False
                Else
                    jnLog("Count Total Records returned records ")
                    blnPrintReport = True
                End If
                jnLog("Count Total Records finished for the burst table")
            Else
                blnPrintReport = jnOKToPrintCrystals(pCryRpt)
                jnLog("jnOKToPrintCrystals called returned blnPrintReport " & blnPrintReport.ToString())
            End If

            If Not blnPrintReport Then
                '* No records to print do not print report
                jnCheckForRecords = 0
            Else
                jnLog("jnCheckForRecords blnPrintReport = True")
                '* Check if field possible_mutiple rows of data value returned on the report
                If InStr(UCase(gProductShortName), "GC") <> 0 Then
                    If CInt(CStr(jnCountTotalRecordsOnReport(pCryRpt))) > 1 Then
                        jnLog("jnCheckForRecords rows of data on the report: " & CInt(CStr(jnCountTotalRecordsOnReport(pCryRpt))).ToString())
                        jnCheckForRecords = CInt(CStr(jnCountTotalRecordsOnReport(pCryRpt)))
                    Else
                        jnLog("jnCheckForRecords blnPrintReport Check if field possible_mutiple rows of data was one or less ")
                        jnCheckForRecords = 1
                    End If
                Else
                    jnLog("jnCheckForRecords blnPrintReport Check if field possible_mutiple rows of data was not one ")
                    jnCheckForRecords = 1
                End If
                strRunCrystalReportMessage = vbCr & vbCr & "The report contains rows of data to print."
                jnLog("jnCheckForRecords blnPrintReport exit")
            End If
        Catch ex As Exception
            ' Error path, tried in this order: jnSetReportPageSizeV2's count, then table and logon
            ' checks, then the command-line switch.
            jnLog("jnCheckForRecords error " & ex.Message & " - checking the report page size")
            Dim lngPageSizeRecords As Long = -1
            Try
                lngPageSizeRecords = jnSetReportPageSizeV2(pCryRpt, strRunCrystalReportMessage, pbIsBurst)
            Catch exPageSize As Exception
                jnLog("jnCheckForRecords jnSetReportPageSizeV2 failed " & exPageSize.Message)
                lngPageSizeRecords = -1
            End Try
            jnLog("jnCheckForRecords returned from jnSetReportPageSizeV2")
            ' A nonnegative count from jnSetReportPageSizeV2 is returned at once, skipping the
            ' messages below, while -1 marks that call as failed.
            If lngPageSizeRecords >= 0 Then
                If lngPageSizeRecords = 0 Then
                    blnPrintReport = False
                    jnLog("jnCheckForRecords jnSetReportPageSizeV2 found no records to print")
                Else
                    blnPrintReport = True
                End If
                jnCheckForRecords = lngPageSizeRecords
                Exit Function
            End If
            ' The exception text is appended to the shared login messages, which later callers
            ' also read.
            strjnLoginMessages = strjnLoginMessages & vbCrLf & ex.Message
            strRunCrystalReportMessage = vbCr & vbCr & "The report could not be checked for records."
            Try
                ' Table checks are skipped only for a non-GC product whose error contains the
                ' case-sensitive text Failed to retrieve data while the report still has tables.
                ' If reading Tables throws, exTables logs it and the command-line check still
                ' runs.
                If Not (InStr(UCase(gProductShortName), "GC") = 0 And ex.Message.Contains("Failed to retrieve data") And pCryRpt.Database.Tables.Count > 0) Then
                    jnLog("jnCheckForRecords checking the tables on the report")
                    If pCryRpt.Database.Tables.Count = 0 Then
                        blnPrintReport = False
                        jnCheckForRecords = 0
                        jnLog("jnCheckForRecords the report has no tables")
                        strRunCrystalReportMessage = vbCr & vbCr & "The report has no tables to read records from."
                        ' Jumping past the command-line check means a report with no tables
                        ' returns 0 even when /PRINTONERROR is given.
                        GoTo LogCheckFinished
                    End If
                    ' Searches the whole accumulated login messages, including text appended
                    ' before this call, for a logon failure.
                    If UCase(strjnLoginMessages).Contains(UCase("Logon failed")) Then
                        strRunCrystalReportMessage = strRunCrystalReportMessage & vbCr & "Please check the database logon for the report."
                    End If
                End If
            Catch exTables As Exception
                jnLog("jnCheckForRecords error checking the tables on the report " & exTables.Message)
            End Try
            jnLog("jnCheckForRecords checking the command line")
            ' Without /PRINTONERROR on the process command line a database error suppresses
            ' printing. With it, 1 is returned so the report prints anyway.
            If InStr(UCase(Command()), "/PRINTONERROR") = 0 Then
                blnPrintReport = False
                jnCheckForRecords = 0
                strRunCrystalReportMessage = vbCr & vbCr & "The report was not printed because of a database error."
                jnLog("jnCheckForRecords the report will not print")
            Else
                jnLog("jnCheckForRecords the report will print after the database error")
                jnCheckForRecords = 1
            End If
LogCheckFinished:
            jnLog("jnCheckForRecords error handling finished")
        End Try
        Try
            ' Runs after every path: in burst mode a result of 0 gets one more count attempt, and
            ' a failing count leaves 0.
            If pbIsBurst Then
                If jnCheckForRecords = 0 Then
                    jnLog("jnCheckForRecords counting the burst records again")
                    jnCheckForRecords = CInt(CStr(jnCountTotalRecordsOnReport(pCryRpt)))
                End If
            End If
        Catch ex As Exception
            jnLog("jnCheckForRecords error counting the burst records " & ex.Message)
            jnCheckForRecords = 0
        End Try
    End Function
#End Region

End Module
