' Displays the summary details of a Crystal Reports file. The caller sets strReportFileName before
' the form loads. Load copies that file into the unique temp folder, opens the copy in a
' ReportDocument, and fills read-only text boxes from its summary and print settings. The document
' is always closed and disposed before Load returns. Any load error is shown in a message box and
' the form closes.
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared

Public Class frmReportInformation

    Dim cryRpt As ReportDocument = Nothing
    ''' <summary>
    ''' Full path of the source report. It must be assigned before the form is shown, because Load
    ''' reads it only once.
    ''' </summary>
    Friend strReportFileName As String = ""

    Private Sub frmReportInformation_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim strError As String = ""

        Try
            cryRpt = New ReportDocument

            Try
                ' The report engine opens the temporary copy, not the file at strReportFileName.
                funcCopyFile(strReportFileName, gTempFolderUnique & "\" & funcGetFileNameAndExtension(strReportFileName), True)
                cryRpt.Load(gTempFolderUnique & "\" & funcGetFileNameAndExtension(strReportFileName), OpenReportMethod.OpenReportByDefault)
            Catch Ex As Exception
                logevent(ComponentRegistry.ResourceStrings.GetString(9838) & strReportFileName & " " & Ex.Message)
                strError = "Error Loading " & Ex.Message
                ' Jumping out of the Try still runs the Finally block, so the document is disposed
                ' before the error is shown.
                GoTo LoadFinished
            End Try

            TextBoxAuthor.Text = cryRpt.SummaryInfo.ReportAuthor

            Dim strTempString As String
            Dim iTempInteger As Integer
            Try
                ' The orientation enum is turned into an integer string so it can be compared with
                ' the resource strings below.
                iTempInteger = cryRpt.PrintOptions.PaperOrientation
                strTempString = iTempInteger.ToString
                Select Case strTempString
                    Case ComponentRegistry.ResourceStrings.GetString(141431)
                        iTempInteger = cryRpt.PrintOptions.PaperSize
                        strTempString = ComponentRegistry.ResourceStrings.GetString(530560) & iTempInteger.ToString
                    Case ComponentRegistry.ResourceStrings.GetString(141443)
                        iTempInteger = cryRpt.PrintOptions.PaperSize
                        strTempString = ComponentRegistry.ResourceStrings.GetString(530567) & iTempInteger.ToString
                    Case ComponentRegistry.ResourceStrings.GetString(141448)
                        iTempInteger = cryRpt.PrintOptions.PaperSize
                        ' If none of these sizes match, strTempString keeps the orientation text.
                        Select Case iTempInteger.ToString
                            Case ComponentRegistry.ResourceStrings.GetString(5832)
                                strTempString = ComponentRegistry.ResourceStrings.GetString(18642)
                            Case ComponentRegistry.ResourceStrings.GetString(4016)
                                strTempString = ComponentRegistry.ResourceStrings.GetString(530578)
                            Case ComponentRegistry.ResourceStrings.GetString(5835)
                                strTempString = ComponentRegistry.ResourceStrings.GetString(530587)
                            Case ComponentRegistry.ResourceStrings.GetString(5838)
                                strTempString = ComponentRegistry.ResourceStrings.GetString(530596)
                        End Select
                    Case Else
                        iTempInteger = cryRpt.PrintOptions.PaperSize
                        ' Here the text is built from both numbers, e.g. orientation 5 and size 9
                        ' give "5", the separator, then "9".
                        strTempString = strTempString & ComponentRegistry.ResourceStrings.GetString(8708) & iTempInteger.ToString
                End Select

                ' An empty author is replaced by the paper description; otherwise the description
                ' is appended after it.
                If (TextBoxAuthor.Text = "") Then
                    TextBoxAuthor.Text = ComponentRegistry.ResourceStrings.GetString(530605) & strTempString
                Else
                    TextBoxAuthor.Text = TextBoxAuthor.Text & ComponentRegistry.ResourceStrings.GetString(530622) & strTempString & ComponentRegistry.ResourceStrings.GetString(26850)
                End If
            Catch Ex As Exception
                ' A failure reading the print options is only logged, and the remaining fields are
                ' still filled.
                logevent(ComponentRegistry.ResourceStrings.GetString(530643))
            End Try

            TextBoxComments.Text = cryRpt.SummaryInfo.ReportComments
            TextBoxSubject.Text = cryRpt.SummaryInfo.ReportSubject
            TextBoxTitle.Text = cryRpt.SummaryInfo.ReportTitle
            iTempInteger = cryRpt.Subreports.Count
            TextBoxSubReports.Text = iTempInteger.ToString

            If (cryRpt.HasSavedData = True) Then
                TextBoxSavedData.Text = "Yes"
            Else
                TextBoxSavedData.Text = "No"
            End If

            FormHelper.StandardCatch()

        Catch Ex As Exception
            strError = "Error: " & Ex.Message
        Finally
            If cryRpt IsNot Nothing Then
                cryRpt.Close()
                cryRpt.Dispose()
                cryRpt = Nothing
            End If
        End Try
LoadFinished:
        FormHelper.StandardCatch()
        ' Trim keeps a whitespace-only message from counting as an error; only a real error closes
        ' the form.
        If Trim(strError) <> "" Then
            MsgBox(strError)
            Me.Close()
        End If
    End Sub

    Private Sub JnButtonClose_Click(sender As Object, e As EventArgs) Handles JnButtonClose.Click
        Me.Close()
    End Sub
End Class
