Option Explicit On

Imports CrystalDecisions
Imports CrystalDecisions.ReportAppServer
Imports CrystalDecisions.ReportAppServer.Controllers
Imports CrystalDecisions.ReportAppServer.DataDefModel
Imports System.Management
Imports System.ServiceProcess
Imports Microsoft.Win32
Imports LogicNP

Partial Public Class jnClassReportRunnerDocumentor

#Region "Documentor Insert Stored Procs"

    Friend Function InsertASubReportRunnerDocumentorRecord(ByVal strType As String) As Boolean

        Dim strSQL As String = ""
        Dim strValues As String = ""

        Select Case strType

            Case "DOCIM"

                'Build The Values String...
                With oSubReportMaster
                    strValues = _
                    "'" & Replace(.rmReportFileNameLong, "'", "''") & "', '" & Replace(.rmReportFileNameShort, "'", "''") & "', " & _
                    .rmParentPKey & ", '" & .rmIsASubReport & "', '" & _
                    Replace(.rmTitle, "'", "''") & "', '" & _
                    Replace(.rmKeywords, "'", "''") & "', '" & _
                    Replace(.rmAuthor, "'", "''") & "', '" & _
                    Replace(.rmComments, "'", "''") & "', '" & _
                    Replace(.rmSubject, "'", "''") & "', " & _
                    .rmAreasCount & ", " & _
                    .rmSectionsCount & ", " & _
                    .rmReportObjectsCount & ", " & _
                    .rmSubReportsCount & ", " & _
                    .rmGroupsCount & ", " & _
                    .rmFormulasCount & ", " & _
                    .rmParametersCount & ", " & _
                    .rmRunningTotalsCount & ", " & _
                    .rmSQLExpressionsCount & ", " & _
                    .rmSummariesCount & ", " & _
                    .rmSortFieldsCount & ", " & _
                    .rmDatabaseLinksCount & ", '" & _
                    Replace(.rmRecordSelectionFormula, "'", "''") & "', '" & _
                    Replace(.rmGroupSelectionFormula, "'", "''") & "', '" & _
                    Replace(.rmTableNameSearchList, "'", "''") & "', '" & _
                    Replace(.rmParameterNameSearchList, "'", "''") & "', '" & _
                    Replace(.rmFormulaNameSearchList, "'", "''") & "', '" & _
                    Replace(.rmOtherFieldNamesSearchList, "'", "''") & "', '" & _
                    .rmDateModified & "', '" & _
                    Replace(.rmUserModified, "'", "''") & "'"
                End With

            Case "DOCILT"

                'Build The Values String...
                With oSubReportTables
                    strValues = _
                    .rtrmPKey & ", '" & _
                    Replace(.rtName, "'", "''") & "', '" & _
                    Replace(.rtLocation, "'", "''") & "', '" & _
                    Replace(.rtUserID, "'", "''") & "', '" & _
                    Replace(.rtServerName, "'", "''") & "', '" & _
                    Replace(.rtDatabaseName, "'", "''") & "', '" & _
                    .rtIntegratedSecurity & "', '" & _
                    .rtType & "', '" & _
                    .rtDateModified & "', '" & _
                    Replace(.rtUserModified, "'", "''") & "'"
                End With

            Case "DOCILF"

                'Build The Values String...
                With oSubReportFormulas
                    strValues = _
                    .rfrmPKey & ", '" & _
                    Replace(.rfName, "'", "''") & "', '" & _
                    Replace(.rfText, "'", "''") & "', '" & _
                    .rfDateModified & "', '" & _
                    Replace(.rfUserModified, "'", "''") & "'"
                End With

            Case "DOCILP"

                'Build The Values String...
                With oSubReportParameters
                    strValues = _
                    .rprmPKey & ", '" & _
                    Replace(.rpName, "'", "''") & "', '" & _
                    Replace(.rpFormula, "'", "''") & "', '" & _
                    Replace(.rpPromptText, "'", "''") & "', '" & _
                    .rpLinkedToASubReport & "', '" & _
                    Replace(.rpLinkedSubReportName, "'", "''") & "', '" & _
                    .rpDateModified & "', '" & _
                    Replace(.rpUserModified, "'", "''") & "'"
                End With

            Case "DOCILS"

                'Build The Values String...
                With oSubReportSortFields
                    strValues = _
                    .rsrmPKey & ", '" & _
                    Replace(.rsName, "'", "''") & "', '" & _
                    Replace(.rsFormula, "'", "''") & "', '" & _
                    .rsDirection & "', '" & _
                    .rsDateModified & "', '" & _
                    Replace(.rsUserModified, "'", "''") & "'"
                End With

            Case "DOCILL"

                'Build The Values String...
                With oSubReportLinks
                    strValues = _
                    .rlrmPKey & ", '" & _
                    Replace(.rlSourceTable, "'", "''") & "', '" & _
                    Replace(.rlDestinationTable, "'", "''") & "', '" & _
                    .rlJoinType & "', '" & _
                    Replace(.rlSourceFields, "'", "''") & "', '" & _
                    Replace(.rlDestinationFields, "'", "''") & "', '" & _
                    .rlDateModified & "', '" & _
                    Replace(.rlUserModified, "'", "''") & "'"
                End With

            Case "DOCILO"

                'Build The Values String...
                With oSubReportObjects
                    strValues = _
                    .rormPKey & ", '" & _
                    Replace(.roName, "'", "''") & "', '" & _
                    .roObjectType & "', '" & _
                    Replace(.roText, "'", "''") & "', '" & _
                    .roDateModified & "', '" & _
                    Replace(.roUserModified, "'", "''") & "'"
                End With

            Case Else
                Exit Function
        End Select

        'Actual SQL Statement
        strSQL = _
        "INSERT INTO " & _DatabaseOwner & ".[" & rrTableNames(strType) & "] " & _
        "VALUES (" & strValues & ") "

        If myJetCommand(strSQL, False) Then

            Select Case strType

                Case "DOCIM"

                    'Capture The New Primary Key...
                    With oSubReportMaster
                        If myJetCommand("SELECT rmPKey FROM " & _DatabaseOwner & ".[" & rrTableNames(strType) & "] WHERE rmReportFileNameLong = '" & Replace(.rmReportFileNameLong, "'", "''") & "'", True) Then
                            If .rmIsASubReport = "False" Then
                                jnCurrentReportKey = CInt(_LastReturnValue)
                            Else
                                jnCurrentSubReportKey = CInt(_LastReturnValue)
                            End If
                        End If
                    End With

                Case "DOCILT"

                    'No Primary Key For These Tables So No Need To Capture Anything
                    'And No Other Tables To Insert Into...

                Case "DOCILF"

                    'No Primary Key For These Tables So No Need To Capture Anything
                    'And No Other Tables To Insert Into...

                Case "DOCILP"

                    'No Primary Key For These Tables So No Need To Capture Anything
                    'And No Other Tables To Insert Into...

                Case "DOCILS"

                    'No Primary Key For These Tables So No Need To Capture Anything
                    'And No Other Tables To Insert Into...

                Case "DOCILL"

                    'No Primary Key For These Tables So No Need To Capture Anything
                    'And No Other Tables To Insert Into...

                Case "DOCILO"

                    'No Primary Key For These Tables So No Need To Capture Anything
                    'And No Other Tables To Insert Into...

                Case Else

            End Select

            Return True

        Else

            Return False

        End If

    End Function

#End Region

End Class
