' Turns the export format chosen with a group of radio buttons into a Crystal Reports export,
' writes the report to a work file for an e-mail attachment, and keeps a per-user list of
' recipients. Each radio button's CheckedChanged handler rewrites the extension in
' TextBoxFileSaveAs. DoTheExportBeforeMail then reads the selection through
' GetFormatTypePerRadioButtonSelection, builds a path under the unique temp folder from that text
' box, and exports pcryRpt there. The path is kept in the form field strAttachmentWorkFileName.
' Load fills the file name box before the rest of the mail setup, and FormClosing can veto closing
' through bCancelFormClosing.
Imports CrystalDecisions.Shared
Imports CrystalDecisions.CrystalReports.Engine

Partial Public Class frmCrystalViewerSendAMail
    Inherits DevComponents.DotNetBar.Office2007Form

    ''' <summary>
    ''' Returns a short format code for the checked radio button, testing them in a fixed order so
    ''' the first checked one wins; with none checked it returns an empty string, which matches no
    ''' branch in DoTheExportBeforeMail and leaves the format type as ExportOptionsNewExt created
    ''' it.
    ''' </summary>
    Private Function GetFormatTypePerRadioButtonSelection() As String
        Dim myRet As String = ""

        If RadioButtonPDF.Checked = True Then
            myRet = "PDF"
        ElseIf RadioButtonPDFBookmarks.Checked = True Then
            myRet = "PDFWB"
        ElseIf RadioButtonExcel.Checked = True Then
            myRet = "EXCEL"
        ElseIf RadioButtonExcelDataOnly.Checked = True Then
            myRet = "EXCELDO"
        ElseIf RadioButtonCSVWithQuotes.Checked = True Then
            myRet = "CSV"
        ElseIf RadioButtonCSVNoQuotes.Checked = True Then
            ' The no-quotes CSV option reports "TABSV" rather than "CSV"; both map to the same
            ' export type later, and only this code string tells them apart when it is passed to
            ' SetExportFormatOptionsExt.
            myRet = "TABSV"
        ElseIf RadioButtonCRReports.Checked = True Then
            myRet = "RPT"
        ElseIf RadioButtonMicrosoftDOC.Checked = True Then
            myRet = "DOC"
        End If

        GetFormatTypePerRadioButtonSelection = myRet

    End Function

    ''' <summary>
    ''' Adds the current To and CC pair to the string list and writes it into the user's address
    ''' file in the settings folder; any error is logged and not raised.
    ''' </summary>
    Private Function jnSaveEmailToUserAddressList() As Boolean
        Try

            ' The key comes from the lower-cased user name with the fixed marker string replaced
            ' by underscores, so each user name gives its own file name.
            Dim tstrListsKey As String = Replace(LCase(My.User.Name), "316F898EA786458599C5B5DB2DD180C6", "_")

            Dim strUserAddressFileName = NameValueMap.gAppSettingsFolder & "316F898EA786458599C5B5DB2DD180C6" & tstrListsKey & ".eml"

            LogIt.LogMessageEvent("E-mail address list: " & strUserAddressFileName)

            ' Get the array list
            Dim myAL As ArrayList

            myAL = StringListExt.jnGetStringListExt()

            ' Both fields must be non-blank: To "a@x" with CC "b@y" stores "a@x;b@y", but To alone
            ' adds nothing.
            If (Trim(TextBoxTo.Text) <> "") And (Trim(TextBoxCC.Text) <> "") Then
                StringListExt.StringListAddStringExt(myAL, Trim(TextBoxTo.Text) & ";" & Trim(TextBoxCC.Text))
            End If

            ' Save it
            Dim strReportList As String = jnCRDialog.SaveListToString(myAL) & vbCrLf & FileIOExt.ReadFromTextFileExt(strUserAddressFileName)

            ' The list text is placed ahead of the file's existing contents, joined by CRLF, and
            ' the combined text is written with append False, so the file is rewritten in full
            ' each time.
            FileIOExt.WriteToTextFileExt(strUserAddressFileName, strReportList, False)

            LogIt.LogMessageEvent("E-mail address list: " & strUserAddressFileName & " saved.")

        Catch ex As Exception

            LogIt.LogMessageEvent("Error saving e-mail address list: " & ex.Message)

        End Try
    End Function

    ''' <summary>
    ''' Exports the report to the work file named in the text box and returns True only if that file
    ''' exists afterwards; an invalid path, a missing file or any exception shows a warning and
    ''' returns False.
    ''' </summary>
    Private Function DoTheExportBeforeMail() As Boolean

        DoTheExportBeforeMail = False

        Try

            Dim oRTFEportOpts As ExportOptions = ExportOptionsExt.ExportOptionsNewExt

            Dim oDiskOpts As DiskFileDestinationOptions = DiskFileDestinationOptionsExt.DiskFileDestinationOptionsNewExt

            Dim strRequestedExportFileType As String = ""

            ' Kept in the form-level field so other members of the form can reach the same
            ' attachment path.
            strAttachmentWorkFileName = NameValueMap.gTempFolderUnique & "316F898EA786458599C5B5DB2DD180C6" & Me.TextBoxFileSaveAs.Text

            ' Checked before any export work, so a bad name stops here with a warning instead of
            ' failing inside the export.
            If Not FileManagementExt.IsValidFilePathExt(strAttachmentWorkFileName) Then

                Logger.DotNetLogEvent(myCryRptUtil.GetCurrentStack)

                LogIt.LoggerStackTraceEvent(myCryRptUtil.GetCurrentStack)

                DoTheExportBeforeMail = False

                jnDialog.OKOnlyMsgBoxWarning("Invalid attachment file name: " & strAttachmentWorkFileName & ".")

                Exit Function

            End If

            LogIt.LogMessageEvent("Starting export before mail")

            strRequestedExportFileType = GetFormatTypePerRadioButtonSelection()

            LogIt.LogMessageEvent("Requested export type: " & strRequestedExportFileType)

            ' Upper-casing lets the comparisons below use upper-case literals only.
            Dim strExportFormat As String = UCase(strRequestedExportFileType)

            If (strExportFormat = "PDF") OrElse (strExportFormat = "PDFWB") Then

                oRTFEportOpts.ExportFormatType = ExportFormatType.PortableDocFormat

            ElseIf (strExportFormat = "CSV") OrElse (strExportFormat = "TABSV") Then

                oRTFEportOpts.ExportFormatType = ExportFormatType.CharacterSeparatedValues

            ElseIf (strExportFormat = "RPT") Then

                oRTFEportOpts.ExportFormatType = ExportFormatType.CrystalReport

                ' For RPT the report is set to save its data, so the exported file carries the
                ' current records and not only the layout.
                pcryRpt.ReportOptions.EnableSaveDataWithReport = True

            ElseIf (strExportFormat = "EXCELDO") OrElse (strExportFormat = "EXCELDATA") Then

                oRTFEportOpts.ExportFormatType = ExportFormatType.ExcelRecord

            ElseIf (strExportFormat = "EXCEL") Then

                oRTFEportOpts.ExportFormatType = ExportFormatType.Excel

            ElseIf (strExportFormat = "DOC") Then

                oRTFEportOpts.ExportFormatType = ExportFormatType.WordForWindows

            End If

            oDiskOpts.DiskFileName = strAttachmentWorkFileName

            ' The raw requested code goes to SetExportFormatOptionsExt rather than the mapped
            ' type, so PDF and PDFWB, or CSV and TABSV, can still differ there.
            ExportOptionsExt.SetExportFormatOptionsExt(Nothing, oRTFEportOpts, strRequestedExportFileType)

            oRTFEportOpts.ExportDestinationType = ExportDestinationType.DiskFile

            oRTFEportOpts.DestinationOptions = oDiskOpts

            ' Only the file name part of the disk path is passed on.
            SetFileToAttachToThePDFExt(FileNameOnlyExt(oDiskOpts.DiskFileName))

            LogIt.LogMessageEvent("Exporting report")

            pcryRpt.Export(oRTFEportOpts)

            LogIt.LogMessageEvent("Export finished")

            ' Export can return without raising yet leave no file, so the file's existence decides
            ' the result.
            If Not FileManagementExt.FileOrDirExistsExt(oDiskOpts.DiskFileName) Then

                Logger.DotNetLogEvent(myCryRptUtil.GetCurrentStack)

                LogIt.LoggerStackTraceEvent(myCryRptUtil.GetCurrentStack)

                jnDialog.OKOnlyMsgBoxWarning("The export file was not created.")

                DoTheExportBeforeMail = False

            Else

                DoTheExportBeforeMail = True

            End If

            LogIt.LogMessageEvent("Export before mail done")

        Catch ex As Exception

            Logger.DotNetLogEvent(myCryRptUtil.GetCurrentStack)

            LogIt.LoggerStackTraceEvent(myCryRptUtil.GetCurrentStack)

            Dim strError As String = "Error with Export: " & ex.Message

            LogIt.LogMessageEvent(strError)

            jnDialog.OKOnlyMsgBoxWarning(strError & ".")

            DoTheExportBeforeMail = False

        End Try

    End Function


    Private Sub frmCrystalViewerSendAMail_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs)

        ' While bCancelFormClosing is True, every attempt to close the form is cancelled.
        If (Me.bCancelFormClosing = True) Then

            e.Cancel = True

        End If

    End Sub

    Private Sub frmCrystalViewerSendAMail_Load(ByVal sender As Object, ByVal e As System.EventArgs)

        ' The report file name seeds the attachment name before InitializeFormEmailReport runs.
        TextBoxFileSaveAs.Text = pstrReportFileName

        InitializeFormEmailReport(Me, Nothing)

        ' The multiple-ID setup runs only when jnCrystal.bSaveMultipleIDs is set.
        If jnCrystal.bSaveMultipleIDs Then

            DoFileSaveAsCreateMultipleIDsEmailExt()

        End If

        ' See if there are ClearSecure parameters and set that up also
        SetupClearSecureExt(Me)

    End Sub

    Private Sub SetAttachmentExtension(ByVal strExtension As String)
        ' Keeps the result of NameOnlyNoExtLeftOfPeriodExt for the current name, adds a period and
        ' the upper-cased extension, so "xls" is written as ".XLS".
        TextBoxFileSaveAs.Text = NameOnlyNoExtLeftOfPeriodExt(TextBoxFileSaveAs.Text) & "." & UCase(strExtension)
    End Sub

    ''' <summary>
    ''' Each handler acts only when its button becomes checked; the unchecked button also raises
    ''' CheckedChanged and is ignored, so a switch changes the extension once.
    ''' </summary>
    Private Sub RadioButtonPDF_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)

        If RadioButtonPDF.Checked = True Then

            SetAttachmentExtension("PDF")

        End If

    End Sub

    Private Sub RadioButtonPDFBookmarks_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)

        If RadioButtonPDFBookmarks.Checked = True Then

            SetAttachmentExtension("PDF")

        End If

    End Sub

    ''' <summary>
    ''' Both Excel options set the same extension, as the two PDF options and the two CSV options
    ''' do.
    ''' </summary>
    Private Sub RadioButtonExcel_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)

        If RadioButtonExcel.Checked = True Then

            SetAttachmentExtension("xls")

        End If

    End Sub

    Private Sub RadioButtonExcelDataOnly_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)

        If RadioButtonExcelDataOnly.Checked = True Then

            SetAttachmentExtension("xls")

        End If

    End Sub

    Private Sub RadioButtonCSVWithQuotes_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)

        If RadioButtonCSVWithQuotes.Checked = True Then

            SetAttachmentExtension("csv")

        End If

    End Sub

    Private Sub RadioButtonCSVNoQuotes_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)

        If RadioButtonCSVNoQuotes.Checked = True Then

            SetAttachmentExtension("csv")

        End If

    End Sub

    Private Sub RadioButtonCRReports_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)

        If RadioButtonCRReports.Checked = True Then

            SetAttachmentExtension("RPT")

        End If

    End Sub

    ''' <summary>
    ''' Sets the DOC extension, matching the WordForWindows export chosen for the "DOC" code.
    ''' </summary>
    Private Sub RadioButtonMicrosoftDOC_CheckedChanged(sender As Object, e As EventArgs)

        If RadioButtonMicrosoftDOC.Checked = True Then

            SetAttachmentExtension("DOC")

        End If

    End Sub
End Class
