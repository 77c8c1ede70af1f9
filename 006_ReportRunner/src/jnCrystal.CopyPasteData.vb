' Collects text from Crystal Reports documents for the report runner.
' jnGetViewerReportDataFromJNCopyAndPaste walks the report's rowset through a cursor and builds a
' newline-separated list in ReportRunner.vViewerCopyAndPaste from one chosen column.
' jnGetRecordSelection copies a report file into a temp folder and reads the record selection
' formula from that copy. Neither function throws: the first returns False and sets an error
' message, and the second returns an empty string.
Imports CrystalDecisions.CrystalReports.Engine
Imports System.IO
Partial Module jnCrystal
    Friend Function jnGetViewerReportDataFromJNCopyAndPaste(ByVal pCryCopyPasteRpt As ReportDocument, ByRef pstrLastErrorMessage As String) As Boolean
        Try
            ' Page size handed to CreateCursor, so records are fetched 500 at a time while the
            ' loop still visits every record.
            Const vConstRecordsChunk As Integer = 500
            Dim vintFirstRecord As Integer = 0
            Dim vintColumns As Integer = 0

            ' The shared output is cleared on each call, but if an exception occurs partway
            ' through, the text gathered so far stays in it.
            ReportRunner.vViewerCopyAndPaste = ""
            ' Holds the last value appended, so only consecutive repeats are dropped: the values
            ' A, A, B, A produce "A", "B", "A".
            Dim strPreviousDataValue As String = ""

            Dim prptSF As CrystalDecisions.ReportAppServer.ClientDoc.ISCDReportClientDocument
            prptSF = pCryCopyPasteRpt.ReportClientDocument
            Dim prptRowSetMData As CrystalDecisions.ReportAppServer.DataDefModel.RowsetMetaData
            prptRowSetMData = New CrystalDecisions.ReportAppServer.DataDefModel.RowsetMetaData
            prptRowSetMData.RowsetFields = prptSF.DataDefController.DataDefinition.ResultFields
            Dim prptRSController As CrystalDecisions.ReportAppServer.Controllers.RowsetController
            prptRSController = prptSF.RowsetController
            prptRSController.Expand(20)
            Dim iColFieldsCommandTable As Integer = 0
            ' Column index 1 is used when no result field's long name equals "CR1" ignoring case.
            ' If several fields match, the last one wins because the loop keeps overwriting the
            ' index.
            Dim vintFieldToChoose As Integer = 1
            For Each objoField As CrystalDecisions.ReportAppServer.DataDefModel.Field In prptSF.DataDefController.DataDefinition.ResultFields
                If UCase(objoField.LongName(CrystalDecisions.ReportAppServer.DataDefModel.CeLocale.ceLocaleUserDefault)) = UCase("CR1") Then
                    vintFieldToChoose = iColFieldsCommandTable
                End If
                iColFieldsCommandTable = iColFieldsCommandTable + 1
            Next

            vintColumns = prptSF.DataDefController.DataDefinition.ResultFields.Count
            Dim prptRS As CrystalDecisions.ReportAppServer.Controllers.RowsetCursor
            prptRS = prptRSController.CreateCursor(Nothing, prptRowSetMData, vConstRecordsChunk)
            prptRS.MoveTo(vintFirstRecord, 0)
            Dim prptRec As CrystalDecisions.ReportAppServer.DataDefModel.Record
            Dim vlngNbrRecords As Long
            vlngNbrRecords = prptRS.RecordCount
            Dim re As Integer
            ' Reads forward until EOF, so an empty rowset leaves the output as an empty string and
            ' still returns True.
            While prptRS.IsEOF = False
                prptRec = prptRS.CurrentRecord
                ' Every column is scanned, but only the index chosen above contributes text.
                For re = 0 To vintColumns - 1
                    If vintFieldToChoose = re Then
                        ' Blank or whitespace-only values are skipped and do not update
                        ' strPreviousDataValue, so A, blank, A still collapses to a single A.
                        If Trim(prptRec.Value(re).ToString()) <> strPreviousDataValue And Trim(prptRec.Value(re).ToString()) <> "" Then
                            ReportRunner.vViewerCopyAndPaste = ReportRunner.vViewerCopyAndPaste & Trim(prptRec.Value(re).ToString()) & vbCrLf
                            strPreviousDataValue = Trim(prptRec.Value(re).ToString())
                        End If
                    End If
                Next
                prptRS.MoveNext()
            End While
            prptRowSetMData = Nothing
            Return True
        Catch ex As Exception
            ' The formatted message goes back through the ByRef parameter and is also logged
            ' before the function returns False.
            pstrLastErrorMessage = DisplayError("jnGetViewerReportDataFromCopyAndPaste", ex.Message)
            jnLogWrite(pstrLastErrorMessage)
            Return False
        End Try
    End Function
    Friend Function jnGetRecordSelection(ByVal strReportFileName As String) As String
        Dim vstrRecordSelection As String = ""
        Dim vRptTemp As ReportDocument = Nothing
        Try
            ' The parts are joined as temp folder, DB_REPORTS, lc(STR_DIR_SAVES), a backslash,
            ' then the source file name, so the copy keeps the original file name.
            Dim arrTempReportFile(4) As String
            arrTempReportFile(0) = jnGetGlobalVariables.gTempFolderUnique
            arrTempReportFile(1) = DB_REPORTS
            arrTempReportFile(2) = lc(STR_DIR_SAVES)
            arrTempReportFile(3) = "\"
            arrTempReportFile(4) = Path.GetFileName(strReportFileName)
            Dim strTempReportFile As String = String.Concat(arrTempReportFile)

            Dim blnResult As Boolean = CopyFile(strReportFileName, strTempReportFile, True)

            jnLogWrite("JNCRYSTAL.VB: Step 04: ReportDocument.Open")
            jnLogWrite("JNCRYSTAL.VB: Step 05: vLocalCryRpt.Load().")

            vRptTemp = New ReportDocument()
            jnLogWrite("JNCRYSTAL.VB: Step 06: DataDefController.RecordSelectionFormula")
            vRptTemp.Load(strTempReportFile, CrystalDecisions.Shared.OpenReportMethod.OpenReportByDefault)
            jnLogWrite("JNCRYSTAL.VB: Step 07: ReportDefinition.FilePath")
            ' The formula is read from the loaded copy, and the report is then closed and disposed
            ' before returning.
            vstrRecordSelection = vRptTemp.DataDefinition.RecordSelectionFormula
            jnLogWrite("JNCRYSTAL.VB: Step 08: vRptTemp.Close()")
            vRptTemp.Close()
            jnLogWrite("JNCRYSTAL.VB: Step 09: vRptTemp.Dispose()")
            vRptTemp.Dispose()
            jnLogWrite("JNCRYSTAL.VB: Step 10: Return vstrRecordSelection")
        Catch ex As Exception
            ' On any failure the caller gets an empty string, and cleanup errors are swallowed so
            ' the original exception is the one logged.
            vstrRecordSelection = ""
            If vRptTemp IsNot Nothing Then
                Try
                    vRptTemp.Close()
                    vRptTemp.Dispose()
                Catch
                End Try
            End If
            jnLogWrite(DisplayError("jnGetRecordSelection", ex.Message))
        End Try
        Return vstrRecordSelection
    End Function

End Module
