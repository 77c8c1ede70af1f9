' Reads the JN formula values that a Crystal report computes and copies them into the shared
' ReportRunner variables. The single function first walks the report's result fields and records
' the position of each known formula name. It then opens a rowset cursor over those same fields,
' reads only the first record, and copies the value at each found position into the matching
' ReportRunner field. Option Compare Text makes the formula-name tests case-insensitive, so
' "{@jnvariable1}" matches as well. The caller learns of a failure only through a True return and
' the ByRef message.
Option Compare Text

Partial Module jnCrystal

    ''' <summary>
    ''' Returns True on failure and False on success, so callers must treat True as an error and
    ''' then read pstrLastErrorMessage. The message is written only on a failure path, so on success
    ''' it keeps whatever the caller passed in. bIsABurstingJob decides whether the burst user value
    ''' and burst email are stored and checked, or only written to the log.
    ''' </summary>
    Friend Function jnGetReportDataAndLoadItIntoJNRRVariables_OLDB4Changes2020570575(ByVal pCryVariablesRpt As CrystalDecisions.CrystalReports.Engine.ReportDocument, ByRef pstrLastErrorMessage As String, ByVal bIsABurstingJob As Boolean) As Boolean

        ' Errors from any Crystal call in this block are caught at the end and reach the caller as
        ' a True return with the exception text, not as a thrown exception.
        Try

            ' These are Report Application Server objects. The client document supplies both the
            ' result-field list and the rowset controller that reads the data.
            Dim reportClientDoc As CrystalDecisions.ReportAppServer.ClientDoc.ISCDReportClientDocument
            Dim rowsetMetaData As CrystalDecisions.ReportAppServer.DataDefModel.RowsetMetaData
            Dim rowsetController As CrystalDecisions.ReportAppServer.Controllers.RowsetController
            Dim cursor As CrystalDecisions.ReportAppServer.Controllers.RowsetCursor
            Dim record As CrystalDecisions.ReportAppServer.DataDefModel.Record

            ' This stays 0 and is used only to place the cursor on the first row.
            Dim lngRowCount As Integer = 0
            Dim lngColumnCount As Integer = 0
            ' This is the zero-based position of the field being examined. It advances for every
            ' field, matched or not, so it always equals that field's index in ResultFields.
            Dim lngColumnIndex As Integer

            ' Each of these holds the zero-based result-field position of its formula, or -1 when
            ' the report does not define that formula.
            Dim lngColumnUser1 As Integer
            Dim lngColumnUser2 As Integer
            Dim lngColumnUser3 As Integer
            Dim lngColumnUser4 As Integer
            Dim lngColumnUser5 As Integer
            Dim lngColumnUser6 As Integer
            Dim lngColumnUser7 As Integer
            Dim lngColumnUser8 As Integer
            Dim lngColumnUser9 As Integer
            Dim lngColumnUser10 As Integer
            Dim lngColumnUser11 As Integer
            Dim lngColumnUser12 As Integer
            Dim lngColumnUser13 As Integer
            Dim lngColumnUser14 As Integer
            Dim lngColumnUser15 As Integer
            Dim lngColumnUser16 As Integer
            Dim lngColumnUser17 As Integer
            Dim lngColumnUser18 As Integer
            Dim lngColumnUser19 As Integer
            Dim lngColumnUser20 As Integer
            Dim lngColumnUser21 As Integer
            Dim lngColumnUser22 As Integer
            Dim lngColumnUser23 As Integer
            Dim lngColumnUser24 As Integer
            Dim lngColumnUser25 As Integer
            Dim lngColumnUser26 As Integer
            Dim lngColumnUser27 As Integer
            Dim lngColumnUser28 As Integer
            Dim lngColumnUser29 As Integer
            Dim lngColumnUser30 As Integer
            Dim lngColumnOutputFile As Integer
            Dim lngColumnBurstUserValue As Integer
            Dim lngColumnBurstEmail As Integer

            'Start: Variables returned from crytal don't necessary in the Order define in our program.
            'Therefore, we need to determine from the reportClientDoc column order the location of our JN variables
            'then we can properly store those values into our JNRR variables.

            reportClientDoc = pCryVariablesRpt.ReportClientDocument
            'Instantiate variable rowsetMetaData as new RowsetMetaData
            rowsetMetaData = New CrystalDecisions.ReportAppServer.DataDefModel.RowsetMetaData
            ' The cursor is created later with this same ResultFields list as its metadata. That
            ' is why a position found in the field walk can be used directly as an index into each
            ' record. If the two lists differed, values would land in the wrong variables.
            rowsetMetaData.MetaDataFields = reportClientDoc.DataDefController.DataDefinition.ResultFields
            'Get the rowsetController property of the reportClientDoc
            rowsetController = reportClientDoc.RowsetController

            Dim oField As CrystalDecisions.ReportAppServer.DataDefModel.Field

            ' Every position starts at -1 (not found) for each call, so nothing carries over from
            ' an earlier report.
            lngColumnIndex = 0
            lngColumnUser1 = -1
            lngColumnUser2 = -1
            lngColumnUser3 = -1
            lngColumnUser4 = -1
            lngColumnUser5 = -1
            lngColumnUser6 = -1
            lngColumnUser7 = -1
            lngColumnUser8 = -1
            lngColumnUser9 = -1
            lngColumnUser10 = -1
            lngColumnUser11 = -1
            lngColumnUser12 = -1
            lngColumnUser13 = -1
            lngColumnUser14 = -1
            lngColumnUser15 = -1
            lngColumnUser16 = -1
            lngColumnUser17 = -1
            lngColumnUser18 = -1
            lngColumnUser19 = -1
            lngColumnUser20 = -1
            lngColumnUser21 = -1
            lngColumnUser22 = -1
            lngColumnUser23 = -1
            lngColumnUser24 = -1
            lngColumnUser25 = -1
            lngColumnUser26 = -1
            lngColumnUser27 = -1
            lngColumnUser28 = -1
            lngColumnUser29 = -1
            lngColumnUser30 = -1
            lngColumnOutputFile = -1
            lngColumnBurstUserValue = -1
            lngColumnBurstEmail = -1

            ' The log lines mark each stage, so the last line written before a failure shows where
            ' the work stopped.
            jnLineInFile("Populate JNRR Crystal Variables - Begin")

            ' Walks the fields in report order. The tests form one ElseIf chain, so a field
            ' matches at most one name. If the same name appears twice, the later position
            ' overwrites the earlier one. Fields with any other name match nothing but are still
            ' counted.
            For Each oField In reportClientDoc.DataDefController.DataDefinition.ResultFields
                'One time write JNGrid File Names to the Log File.
                jnLineInFile("Populate JNRR Crystal Variables - Field Name = " & oField.LongName(CrystalDecisions.ReportAppServer.DataDefModel.CeLocale.ceLocaleUserDefault))
                ' The long name is trimmed so stray spaces around it do not block a match. For
                ' example, " {@JNVariable3} " trims to "{@JNVariable3}" and sets lngColumnUser3 to
                ' the current index, even if the letter case differs.
                Dim strColumnName As String = oField.LongName(CrystalDecisions.ReportAppServer.DataDefModel.CeLocale.ceLocaleUserDefault).Trim()
                If strColumnName = Trim("{@JNVariable1}") Then
                    lngColumnUser1 = lngColumnIndex
                ElseIf strColumnName = Trim("{@JNVariable2}") Then
                    lngColumnUser2 = lngColumnIndex
                ElseIf strColumnName = Trim("{@JNVariable3}") Then
                    lngColumnUser3 = lngColumnIndex
                ElseIf strColumnName = Trim("{@JNVariable4}") Then
                    lngColumnUser4 = lngColumnIndex
                ElseIf strColumnName = Trim("{@JNVariable5}") Then
                    lngColumnUser5 = lngColumnIndex
                ElseIf strColumnName = Trim("{@JNVariable6}") Then
                    lngColumnUser6 = lngColumnIndex
                ElseIf strColumnName = Trim("{@JNVariable7}") Then
                    lngColumnUser7 = lngColumnIndex
                ElseIf strColumnName = Trim("{@JNVariable8}") Then
                    lngColumnUser8 = lngColumnIndex
                ElseIf strColumnName = Trim("{@JNVariable9}") Then
                    lngColumnUser9 = lngColumnIndex
                ElseIf strColumnName = Trim("{@JNVariable10}") Then
                    lngColumnUser10 = lngColumnIndex
                ElseIf strColumnName = Trim("{@JNVariable11}") Then
                    lngColumnUser11 = lngColumnIndex
                ElseIf strColumnName = Trim("{@JNVariable12}") Then
                    lngColumnUser12 = lngColumnIndex
                ElseIf strColumnName = Trim("{@JNVariable13}") Then
                    lngColumnUser13 = lngColumnIndex
                ElseIf strColumnName = Trim("{@JNVariable14}") Then
                    lngColumnUser14 = lngColumnIndex
                ElseIf strColumnName = Trim("{@JNVariable15}") Then
                    lngColumnUser15 = lngColumnIndex
                ElseIf strColumnName = Trim("{@JNVariable16}") Then
                    lngColumnUser16 = lngColumnIndex
                ElseIf strColumnName = Trim("{@JNVariable17}") Then
                    lngColumnUser17 = lngColumnIndex
                ElseIf strColumnName = Trim("{@JNVariable18}") Then
                    lngColumnUser18 = lngColumnIndex
                ElseIf strColumnName = Trim("{@JNVariable19}") Then
                    lngColumnUser19 = lngColumnIndex
                ElseIf strColumnName = Trim("{@JNVariable20}") Then
                    lngColumnUser20 = lngColumnIndex
                ElseIf strColumnName = Trim("{@JNVariable21}") Then
                    lngColumnUser21 = lngColumnIndex
                ElseIf strColumnName = Trim("{@JNVariable22}") Then
                    lngColumnUser22 = lngColumnIndex
                ElseIf strColumnName = Trim("{@JNVariable23}") Then
                    lngColumnUser23 = lngColumnIndex
                ElseIf strColumnName = Trim("{@JNVariable24}") Then
                    lngColumnUser24 = lngColumnIndex
                ElseIf strColumnName = Trim("{@JNVariable25}") Then
                    lngColumnUser25 = lngColumnIndex
                ElseIf strColumnName = Trim("{@JNVariable26}") Then
                    lngColumnUser26 = lngColumnIndex
                ElseIf strColumnName = Trim("{@JNVariable27}") Then
                    lngColumnUser27 = lngColumnIndex
                ElseIf strColumnName = Trim("{@JNVariable28}") Then
                    lngColumnUser28 = lngColumnIndex
                ElseIf strColumnName = Trim("{@JNVariable29}") Then
                    lngColumnUser29 = lngColumnIndex
                ElseIf strColumnName = Trim("{@JNVariable30}") Then
                    lngColumnUser30 = lngColumnIndex
                ElseIf strColumnName = Trim("{@JNOutputFileName}") Then
                    lngColumnOutputFile = lngColumnIndex
                ElseIf strColumnName = Trim("{@JNBurstUserValue}") Then
                    lngColumnBurstUserValue = lngColumnIndex
                ElseIf strColumnName = Trim("{@JNBurstEmail}") Then
                    lngColumnBurstEmail = lngColumnIndex
                    ' This function only ever sets the flag to True and never clears it here. It
                    ' is set as soon as the field exists, whether or not the job is bursting and
                    ' before any value is read.
                    ReportRunner.vBurstEmailFound = True
                End If
                ' The increment comes after the tests, so the first field gets position 0.
                lngColumnIndex += 1
            Next

            jnLineInFile("Populate JNRR Crystal Variables - Fields Located")

            ' This count bounds the per-record loop. Indexes run from 0 to count-1, so a position
            ' of -1 never matches any of them. Formulas the report lacks are therefore skipped,
            ' and their ReportRunner variables keep whatever values they already had.
            lngColumnCount = reportClientDoc.DataDefController.DataDefinition.ResultFields.Count

            'Open the rowset
            cursor = rowsetController.CreateCursor(Nothing, rowsetMetaData, 1)

            ' Moves to row 0, the first row. If the cursor is already at end-of-file here, the
            ' loop body never runs and no variable changes. The function still returns False in
            ' that case.
            cursor.MoveTo(lngRowCount)

            Dim lngRecordCount As Long = cursor.RecordCount

            jnLineInFile("Populate JNRR Crystal Variables - Read Records")

            'get records
            Do Until cursor.IsEOF

                jnLineInFile("Populate JNRR Crystal Variables - Read Record")

                ' Only this one record is read, because the loop exits after the first pass.
                record = cursor.CurrentRecord

                'Select Case Users JN Column Num
                For intIndex As Integer = 0 To lngColumnCount - 1

                    ' Every column index is checked against every stored position, and a variable
                    ' takes a column's value only when its position equals that index. For
                    ' example, if {@JNVariable2} was the fourth field, lngColumnUser2 is 3, and
                    ' vUser2 is set when intIndex reaches 3. Each value goes through ToString and
                    ' Trim, and the log line repeats the same trimmed text.
                    If lngColumnUser1 = intIndex Then
                        ReportRunner.vUser1 = Trim(record.Item(intIndex).ToString())
                        jnLineInFile("JNVariable1 = " & Trim(record.Item(intIndex).ToString()))
                    End If

                    If lngColumnUser2 = intIndex Then
                        ReportRunner.vUser2 = Trim(record.Item(intIndex).ToString())
                        jnLineInFile("JNVariable2 = " & Trim(record.Item(intIndex).ToString()))
                    End If

                    If lngColumnUser3 = intIndex Then
                        ReportRunner.vUser3 = Trim(record.Item(intIndex).ToString())
                        jnLineInFile("JNVariable3 = " & Trim(record.Item(intIndex).ToString()))
                    End If

                    If lngColumnUser4 = intIndex Then
                        ReportRunner.vUser4 = Trim(record.Item(intIndex).ToString())
                        jnLineInFile("JNVariable4 = " & Trim(record.Item(intIndex).ToString()))
                    End If

                    If lngColumnUser5 = intIndex Then
                        ReportRunner.vUser5 = Trim(record.Item(intIndex).ToString())
                        jnLineInFile("JNVariable5 = " & Trim(record.Item(intIndex).ToString()))
                    End If

                    If lngColumnUser6 = intIndex Then
                        ReportRunner.vUser6 = Trim(record.Item(intIndex).ToString())
                        jnLineInFile("JNVariable6 = " & Trim(record.Item(intIndex).ToString()))
                    End If

                    If lngColumnUser7 = intIndex Then
                        ReportRunner.vUser7 = Trim(record.Item(intIndex).ToString())
                        jnLineInFile("JNVariable7 = " & Trim(record.Item(intIndex).ToString()))
                    End If

                    If lngColumnUser8 = intIndex Then
                        ReportRunner.vUser8 = Trim(record.Item(intIndex).ToString())
                        jnLineInFile("JNVariable8 = " & Trim(record.Item(intIndex).ToString()))
                    End If

                    If lngColumnUser9 = intIndex Then
                        ReportRunner.vUser9 = Trim(record.Item(intIndex).ToString())
                        jnLineInFile("JNVariable9 = " & Trim(record.Item(intIndex).ToString()))
                    End If


                    ' Variables 10 to 30 follow the same rule. A variable whose formula is missing
                    ' is neither assigned nor logged.
                    If lngColumnUser10 = intIndex Then
                        ReportRunner.vUser10 = Trim(record.Item(intIndex).ToString())
                        jnLineInFile("JNVariable10 = " & Trim(record.Item(intIndex).ToString()))
                    End If

                    If lngColumnUser11 = intIndex Then
                        ReportRunner.vUser11 = Trim(record.Item(intIndex).ToString())
                        jnLineInFile("JNVariable11 = " & Trim(record.Item(intIndex).ToString()))
                    End If

                    If lngColumnUser12 = intIndex Then
                        ReportRunner.vUser12 = Trim(record.Item(intIndex).ToString())
                        jnLineInFile("JNVariable12 = " & Trim(record.Item(intIndex).ToString()))
                    End If

                    If lngColumnUser13 = intIndex Then
                        ReportRunner.vUser13 = Trim(record.Item(intIndex).ToString())
                        jnLineInFile("JNVariable13 = " & Trim(record.Item(intIndex).ToString()))
                    End If

                    If lngColumnUser14 = intIndex Then
                        ReportRunner.vUser14 = Trim(record.Item(intIndex).ToString())
                        jnLineInFile("JNVariable14 = " & Trim(record.Item(intIndex).ToString()))
                    End If

                    If lngColumnUser15 = intIndex Then
                        ReportRunner.vUser15 = Trim(record.Item(intIndex).ToString())
                        jnLineInFile("JNVariable15 = " & Trim(record.Item(intIndex).ToString()))
                    End If

                    If lngColumnUser16 = intIndex Then
                        ReportRunner.vUser16 = Trim(record.Item(intIndex).ToString())
                        jnLineInFile("JNVariable16 = " & Trim(record.Item(intIndex).ToString()))
                    End If

                    If lngColumnUser17 = intIndex Then
                        ReportRunner.vUser17 = Trim(record.Item(intIndex).ToString())
                        jnLineInFile("JNVariable17 = " & Trim(record.Item(intIndex).ToString()))
                    End If

                    If lngColumnUser18 = intIndex Then
                        ReportRunner.vUser18 = Trim(record.Item(intIndex).ToString())
                        jnLineInFile("JNVariable18 = " & Trim(record.Item(intIndex).ToString()))
                    End If

                    If lngColumnUser19 = intIndex Then
                        ReportRunner.vUser19 = Trim(record.Item(intIndex).ToString())
                        jnLineInFile("JNVariable19 = " & Trim(record.Item(intIndex).ToString()))
                    End If

                    If lngColumnUser20 = intIndex Then
                        ReportRunner.vUser20 = Trim(record.Item(intIndex).ToString())
                        jnLineInFile("JNVariable20 = " & Trim(record.Item(intIndex).ToString()))
                    End If


                    If lngColumnUser21 = intIndex Then
                        ReportRunner.vUser21 = Trim(record.Item(intIndex).ToString())
                        jnLineInFile("JNVariable21 = " & Trim(record.Item(intIndex).ToString()))
                    End If

                    If lngColumnUser22 = intIndex Then
                        ReportRunner.vUser22 = Trim(record.Item(intIndex).ToString())
                        jnLineInFile("JNVariable22 = " & Trim(record.Item(intIndex).ToString()))
                    End If

                    If lngColumnUser23 = intIndex Then
                        ReportRunner.vUser23 = Trim(record.Item(intIndex).ToString())
                        jnLineInFile("JNVariable23 = " & Trim(record.Item(intIndex).ToString()))
                    End If

                    If lngColumnUser24 = intIndex Then
                        ReportRunner.vUser24 = Trim(record.Item(intIndex).ToString())
                        jnLineInFile("JNVariable24 = " & Trim(record.Item(intIndex).ToString()))
                    End If

                    If lngColumnUser25 = intIndex Then
                        ReportRunner.vUser25 = Trim(record.Item(intIndex).ToString())
                        jnLineInFile("JNVariable25 = " & Trim(record.Item(intIndex).ToString()))
                    End If

                    If lngColumnUser26 = intIndex Then
                        ReportRunner.vUser26 = Trim(record.Item(intIndex).ToString())
                        jnLineInFile("JNVariable26 = " & Trim(record.Item(intIndex).ToString()))
                    End If

                    If lngColumnUser27 = intIndex Then
                        ReportRunner.vUser27 = Trim(record.Item(intIndex).ToString())
                        jnLineInFile("JNVariable27 = " & Trim(record.Item(intIndex).ToString()))
                    End If

                    If lngColumnUser28 = intIndex Then
                        ReportRunner.vUser28 = Trim(record.Item(intIndex).ToString())
                        jnLineInFile("JNVariable28 = " & Trim(record.Item(intIndex).ToString()))
                    End If

                    If lngColumnUser29 = intIndex Then
                        ReportRunner.vUser29 = Trim(record.Item(intIndex).ToString())
                        jnLineInFile("JNVariable29 = " & Trim(record.Item(intIndex).ToString()))
                    End If

                    If lngColumnUser30 = intIndex Then
                        ReportRunner.vUser30 = Trim(record.Item(intIndex).ToString())
                        jnLineInFile("JNVariable30 = " & Trim(record.Item(intIndex).ToString()))
                    End If

                    ' The output file name is stored whether or not the job is bursting.
                    If lngColumnOutputFile = intIndex Then
                        ReportRunner.vOutputFile = Trim(record.Item(intIndex).ToString())
                        jnLineInFile("JNOutputFileName = " & Trim(record.Item(intIndex).ToString()))
                    End If

                    ' Only a bursting job stores the burst user value and burst email. Otherwise
                    ' those columns are logged with a marker and the ReportRunner burst fields are
                    ' left unchanged.
                    If bIsABurstingJob Then

                        If lngColumnBurstUserValue = intIndex Then
                            ReportRunner.vBurstUserValue = Trim(record.Item(intIndex).ToString())
                            jnLineInFile("JNBurstUserValue = " & Trim(record.Item(intIndex).ToString()))
                        End If

                        ' The email is trimmed before storing, so a value of only spaces becomes
                        ' empty and fails the test below.
                        If lngColumnBurstEmail = intIndex Then
                            ReportRunner.vBurstEmail = Trim(record.Item(intIndex).ToString())

                            jnLineInFile("JNBurstEmail = " & ReportRunner.vBurstEmail)

                            ' An empty burst email counts as a failure, and the function returns
                            ' True at once. Columns before this one in the record have already
                            ' been copied into ReportRunner. Columns after it are not copied. If
                            ' the report has no burst email formula, this test never runs and no
                            ' error is raised.
                            If Trim(ReportRunner.vBurstEmail) = "" Then
                                pstrLastErrorMessage = "The bursting group by email address value is empty.  Please enter a value and try again."
                                jnLineInFile(pstrLastErrorMessage)
                                Return True
                            End If
                        End If
                    Else
                        ' The value is logged only, with a tag showing it was seen but ignored
                        ' because the job is not bursting.
                        If lngColumnBurstUserValue = intIndex Then
                            jnLineInFile("JNBurstUserValue = " & Trim(record.Item(intIndex).ToString()) & " (not a bursting job)")
                        End If

                        If lngColumnBurstEmail = intIndex Then
                            jnLineInFile("JNBurstEmail = " & Trim(record.Item(intIndex).ToString()) & " (not a bursting job)")
                        End If
                    End If
                Next

                ' Leaves after the first record, so only one row's values are used even when the
                ' report returns many rows. The end-of-file test therefore matters only when the
                ' cursor starts at the end.
                Exit Do
            Loop

            ' Reaching this line means every found formula in the first record was copied, or that
            ' there was no record to read.
            jnLineInFile("Populate JNRR Crystal Variables - End")

            rowsetMetaData = Nothing

            ' False signals success. This is also returned when none of the JN formulas exist in
            ' the report, since missing formulas are not treated as an error.
            Return False

        Catch ex As Exception
            ' The prefix names this stage, so the log and the caller can tell where the failure
            ' happened. The exception text is passed through unchanged.
            pstrLastErrorMessage = "Error: Populate JNRR Crystal Variables - " & ex.Message
            jnLineInFile(pstrLastErrorMessage)
            ' True signals failure here, the same as the empty burst email case, so callers handle
            ' both the same way.
            Return True
        End Try

    End Function

End Module
