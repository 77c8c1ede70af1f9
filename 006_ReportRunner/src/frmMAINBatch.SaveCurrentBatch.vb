' Saves the batch open in this form as indented XML to its report path, first checking license
' limits on job count and on saving a batch owned by another user. Job names with invalid
' characters are cleaned before writing, and the write is retried up to five times. After a
' successful write, some editions also copy the batch to a server, then the unsaved flags, title,
' jump list and grid are updated. Option Compare Text makes the edition and path comparisons below
' case-insensitive.
Option Compare Text

Imports System.Data.SqlClient
Imports System.Runtime.CompilerServices
Partial Public Class frmMAINBatch
    Inherits DevComponents.DotNetBar.Office2007RibbonForm


    ''' <summary>
    ''' Returns False when a license check refuses or a write or later step fails, and True
    ''' otherwise, including when the form has no report path and nothing is written.
    ''' </summary>
    Public Function jnSaveCurrentBatch(bWithConfirmation As Boolean) As Boolean
        jnSaveCurrentBatch = True

        Try
            ' An empty report path skips all work, so the True set above is the result.
            If getReportPathOfOpenBatchForm(Me) <> "" Then
                Dim jnAppEdition As String
                jnAppEdition = getReportRunnerSession().gBatchLicenseEdition

                If jnAppEdition = CN_REMOTE_SINGLETONSERVER OrElse jnAppEdition = CN_LOCALTOWN OrElse jnAppEdition = CN_LOCALHOUSEHOLD OrElse jnAppEdition = CN_REMOTE_ENTERPRISESERVER Then
                    ' The limit is exclusive: with a maximum of 10 jobs, a table of 10 rows is
                    ' saved and 11 rows are refused.
                    If XMLCurrentDataTable.Rows.Count > getReportRunnerSession().gLicenseEditionMaxJobs Then
                        MsgBoxAsynch("Sorry, your License does not allow this many jobs per Batch for your Remote " & INDIVIDUAL_EDITION_DESCRIPTION & " license.")
                        jnSaveCurrentBatch = False
                        Exit Function
                    End If
                End If


                ' For a batch owned by another user, the edition decides which report path types
                ' may still be saved; each refusal shows a message and returns before anything is
                ' written.
                If getReportPathSessionOwner(getReportPathOfOpenBatchForm(Me)) = CN_SESSIONOWNER_OTHERUSER Then
                    Select Case getReportRunnerSession().gBatchLicenseEdition
                        Case CN_REMOTE_SINGLETONSERVER
                            If Not jnGetPathTypeFromReportPath(getReportPathOfOpenBatchForm(Me)) = CN_SQLSERVER_JNPATHCONSTANT Then
                                MsgBoxAsynch("Sorry, your Remote " & INDIVIDUAL_EDITION_DESCRIPTION & " license does not allow you to save someone else's Batch.  The Batch cannot be saved.")
                                jnSaveCurrentBatch = False
                                Exit Function
                            End If
                        Case CN_LOCALTOWN
                            If Not jnGetPathTypeFromReportPath(getReportPathOfOpenBatchForm(Me)) = CN_SQLSERVER_JNPATHCONSTANT Then
                                MsgBoxAsynch("Sorry, your Remote Local " & TOWN_EDITION_DESCRIPTION & " license does not allow you to save someone else's Batch.  The Batch cannot be saved.")
                                jnSaveCurrentBatch = False
                                Exit Function
                            End If
                        Case CN_LOCALHOUSEHOLD
                            If Not jnGetPathTypeFromReportPath(getReportPathOfOpenBatchForm(Me)) = CN_SQLSERVER_JNPATHCONSTANT Then
                                MsgBoxAsynch("Sorry, your Remote Local " & HOUSEHOLD_EDITION_DESCRIPTION & " license does not allow you to save someone else's Batch.  The Batch cannot be saved.")
                                jnSaveCurrentBatch = False
                                Exit Function
                            End If
                        Case CN_REMOTE_ENTERPRISESERVER
                            If jnGetPathTypeFromReportPath(getReportPathOfOpenBatchForm(Me)) <> CN_SQLSERVER_JNPATHCONSTANT Or jnGetPathTypeFromReportPath(getReportPathOfOpenBatchForm(Me)) <> CN_LOCALHOUSEHOLD_JNPATHCONSTANT Or jnGetPathTypeFromReportPath(getReportPathOfOpenBatchForm(Me)) <> CN_LOCALTOWN_JNPATHCONSTANT Or jnGetPathTypeFromReportPath(getReportPathOfOpenBatchForm(Me)) <> CN_ENTERPRISE_JNPATHCONSTANT Or jnGetPathTypeFromReportPath(getReportPathOfOpenBatchForm(Me)) <> CN_CLOUD_JNPATHCONSTANT Then
                                MsgBoxAsynch("Sorry, in this version of Report Runner, an Admin for the full Report Runner program must first create this Batch and also set permissions for the Batch before your editions of Report Runner can access the Batch.")
                                jnSaveCurrentBatch = False
                                Exit Function
                            End If
                    End Select
                End If

                ' The Then branch is empty on purpose; only the invalid case acts, by swapping in
                ' the cleaned table so the file is written with the cleaned names.
                If jnAreXMLJobNameInBatchHavingValidCharacters(XMLCurrentDataTable, False) Then
                Else
                    XMLCurrentDataTable = jnRemoveInvalidCharactersFromXMLJobNames(XMLCurrentDataTable)
                End If

                Dim intChances As Integer
                intChances = 0

                ' Each failed attempt is logged and followed by a pause before the next try;
                ' attempts 1 to 4 retry, and a failure on attempt 5 notifies, returns False and
                ' leaves the flags below untouched.
                Do
                    intChances = intChances + 1
                    Try
                        ' The Using block disposes the writer and closes the file before the loop
                        ' exits, so the server copy below reads a complete file.
                        Using XMLTextXMLTextWriter As New System.Xml.XmlTextWriter(getReportPathOfOpenBatchForm(Me), System.Text.Encoding.Default)
                            XMLTextXMLTextWriter.Formatting = System.Xml.Formatting.Indented
                            XMLTextXMLTextWriter.Namespaces = True

                            XMLCurrentDataTable.WriteXml(XMLTextXMLTextWriter)
                        End Using
                        ' Reached only after WriteXml returned without an exception.
                        Exit Do

                    Catch ex As Exception
                        jnWriteToLog("Error saving the Batch " & getReportPathOfOpenBatchForm(Me) & ": " & ex.Message)
                        FixedSleepWithEvents(1)
                        If intChances >= 5 Then
                            jnWriteToLog("Cannot read/write to the Batch directory.  This indicates the directory path is incomplete or lacking permissions.")
                            jnNotifyProgrammer("Cannot read/write to the Batch directory.  This indicates the directory path is incomplete or lacking permissions.")
                            jnSaveCurrentBatch = False
                            Exit Function
                        End If
                    End Try
                Loop


                Dim strReportPathThatJustWasSaved As String
                ' Captured once after the write so the jump list gets the path that was just
                ' saved.
                strReportPathThatJustWasSaved = getReportPathOfOpenBatchForm(Me)


                Select Case getReportRunnerSession().gBatchLicenseEdition
                    Case CN_REMOTE_SINGLETONSERVER, CN_LOCALTOWN, CN_LOCALHOUSEHOLD, CN_REMOTE_ENTERPRISESERVER
                        ' Only these editions, and only paths of the listed types, push the saved
                        ' file to the server control table; any other combination keeps just the
                        ' local file.
                        If jnGetPathTypeFromReportPath(getReportPathOfOpenBatchForm(Me)) = CN_SQLSERVER_JNPATHCONSTANT Or jnGetPathTypeFromReportPath(getReportPathOfOpenBatchForm(Me)) = CN_LOCALHOUSEHOLD_JNPATHCONSTANT Or jnGetPathTypeFromReportPath(getReportPathOfOpenBatchForm(Me)) = CN_LOCALTOWN_JNPATHCONSTANT Or jnGetPathTypeFromReportPath(getReportPathOfOpenBatchForm(Me)) = CN_ENTERPRISE_JNPATHCONSTANT Or jnGetPathTypeFromReportPath(getReportPathOfOpenBatchForm(Me)) = CN_CLOUD_JNPATHCONSTANT Then
                            jnCopySavedBatchToServer(CN_ENTERPRISECONTROLTABLE, jnGetDBPFromXMLfilepath(getReportPathOfOpenBatchForm(Me)), jnGetTableNameFromReportPath(getReportPathOfOpenBatchForm(Me)))
                        End If
                End Select

                ' The edit and new-batch flags are cleared only after the file was written, so the
                ' form stops treating the batch as unsaved.
                bBatchEditActive = False

                bNewBatchThatNeedsToBeSaved = False

                ' The title is refreshed after the flags change, so it shows the saved state.
                Call jnSetFormBatchTitle(Me, Nothing)
                Call jnAddReportPathToJumpListOfMostRecentlySavedBatches(strReportPathThatJustWasSaved, False)
                Me.dgvBatch.Refresh()


                ' Callers that save silently pass False and get no message.
                If bWithConfirmation Then
                    MsgBoxAsynch("Batch " & jnGetFileNameFromReportPath(getReportPathOfOpenBatchForm(Me)) & " saved.")
                End If
                ' Stored as text in the current culture's date format.
                strLastTimeBatchSaved = Date.Now.ToString()
                jnSaveCurrentBatch = True
            End If

        Catch ex As Exception
            ' Any exception from the checks, the cleanup, the server copy or the UI updates ends
            ' here and gives False; if it happens after the flags were cleared, they stay cleared.
            jnWriteToLog("Error saving the Batch: " & ex.ToString())
            jnSaveCurrentBatch = False
        End Try

    End Function

    Private Sub jnCloseAndReleaseRecordsetAndResources()



    End Sub

End Class
