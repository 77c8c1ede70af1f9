' Exports the report held in pcryRpt to the file the user chose. It first writes the export to a
' work file in a unique temp folder, then copies that file over the chosen path. Export settings
' come from CrystalReportToDataTable as a single row, which is filled in from this form and passed
' to jnExport.ExportOptionsFormatSet before the export runs. Some text formats are then finished
' by gbFinishExportFormat, and WAV exports are spoken into audio. DoTheExport returns gTrue on
' success and gFalse from each failure branch.
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared

Partial Public Class frmCrystalViewerExportOptions
    Inherits DevComponents.DotNetBar.Office2007Form


    ''' <summary>
    ''' The result is gTrue only when the work file was created, finished if needed, and copied to
    ''' cboOutputFileName.Text; every failure branch sets gFalse.
    ''' </summary>
    Friend Function DoTheExport() As Boolean

        ' Starts as success, so only the failure branches need to change it.
        Dim Cancel As Boolean = gTrue

        Try

            'Objects to set export destination options
            Dim objCrFormatTypeOptions As New ExportOptions
            Dim objCrDiskFileDestinationOptions As New DiskFileDestinationOptions

            ' Only the file-name part of the user's path is kept, so the work file lands in the
            ' temp folder whatever folder was chosen; for example, "C:\Out\Sales.pdf" becomes
            ' gTempFolderUnique & "\Sales.pdf".
            strExportWorkFileName = gTempFolderUnique & "\" & IO.Path.GetFileName(cboOutputFileName.Text)

            'IF THERE IS A FILE LEFT OVER FROM A PREVIOUS EXPORT (SHOULD'NT BE BUT JUST IN CASE FROM A CRASH)
            If Not jnDeleteFile.DeleteFile(strExportWorkFileName) Then

                My.Forms.frmPleaseWait.Close()
                My.Forms.frmPleaseWait.Dispose()

                Cancel = gFalse

                MessageBox.Show("IF THE PROBLEM PERSISTS - RESTART REPORT RUNNER - DELETE FILE AT - " & strExportWorkFileName & " - THEN TRY THE EXPORT AGAIN")

                Return Cancel

            End If

            Call gbWriteToLog("EXPORT - LOADING THE EXPORT SETTINGS")

            Dim eToDatatable As New DataTable

            ' Row 0 of the returned table is used as the settings record; if it does not exist,
            ' the assignments below throw into the outer Catch.
            eToDatatable = CrystalReportToDataTable()

            Call gbWriteToLog("EXPORT - SETTING THE FORMAT TYPE")

            'SET THE FORMAT TYPES HERE
            objCrFormatTypeOptions.ExportFormatType = ReportRunner.jnCrystalFormatTypes(cboFileType.SelectedIndex).crValue

            ' Only the RPT format also saves the report's data inside the exported file.
            If UCase(ReportRunner.jnCrystalFormatTypes(cboFileType.SelectedIndex).Code) = "RPT" Then

                pcryRpt.ReportOptions.EnableSaveDataWithReport = True

            End If

            Call gbWriteToLog("EXPORT - WORK FILE - " & strExportWorkFileName)

            'This is the destination directory where the file will be written to
            objCrDiskFileDestinationOptions.DiskFileName = strExportWorkFileName

            ' These four columns overwrite the row's stored values, so ExportOptionsFormatSet sees
            ' this form's choices.
            eToDatatable.Rows(0).Item("FileName") = strExportWorkFileName
            eToDatatable.Rows(0).Item("Delimiter") = Trim(txtDelimiter.Text)
            eToDatatable.Rows(0).Item("Separator") = Trim(txtSeparator.Text)
            eToDatatable.Rows(0).Item("FormatCode") = ReportRunner.jnCrystalFormatTypes(cboFileType.SelectedIndex).Code

            Call gbWriteToLog("EXPORT - SETTING THE FORMAT OPTIONS")

            ' Must run after ExportFormatType is set above and before pcryRpt.Export, since it
            ' fills format-specific options on the same ExportOptions object.
            jnExport.ExportOptionsFormatSet(eToDatatable.Rows(0), objCrFormatTypeOptions, "")

            Call gbWriteToLog("EXPORT - SETTING THE DESTINATION TYPE")

            objCrFormatTypeOptions.ExportDestinationType = ExportDestinationType.DiskFile

            Call gbWriteToLog("EXPORT - SETTING THE DESTINATION OPTIONS")

            'Assign a DiskFileDestinationOptions object to ExportDestinationType
            objCrFormatTypeOptions.DestinationOptions = objCrDiskFileDestinationOptions

            Call gbWriteToLog("EXPORT - CREATING THE WORK FOLDER")

            ' The temp folder may not exist yet; CreateDirectory does nothing when it already
            ' does.
            IO.Directory.CreateDirectory(IO.Path.GetDirectoryName(objCrDiskFileDestinationOptions.DiskFileName))

            Call gbWriteToLog("EXPORT - EXPORTING THE REPORT")

            pcryRpt.Export(objCrFormatTypeOptions)

            Call gbWriteToLog("EXPORT - REPORT EXPORTED")

            ' Export can finish without throwing yet leave no file, so the work file's existence
            ' is checked before going on.
            If Not IO.File.Exists(objCrDiskFileDestinationOptions.DiskFileName) Then

                My.Forms.frmPleaseWait.Close()
                My.Forms.frmPleaseWait.Dispose()

                MessageBox.Show("THE EXPORT FILE WAS NOT CREATED")

                Cancel = gFalse

            Else

                Call gbWriteToLog("EXPORT - CHECKING THE FORMAT CODE")

                Dim strFormatCode As String = UCase(CStr(eToDatatable.Rows(0).Item("FormatCode")))

                ' These text-based formats get a finishing pass on the work file before it is
                ' copied.
                If strFormatCode = "CSV" OrElse strFormatCode = "TSV" OrElse strFormatCode = "TXT" OrElse strFormatCode = "TTX" OrElse strFormatCode = "XML" OrElse strFormatCode = "HTM" OrElse strFormatCode = "HTML" OrElse strFormatCode = "RTF" Then

                    Call gbFinishExportFormat(objCrDiskFileDestinationOptions.DiskFileName, UCase(CStr(eToDatatable.Rows(0).Item("FormatCode"))))

                ElseIf strFormatCode = "WAV" Then

                    Call gbWriteToLog("EXPORT - CREATING THE SPEECH FILE")

                    Dim objSpeech As jnClassSpeech = Nothing

                    Try

                        objSpeech = New jnClassSpeech

                        ' The work file is read as text, passed through gStripForSpeech, and the
                        ' spoken result is written to the same work-file path.
                        objSpeech.TextToSpeak = gStripForSpeech(IO.File.ReadAllText(objCrDiskFileDestinationOptions.DiskFileName))
                        objSpeech.OutputFileName = objCrDiskFileDestinationOptions.DiskFileName
                        objSpeech.Speak()

                    Catch exSpeech As Exception

                        Call gbWriteToLog("EXPORT - SPEECH ERROR - " & exSpeech.Message)

                        ' A speech failure returns early; the Finally still disposes the speech
                        ' object, and the work file is left in the temp folder.
                        Cancel = gFalse

                        Return Cancel

                    Finally

                        If objSpeech IsNot Nothing Then objSpeech.Dispose()

                    End Try

                    Call gbWriteToLog("EXPORT - SPEECH FILE DONE")

                End If

                Call gbWriteToLog("EXPORT - MOVING THE WORK FILE")

                Call gbWriteToLog("EXPORT - DELETING THE PREVIOUS OUTPUT FILE")

                ' Clears the chosen output path first; the result is ignored, and success depends
                ' only on the copy below.
                Call jnDeleteFile.DeleteFile(cboOutputFileName.Text)

                Call gbWriteToLog("EXPORT - COPYING THE WORK FILE")

                Call gbWriteToLog("EXPORT - FROM - " & strExportWorkFileName)

                Call gbWriteToLog("EXPORT - TO - " & cboOutputFileName.Text)

                ' If the copy fails, the work file is kept in the temp folder.
                If Not gbCopyFile(strExportWorkFileName, cboOutputFileName.Text, True) Then

                    Call gbWriteToLog("EXPORT - UNABLE TO COPY THE FILE TO - " & cboOutputFileName.Text)

                    MessageBox.Show("EXPORT - UNABLE TO COPY THE FILE TO - " & cboOutputFileName.Text)

                    Cancel = gFalse

                Else

                    Call gbWriteToLog("EXPORT - DELETING THE WORK FILE")

                    ' The work file is deleted only after a successful copy.
                    Call jnDeleteFile.DeleteFile(strExportWorkFileName)

                    Call gbWriteToLog("EXPORT - COMPLETE")

                    Cancel = gTrue

                End If

            End If

        Catch ex As Exception

            ' Any exception from the steps above ends here, so the please-wait form is closed and
            ' the export reports failure.
            My.Forms.frmPleaseWait.Close()
            My.Forms.frmPleaseWait.Dispose()

            Dim strError As String = "EXPORT ERROR - " & ex.Message

            Call gbWriteToLog(strError)

            MessageBox.Show(strError & vbCrLf & "THE REPORT WAS NOT EXPORTED")

            Cancel = gFalse

        End Try

        Return Cancel

    End Function

    Private Sub frmCrystalViewerExportOptions_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

        ' While bCancelFormClosing is set, jnMsg.gCancelFormClosing is asked to cancel the close.
        If bCancelFormClosing Then jnMsg.gCancelFormClosing(e, True)

    End Sub

End Class
