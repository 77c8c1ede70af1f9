' Reads one row of a Crystal report's result data and copies the values of specially named hidden
' columns into shared ReportRunner variables: thirty user fields, the output file, and the
' bursting user value and email. The work happens in two passes. First, each result field's name
' is compared with the expected hidden-column names to record that field's column position. Then a
' rowset cursor is opened on either the first or the last row, and only that one row is read. Any
' failure is logged, stored in the ByRef message, and reported by returning False.
Option Compare Text

Imports CrystalDecisions.CrystalReports.Engine
Imports System.Speech.Synthesis
Imports DevComponents.DotNetBar.Schedule
Imports Microsoft.Win32.TaskScheduler
Imports Twilio
Imports CrystalDecisions.ReportAppServer
Imports CrystalDecisions.ReportAppServer.ReportDefModel
Imports CrystalDecisions.ReportAppServer.ClientDoc
Imports CrystalDecisions.ReportAppServer.CommonControls
Imports CrystalDecisions.Shared
Imports CrystalDecisions
Imports System.Net.Mail
Imports System.Data.OleDb
Imports CrystalDecisions.ReportAppServer.Controllers
Imports CrystalDecisions.ReportAppServer.DataDefModel

Partial Module jnCrystal

    ''' <summary>
    ''' Returns True when the row was read or when there was no row to read. Returns False on any
    ''' exception, or when a bursting job finds an empty burst email. In both False cases
    ''' pstrLastErrorMessage is overwritten and the text is logged. bReadLastRecordForVariables
    ''' picks the row and is also passed to the rowset loader. bIsABurstingJob only decides whether
    ''' the two burst columns are copied.
    ''' </summary>
    Friend Function jnGetReportDataAndLoadItIntoJNRRVariables(ByVal pCryVariablesRpt As ReportDocument, ByRef pstrLastErrorMessage As String, ByVal bIsABurstingJob As Boolean, ByVal bReadLastRecordForVariables As Boolean) As Boolean

        ' This is a running column index, not a group count. It goes up once for every result
        ' field, so after the scan each matched variable holds the 0-based position of its field.
        Dim piNumberOfGroups As Integer = 0
        ' Set after the scan from the metadata field count. It bounds the per-column loop over the
        ' chosen record.
        Dim piColumnCount As Integer = 0
        Dim pISCDReportClientDocument As CrystalDecisions.ReportAppServer.ClientDoc.ISCDReportClientDocument
        Dim pRowsetMetaData As RowsetMetaData
        Dim pRowsetController As RowsetController
        Dim pRowsetCursor As RowsetCursor

        Try

            pISCDReportClientDocument = GetISCDDocumentFromReportDoc(pCryVariablesRpt)

            pRowsetMetaData = New RowsetMetaData()
            ' The cursor below is built from this same field collection. That is why a field's
            ' position in the scan loop is the same as its Item index in each record. Changing the
            ' collection between the two passes would break that alignment.
            pRowsetMetaData.MetaDataFields = pISCDReportClientDocument.DataDefController.DataDefinition.ResultFields

            pRowsetController = pISCDReportClientDocument.RowsetController

            ' Runs before the cursor is created and gets the same row-selection flag as the
            ' MoveFirst/MoveLast choice below.
            GetReportDataFromCrystalReportAndPutInRowSetController(bReadLastRecordForVariables, pRowsetController)

            ' -1 means "column not present". The per-column loop only compares against indices 0
            ' to count-1, so -1 never matches. A variable whose column is missing is therefore
            ' never assigned here and keeps whatever value ReportRunner already held.
            Dim piColumnUserField1 As Integer = -1
            Dim piColumnUserField2 As Integer = -1
            Dim piColumnUserField3 As Integer = -1
            Dim piColumnUserField4 As Integer = -1
            Dim piColumnUserField5 As Integer = -1
            Dim piColumnUserField6 As Integer = -1
            Dim piColumnUserField7 As Integer = -1
            Dim piColumnUserField8 As Integer = -1
            Dim piColumnUserField9 As Integer = -1
            Dim piColumnUserField10 As Integer = -1
            Dim piColumnUserField11 As Integer = -1
            Dim piColumnUserField12 As Integer = -1
            Dim piColumnUserField13 As Integer = -1
            Dim piColumnUserField14 As Integer = -1
            Dim piColumnUserField15 As Integer = -1
            Dim piColumnUserField16 As Integer = -1
            Dim piColumnUserField17 As Integer = -1
            Dim piColumnUserField18 As Integer = -1
            Dim piColumnUserField19 As Integer = -1
            Dim piColumnUserField20 As Integer = -1
            Dim piColumnUserField21 As Integer = -1
            Dim piColumnUserField22 As Integer = -1
            Dim piColumnUserField23 As Integer = -1
            Dim piColumnUserField24 As Integer = -1
            Dim piColumnUserField25 As Integer = -1
            Dim piColumnUserField26 As Integer = -1
            Dim piColumnUserField27 As Integer = -1
            Dim piColumnUserField28 As Integer = -1
            Dim piColumnUserField29 As Integer = -1
            Dim piColumnUserField30 As Integer = -1
            Dim piColumnOutputFile As Integer = -1
            Dim piColumnBurstUserValue As Integer = -1
            Dim piColumnBurstEmail As Integer = -1

            ' Cleared before the scan so the flag reflects only this report's fields. It is set to
            ' True when the burst email column is found, even if the job is not a bursting job.
            ReportRunner.vBurstEmailFound = False

            For Each field As CrystalDecisions.ReportAppServer.DataDefModel.Field In pRowsetMetaData.MetaDataFields
                ' Both sides of each comparison are lower-cased. Together with Option Compare
                ' Text, a field named with any mix of upper and lower case still matches its
                ' expected name.
                Dim strFieldName As String = LCase(field.LongName(CrystalDecisions.ReportAppServer.DataDefModel.CeLocale.ceLocaleUserDefault))
                ' Each expected name is "jnRR." plus the constant with its last two characters
                ' removed by Left$. For example, a 10-character constant contributes its first 8
                ' characters. A constant shorter than two characters would give Left$ a negative
                ' length, which throws and ends in the Catch block. Because this is an ElseIf
                ' chain, one field can match at most one target. If two fields carry the same
                ' name, the later position overwrites the earlier one.
                If strFieldName = LCase("jnRR." & Left$(gc_strHiddenColumnUser1manual, Len(gc_strHiddenColumnUser1manual) - 2)) Then
                    piColumnUserField1 = piNumberOfGroups
                ElseIf strFieldName = LCase("jnRR." & Left$(gc_strHiddenColumnUser2manual, Len(gc_strHiddenColumnUser2manual) - 2)) Then
                    piColumnUserField2 = piNumberOfGroups
                ElseIf strFieldName = LCase("jnRR." & Left$(gc_strHiddenColumnUser3manual, Len(gc_strHiddenColumnUser3manual) - 2)) Then
                    piColumnUserField3 = piNumberOfGroups
                ElseIf strFieldName = LCase("jnRR." & Left$(gc_strHiddenColumnUser4manual, Len(gc_strHiddenColumnUser4manual) - 2)) Then
                    piColumnUserField4 = piNumberOfGroups
                ElseIf strFieldName = LCase("jnRR." & Left$(gc_strHiddenColumnUser5manual, Len(gc_strHiddenColumnUser5manual) - 2)) Then
                    piColumnUserField5 = piNumberOfGroups
                ElseIf strFieldName = LCase("jnRR." & Left$(gc_strHiddenColumnUser6manual, Len(gc_strHiddenColumnUser6manual) - 2)) Then
                    piColumnUserField6 = piNumberOfGroups
                ElseIf strFieldName = LCase("jnRR." & Left$(gc_strHiddenColumnUser7manual, Len(gc_strHiddenColumnUser7manual) - 2)) Then
                    piColumnUserField7 = piNumberOfGroups
                ElseIf strFieldName = LCase("jnRR." & Left$(gc_strHiddenColumnUser8manual, Len(gc_strHiddenColumnUser8manual) - 2)) Then
                    piColumnUserField8 = piNumberOfGroups
                ElseIf strFieldName = LCase("jnRR." & Left$(gc_strHiddenColumnUser9manual, Len(gc_strHiddenColumnUser9manual) - 2)) Then
                    piColumnUserField9 = piNumberOfGroups
                ElseIf strFieldName = LCase("jnRR." & Left$(gc_strHiddenColumnUser10manual, Len(gc_strHiddenColumnUser10manual) - 2)) Then
                    piColumnUserField10 = piNumberOfGroups
                ElseIf strFieldName = LCase("jnRR." & Left$(gc_strHiddenColumnUser11manual, Len(gc_strHiddenColumnUser11manual) - 2)) Then
                    piColumnUserField11 = piNumberOfGroups
                ElseIf strFieldName = LCase("jnRR." & Left$(gc_strHiddenColumnUser12manual, Len(gc_strHiddenColumnUser12manual) - 2)) Then
                    piColumnUserField12 = piNumberOfGroups
                ElseIf strFieldName = LCase("jnRR." & Left$(gc_strHiddenColumnUser13manual, Len(gc_strHiddenColumnUser13manual) - 2)) Then
                    piColumnUserField13 = piNumberOfGroups
                ElseIf strFieldName = LCase("jnRR." & Left$(gc_strHiddenColumnUser14manual, Len(gc_strHiddenColumnUser14manual) - 2)) Then
                    piColumnUserField14 = piNumberOfGroups
                ElseIf strFieldName = LCase("jnRR." & Left$(gc_strHiddenColumnUser15manual, Len(gc_strHiddenColumnUser15manual) - 2)) Then
                    piColumnUserField15 = piNumberOfGroups
                ElseIf strFieldName = LCase("jnRR." & Left$(gc_strHiddenColumnUser16manual, Len(gc_strHiddenColumnUser16manual) - 2)) Then
                    piColumnUserField16 = piNumberOfGroups
                ElseIf strFieldName = LCase("jnRR." & Left$(gc_strHiddenColumnUser17manual, Len(gc_strHiddenColumnUser17manual) - 2)) Then
                    piColumnUserField17 = piNumberOfGroups
                ElseIf strFieldName = LCase("jnRR." & Left$(gc_strHiddenColumnUser18manual, Len(gc_strHiddenColumnUser18manual) - 2)) Then
                    piColumnUserField18 = piNumberOfGroups
                ElseIf strFieldName = LCase("jnRR." & Left$(gc_strHiddenColumnUser19manual, Len(gc_strHiddenColumnUser19manual) - 2)) Then
                    piColumnUserField19 = piNumberOfGroups
                ElseIf strFieldName = LCase("jnRR." & Left$(gc_strHiddenColumnUser20manual, Len(gc_strHiddenColumnUser20manual) - 2)) Then
                    piColumnUserField20 = piNumberOfGroups
                ElseIf strFieldName = LCase("jnRR." & Left$(gc_strHiddenColumnUser21manual, Len(gc_strHiddenColumnUser21manual) - 2)) Then
                    piColumnUserField21 = piNumberOfGroups
                ElseIf strFieldName = LCase("jnRR." & Left$(gc_strHiddenColumnUser22manual, Len(gc_strHiddenColumnUser22manual) - 2)) Then
                    piColumnUserField22 = piNumberOfGroups
                ElseIf strFieldName = LCase("jnRR." & Left$(gc_strHiddenColumnUser23manual, Len(gc_strHiddenColumnUser23manual) - 2)) Then
                    piColumnUserField23 = piNumberOfGroups
                ElseIf strFieldName = LCase("jnRR." & Left$(gc_strHiddenColumnUser24manual, Len(gc_strHiddenColumnUser24manual) - 2)) Then
                    piColumnUserField24 = piNumberOfGroups
                ElseIf strFieldName = LCase("jnRR." & Left$(gc_strHiddenColumnUser25manual, Len(gc_strHiddenColumnUser25manual) - 2)) Then
                    piColumnUserField25 = piNumberOfGroups
                ElseIf strFieldName = LCase("jnRR." & Left$(gc_strHiddenColumnUser26manual, Len(gc_strHiddenColumnUser26manual) - 2)) Then
                    piColumnUserField26 = piNumberOfGroups
                ElseIf strFieldName = LCase("jnRR." & Left$(gc_strHiddenColumnUser27manual, Len(gc_strHiddenColumnUser27manual) - 2)) Then
                    piColumnUserField27 = piNumberOfGroups
                ElseIf strFieldName = LCase("jnRR." & Left$(gc_strHiddenColumnUser28manual, Len(gc_strHiddenColumnUser28manual) - 2)) Then
                    piColumnUserField28 = piNumberOfGroups
                ElseIf strFieldName = LCase("jnRR." & Left$(gc_strHiddenColumnUser29manual, Len(gc_strHiddenColumnUser29manual) - 2)) Then
                    piColumnUserField29 = piNumberOfGroups
                ElseIf strFieldName = LCase("jnRR." & Left$(gc_strHiddenColumnUser30manual, Len(gc_strHiddenColumnUser30manual) - 2)) Then
                    piColumnUserField30 = piNumberOfGroups
                ElseIf strFieldName = LCase("jnRR." & Left$(gc_strHiddenColumnOutputFilemanual, Len(gc_strHiddenColumnOutputFilemanual) - 2)) Then
                    piColumnOutputFile = piNumberOfGroups
                ElseIf strFieldName = LCase("jnRR." & Left$(gc_strHiddenColumnBurstUser1ParameterValuemanual, Len(gc_strHiddenColumnBurstUser1ParameterValuemanual) - 2)) Then
                    piColumnBurstUserValue = piNumberOfGroups
                ElseIf strFieldName = LCase("jnRR." & Left$(gc_strHiddenColumnBurstEmailmanual, Len(gc_strHiddenColumnBurstEmailmanual) - 2)) Then
                    piColumnBurstEmail = piNumberOfGroups
                    ' This only records that the column exists. The address itself is read later,
                    ' and only for bursting jobs.
                    ReportRunner.vBurstEmailFound = True
                End If
                ' Runs for every field, matched or not, so positions stay exact. For example, with
                ' fields [a, jnRR.x, b], the x column gets index 1 and the count ends at 3.
                piNumberOfGroups += 1
            Next

            piColumnCount = pRowsetMetaData.MetaDataFields.Count

            ' The cursor uses the same metadata object as the scan, so record items follow the
            ' scanned field order.
            pRowsetCursor = pRowsetController.CreateCursor(Nothing, pRowsetMetaData, 1)

            ' This chooses which single row supplies the values: the last row when the flag is
            ' set, otherwise the first row.
            If bReadLastRecordForVariables Then
                pRowsetCursor.MoveLast()
            Else
                pRowsetCursor.MoveFirst()
            End If

            ' Taken from the cursor after positioning. No later step in this method reads it.
            Dim lNumberOfData As Long = CLng(pRowsetCursor.TotalRecordCount)

            ' This loop body runs at most once because of the Exit Do at its end. If the cursor is
            ' already at EOF (no rows), nothing is assigned and the function still returns True
            ' with every ReportRunner variable unchanged.
            Do While Not pRowsetCursor.IsEOF
                ' Only this one record, first or last depending on the flag, supplies every value
                ' below.
                Dim prec As CrystalDecisions.ReportAppServer.DataDefModel.Record = pRowsetCursor.CurrentRecord
                ' Each column index is tested against every mapped position. Since a field maps to
                ' at most one target, each column fills at most one ReportRunner variable.
                For ipiColumnCount As Integer = 0 To piColumnCount - 1
                    If piColumnUserField1 = ipiColumnCount Then
                        ' Values are converted with CStr and trimmed. If CStr cannot convert a
                        ' column's value, the exception is caught below, the whole read reports
                        ' failure, and columns after that one in the row are not assigned.
                        ReportRunner.vUser1 = Trim(CStr(prec.Item(ipiColumnCount)))
                    End If
                    If piColumnUserField2 = ipiColumnCount Then
                        ReportRunner.vUser2 = Trim(CStr(prec.Item(ipiColumnCount)))
                    End If
                    If piColumnUserField3 = ipiColumnCount Then
                        ReportRunner.vUser3 = Trim(CStr(prec.Item(ipiColumnCount)))
                    End If
                    If piColumnUserField4 = ipiColumnCount Then
                        ReportRunner.vUser4 = Trim(CStr(prec.Item(ipiColumnCount)))
                    End If
                    If piColumnUserField5 = ipiColumnCount Then
                        ReportRunner.vUser5 = Trim(CStr(prec.Item(ipiColumnCount)))
                    End If
                    If piColumnUserField6 = ipiColumnCount Then
                        ReportRunner.vUser6 = Trim(CStr(prec.Item(ipiColumnCount)))
                    End If
                    If piColumnUserField7 = ipiColumnCount Then
                        ReportRunner.vUser7 = Trim(CStr(prec.Item(ipiColumnCount)))
                    End If
                    If piColumnUserField8 = ipiColumnCount Then
                        ReportRunner.vUser8 = Trim(CStr(prec.Item(ipiColumnCount)))
                    End If
                    If piColumnUserField9 = ipiColumnCount Then
                        ReportRunner.vUser9 = Trim(CStr(prec.Item(ipiColumnCount)))
                    End If
                    If piColumnUserField10 = ipiColumnCount Then
                        ReportRunner.vUser10 = Trim(CStr(prec.Item(ipiColumnCount)))
                    End If
                    If piColumnUserField11 = ipiColumnCount Then
                        ReportRunner.vUser11 = Trim(CStr(prec.Item(ipiColumnCount)))
                    End If
                    If piColumnUserField12 = ipiColumnCount Then
                        ReportRunner.vUser12 = Trim(CStr(prec.Item(ipiColumnCount)))
                    End If
                    If piColumnUserField13 = ipiColumnCount Then
                        ReportRunner.vUser13 = Trim(CStr(prec.Item(ipiColumnCount)))
                    End If
                    If piColumnUserField14 = ipiColumnCount Then
                        ReportRunner.vUser14 = Trim(CStr(prec.Item(ipiColumnCount)))
                    End If
                    If piColumnUserField15 = ipiColumnCount Then
                        ReportRunner.vUser15 = Trim(CStr(prec.Item(ipiColumnCount)))
                    End If
                    If piColumnUserField16 = ipiColumnCount Then
                        ReportRunner.vUser16 = Trim(CStr(prec.Item(ipiColumnCount)))
                    End If
                    If piColumnUserField17 = ipiColumnCount Then
                        ReportRunner.vUser17 = Trim(CStr(prec.Item(ipiColumnCount)))
                    End If
                    If piColumnUserField18 = ipiColumnCount Then
                        ReportRunner.vUser18 = Trim(CStr(prec.Item(ipiColumnCount)))
                    End If
                    If piColumnUserField19 = ipiColumnCount Then
                        ReportRunner.vUser19 = Trim(CStr(prec.Item(ipiColumnCount)))
                    End If
                    If piColumnUserField20 = ipiColumnCount Then
                        ReportRunner.vUser20 = Trim(CStr(prec.Item(ipiColumnCount)))
                    End If
                    If piColumnUserField21 = ipiColumnCount Then
                        ReportRunner.vUser21 = Trim(CStr(prec.Item(ipiColumnCount)))
                    End If
                    If piColumnUserField22 = ipiColumnCount Then
                        ReportRunner.vUser22 = Trim(CStr(prec.Item(ipiColumnCount)))
                    End If
                    If piColumnUserField23 = ipiColumnCount Then
                        ReportRunner.vUser23 = Trim(CStr(prec.Item(ipiColumnCount)))
                    End If
                    If piColumnUserField24 = ipiColumnCount Then
                        ReportRunner.vUser24 = Trim(CStr(prec.Item(ipiColumnCount)))
                    End If
                    If piColumnUserField25 = ipiColumnCount Then
                        ReportRunner.vUser25 = Trim(CStr(prec.Item(ipiColumnCount)))
                    End If
                    If piColumnUserField26 = ipiColumnCount Then
                        ReportRunner.vUser26 = Trim(CStr(prec.Item(ipiColumnCount)))
                    End If
                    If piColumnUserField27 = ipiColumnCount Then
                        ReportRunner.vUser27 = Trim(CStr(prec.Item(ipiColumnCount)))
                    End If
                    If piColumnUserField28 = ipiColumnCount Then
                        ReportRunner.vUser28 = Trim(CStr(prec.Item(ipiColumnCount)))
                    End If
                    If piColumnUserField29 = ipiColumnCount Then
                        ReportRunner.vUser29 = Trim(CStr(prec.Item(ipiColumnCount)))
                    End If
                    If piColumnUserField30 = ipiColumnCount Then
                        ReportRunner.vUser30 = Trim(CStr(prec.Item(ipiColumnCount)))
                    End If

                    ' Filled whenever the column exists, whether or not the job is bursting.
                    If piColumnOutputFile = ipiColumnCount Then
                        ReportRunner.vOutputFile = Trim(CStr(prec.Item(ipiColumnCount)))
                    End If

                    ' For non-bursting jobs the burst columns may still have been located, but
                    ' their values are not copied, so vBurstUserValue and vBurstEmail keep their
                    ' earlier contents.
                    If bIsABurstingJob Then
                        If piColumnBurstUserValue = ipiColumnCount Then
                            ReportRunner.vBurstUserValue = Trim(CStr(prec.Item(ipiColumnCount)))
                        End If
                        If piColumnBurstEmail = ipiColumnCount Then
                            ReportRunner.vBurstEmail = Trim(CStr(prec.Item(ipiColumnCount)))
                            ' The trimmed address is already stored in vBurstEmail before this
                            ' check. Exiting here also skips every column after the email column.
                            ' For example, with the email at index 2 and a user field at index 5,
                            ' that user field is not assigned on this path.
                            If Trim(ReportRunner.vBurstEmail) = "" Then
                                pstrLastErrorMessage = "Bursting Email Column needs an email address in the first record"
                                ' Logged here because Exit Function skips the Catch block, which
                                ' is the only other place this method logs.
                                jnLogSuccessOrFailureMessage(pstrLastErrorMessage)
                                jnGetReportDataAndLoadItIntoJNRRVariables = False
                                Exit Function
                            End If
                        End If
                    End If
                Next
                ' Leaves after the single chosen row, whatever TotalRecordCount reported.
                Exit Do
            Loop
            ' Releases the method's own reference to the metadata once the row has been read.
            pRowsetMetaData = Nothing
            ' Success is reported even when some or all hidden columns were absent. Callers can
            ' check vBurstEmailFound to tell whether the burst email column existed.
            jnGetReportDataAndLoadItIntoJNRRVariables = True
        Catch ex As System.Exception
            ' A fixed prefix is combined with the standard exception text, so the caller and the
            ' log both see that the failure happened while reading the report variables. Any
            ' variables assigned before the exception keep their new values.
            pstrLastErrorMessage = "Error - could not read post-report-data variables: " & jnGetStandardExceptionMessage(ex)
            jnLogSuccessOrFailureMessage(pstrLastErrorMessage)
            jnGetReportDataAndLoadItIntoJNRRVariables = False
        End Try
    End Function

End Module
