' Writes one documentation row for a report into the database, and strType chooses which table and
' which current record object supplies the values. Each case builds a positional VALUES list from
' the object's fields. Text fields are quoted with embedded single quotes doubled, while numeric
' fields and the date field go in as they stand. The master case also reads back the new row's
' rmPKey and stores it as the current report or subreport key. The function returns True only when
' the INSERT succeeds, and stays False for a failed insert or a type that no case matches.
Option Compare Text

Partial Public Class jnClassReportRunnerDocumentor

    Friend Function InsertAReportRunnerDocumentorRecord(
            ByVal strType As String
           ) As Boolean

        '* PURPOSE:       Add a rrDocumentor record based on the current oReportMaster value

        Dim strSQLCommand As String = ""
        Dim strEntity As String = ""

        ' Option Compare Text makes these Case matches case-insensitive, so "RRFORMULAS" selects
        ' the same branch as "rrFormulas". A strType that matches no case runs no SQL and returns
        ' False.
        Select Case strType
            Case "rmDatabaseLinksCount"
                ' There is no column list, so the order of these values must match the column
                ' order of rrDocumentor exactly. A title such as Bob's Report goes in as 'Bob''s
                ' Report'. The count fields and rmParentPKey are left unquoted, and rmDateModified
                ' is quoted but not passed through Replace.
                strEntity = "'" & Replace(oReportMaster.rmReportFileNameLong, "'", "''") &
                            "','" & Replace(oReportMaster.rmReportFileNameShort, "'", "''") &
                            "'," & oReportMaster.rmParentPKey &
                            ",'" & Replace(oReportMaster.rmIsASubReport, "'", "''") &
                            "','" & Replace(oReportMaster.rmTitle, "'", "''") &
                            "','" & Replace(oReportMaster.rmKeywords, "'", "''") &
                            "','" & Replace(oReportMaster.rmAuthor, "'", "''") &
                            "','" & Replace(oReportMaster.rmComments, "'", "''") &
                            "','" & Replace(oReportMaster.rmSubject, "'", "''") &
                            "'," & oReportMaster.rmAreasCount &
                            "," & oReportMaster.rmSectionsCount &
                            "," & oReportMaster.rmReportObjectsCount &
                            "," & oReportMaster.rmSubReportsCount &
                            "," & oReportMaster.rmGroupsCount &
                            "," & oReportMaster.rmFormulasCount &
                            "," & oReportMaster.rmParametersCount &
                            "," & oReportMaster.rmRunningTotalsCount &
                            "," & oReportMaster.rmSQLExpressionsCount &
                            "," & oReportMaster.rmSummariesCount &
                            "," & oReportMaster.rmSortFieldsCount &
                            "," & oReportMaster.rmDatabaseLinksCount &
                            ",'" & Replace(oReportMaster.rmRecordSelectionFormula, "'", "''") &
                            "','" & Replace(oReportMaster.rmGroupSelectionFormula, "'", "''") &
                            "','" & Replace(oReportMaster.rmTableNameSearchList, "'", "''") &
                            "','" & Replace(oReportMaster.rmParameterNameSearchList, "'", "''") &
                            "','" & Replace(oReportMaster.rmFormulaNameSearchList, "'", "''") &
                            "','" & Replace(oReportMaster.rmOtherFieldNamesSearchList, "'", "''") &
                            "','" & oReportMaster.rmDateModified &
                            "','" & Replace(oReportMaster.rmUserModified, "'", "''") &
                            "'"

                ' _DatabaseOwner qualifies the table name, giving owner.rrDocumentor.
                strSQLCommand = "INSERT INTO " & _DatabaseOwner & ".rrDocumentor VALUES (" & strEntity & ")"

                ' The key lookup below runs only after the insert succeeds, so a failed insert
                ' leaves both current keys unchanged.
                If ExecuteSQLCommand(strSQLCommand, False) Then
                    ' The result is set to True before the lookup, so the function still reports
                    ' success if the SELECT that follows fails.
                    InsertAReportRunnerDocumentorRecord = True
                    ' The row is found again by its long file name, which assumes that name
                    ' identifies the row just inserted. This call passes True and then reads
                    ' _LastReturnValue, which is taken as the new rmPKey.
                    If ExecuteSQLCommand("SELECT rmPKey FROM " & _DatabaseOwner & ".rrDocumentor WHERE rmReportFileNameLong = '" & Replace(oReportMaster.rmReportFileNameLong, "'", "''") & "'", True) Then
                        ' The flag is compared as text against "0". Any other value, including an
                        ' empty string, stores the key as the subreport key.
                        If oReportMaster.rmIsASubReport = "0" Then
                            jnCurrentReportKey = _LastReturnValue
                        Else
                            jnCurrentSubReportKey = _LastReturnValue
                        End If
                    End If
                End If

            ' A table row takes its parent key from oReportTables.rtrmPKey, not from
            ' jnCurrentReportKey. That field must already hold the master key, or the row points
            ' at the wrong report.
            Case "rrDTableNames"

                ' The key comes first and is unquoted, and the nine text columns follow in the
                ' table's column order.
                strEntity = oReportTables.rtrmPKey &
                            ",'" & Replace(oReportTables.rtName, "'", "''") &
                            "','" & Replace(oReportTables.rtLocation, "'", "''") &
                            "','" & Replace(oReportTables.rtUserID, "'", "''") &
                            "','" & Replace(oReportTables.rtServerName, "'", "''") &
                            "','" & Replace(oReportTables.rtDatabaseName, "'", "''") &
                            "','" & Replace(oReportTables.rtIntegratedSecurity, "'", "''") &
                            "','" & Replace(oReportTables.rtType, "'", "''") &
                            "','" & oReportTables.rtDateModified &
                            "','" & Replace(oReportTables.rtUserModified, "'", "''") &
                            "'"
                strSQLCommand = "INSERT INTO " & _DatabaseOwner & ".rrDTableNames VALUES (" & strEntity & ")"

                If ExecuteSQLCommand(strSQLCommand, False) Then
                    InsertAReportRunnerDocumentorRecord = True
                End If
            ' A formula row has four columns after the key: name, formula text, date and user.
            ' Doubling the quotes keeps apostrophes in the formula text from ending the SQL
            ' string.
            Case "rrFormulas"

                strEntity = oReportFormulas.rfrmPKey &
                            ",'" & Replace(oReportFormulas.rfName, "'", "''") &
                            "','" & Replace(oReportFormulas.rfText, "'", "''") &
                            "','" & oReportFormulas.rfDateModified &
                            "','" & Replace(oReportFormulas.rfUserModified, "'", "''") &
                            "'"
                strSQLCommand = "INSERT INTO " & _DatabaseOwner & ".rrFormulas VALUES (" & strEntity & ")"

                If ExecuteSQLCommand(strSQLCommand, False) Then
                    InsertAReportRunnerDocumentorRecord = True
                End If
            ' A parameter row records whether the parameter is linked to a subreport, and the name
            ' of that subreport, as two quoted text values.
            Case "rrParameters"

                strEntity = oReportParameters.rprmPKey &
                            ",'" & Replace(oReportParameters.rpName, "'", "''") &
                            "','" & Replace(oReportParameters.rpFormula, "'", "''") &
                            "','" & Replace(oReportParameters.rpPromptText, "'", "''") &
                            "','" & Replace(oReportParameters.rpLinkedToASubReport, "'", "''") &
                            "','" & Replace(oReportParameters.rpLinkedSubReportName, "'", "''") &
                            "','" & oReportParameters.rpDateModified &
                            "','" & Replace(oReportParameters.rpUserModified, "'", "''") &
                            "'"
                strSQLCommand = "INSERT INTO " & _DatabaseOwner & ".rrParameters VALUES (" & strEntity & ")"

                If ExecuteSQLCommand(strSQLCommand, False) Then
                    InsertAReportRunnerDocumentorRecord = True
                End If
            ' A sort field row stores its direction as quoted text, exactly as oReportSortFields
            ' holds it.
            Case "rrSortFields"

                strEntity = oReportSortFields.rsrmPKey &
                            ",'" & Replace(oReportSortFields.rsName, "'", "''") &
                            "','" & Replace(oReportSortFields.rsFormula, "'", "''") &
                            "','" & Replace(oReportSortFields.rsDirection, "'", "''") &
                            "','" & oReportSortFields.rsDateModified &
                            "','" & Replace(oReportSortFields.rsUserModified, "'", "''") &
                            "'"
                strSQLCommand = "INSERT INTO " & _DatabaseOwner & ".rrSortFields VALUES (" & strEntity & ")"

                If ExecuteSQLCommand(strSQLCommand, False) Then
                    InsertAReportRunnerDocumentorRecord = True
                End If
            ' A link row stores the source and destination fields as single quoted strings, each
            ' taken whole from the object.
            Case "rrLinks"

                strEntity = oReportLinks.rlrmPKey &
                            ",'" & Replace(oReportLinks.rlSourceTable, "'", "''") &
                            "','" & Replace(oReportLinks.rlDestinationTable, "'", "''") &
                            "','" & Replace(oReportLinks.rlJoinType, "'", "''") &
                            "','" & Replace(oReportLinks.rlSourceFields, "'", "''") &
                            "','" & Replace(oReportLinks.rlDestinationFields, "'", "''") &
                            "','" & oReportLinks.rlDateModified &
                            "','" & Replace(oReportLinks.rlUserModified, "'", "''") &
                            "'"
                strSQLCommand = "INSERT INTO " & _DatabaseOwner & ".rrLinks VALUES (" & strEntity & ")"

                If ExecuteSQLCommand(strSQLCommand, False) Then
                    InsertAReportRunnerDocumentorRecord = True
                End If
            ' The case string is singular, but the table written at the INSERT is rrObjects, so
            ' callers must pass "rrObject".
            Case "rrObject"

                strEntity = oReportObjects.rormPKey &
                            ",'" & Replace(oReportObjects.roName, "'", "''") &
                            "','" & Replace(oReportObjects.roObjectType, "'", "''") &
                            "','" & Replace(oReportObjects.roText, "'", "''") &
                            "','" & oReportObjects.roDateModified &
                            "','" & Replace(oReportObjects.roUserModified, "'", "''") &
                            "'"
                strSQLCommand = "INSERT INTO " & _DatabaseOwner & ".rrObjects VALUES (" & strEntity & ")"

                ' Assigning the call's result directly gives the same outcome as the If form in
                ' the other cases, with False on failure.
                Dim blnTemp As Boolean = ExecuteSQLCommand(strSQLCommand, False)
                InsertAReportRunnerDocumentorRecord = blnTemp

        End Select

    End Function

End Class
