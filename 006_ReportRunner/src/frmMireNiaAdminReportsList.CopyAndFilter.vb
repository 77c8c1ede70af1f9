' Handles copying a report, live filtering and exporting the report list on this form. The copy
' handler fills a new-report dialog from the current row and shows it modally. It adds a row only
' if the shared field strFileName is non-empty once the dialog closes, so those fields are cleared
' first. The filter handler rebuilds the view's RowFilter on every text change. The export writes
' the rows of the filtered view to a temp text file and opens it.
Partial Public Class frmMireNiaAdminReportsList
    Inherits DevComponents.DotNetBar.Office2007Form

    Private Sub ButtonItemNewCopyCurrent_Click(sender As Object, e As EventArgs)

        jnFunctions.jnWriteToLog("ButtonItemNewCopyCurrent_Click - start")

        JnLabelListRight_Click(Me, Nothing)

        ' With no current row, Position is -1 and the handler does nothing, including its end log
        ' entry.
        If BindingSourceReports.Position >= 0 Then

            ' If these shared fields are not cleared, leftover values from an earlier dialog would
            ' add a copy even after a cancel.
            strFileName = ""
            strDescription = ""
            strType = ""
            strName = ""
            strReportTags = ""

            ' CStr throws on a null file name, name or type, but Convert.ToString turns a null
            ' description or tags into an empty string.
            frmNewCustomReport.TextBoxXFileName.Text = CStr(jnDataView(BindingSourceReports.Position)("ReportFileName"))
            frmNewCustomReport.TextBoxXReportName.Text = CStr(jnDataView(BindingSourceReports.Position)("ReportName"))
            frmNewCustomReport.TextBoxXDescription.Text = Convert.ToString(jnDataView(BindingSourceReports.Position)("ReportDescription"))
            frmNewCustomReport.ComboBoxXReportType.Text = CStr(jnDataView(BindingSourceReports.Position)("ReportType"))
            frmNewCustomReport.TextBoxXReportTags.Text = Convert.ToString(jnDataView(BindingSourceReports.Position)("ReportTags"))

            frmNewCustomReport.bIsCloned = True
            ' The list is dimmed while the dialog is open and restored to full opacity after it
            ' closes.
            Me.Opacity = jnFunctions.intOpacity
            frmNewCustomReport.Owner = Me

            frmNewCustomReport.UltraComboEditor1STATIC.SelectedItem = ComboBoxXGroupEntries.SelectedItem

            frmNewCustomReport.Text = frmNewCustomReport.Text & " - Copy"

            Dim frmNewCustomReportResult As DialogResult = frmNewCustomReport.ShowDialog()

            ' Whether the copy is saved depends on strFileName being non-empty, not on
            ' frmNewCustomReportResult.
            If strFileName <> "" Then

                jnFunctions.jnWriteToLog("ButtonItemNewCopyCurrent_Click - saving copy")

                ' AddNew moves Position to the new row, so every field written below goes into it.
                BindingSourceReports.AddNew()

                ' A fresh GUID keeps the copy's ID distinct from the source row's ID, and
                ' ReportWasUpdated receives the same ID.
                Dim strReportID As String = Guid.NewGuid().ToString()

                jnDataView(BindingSourceReports.Position)("ReportID") = strReportID
                jnDataView(BindingSourceReports.Position)("ReportStatus") = 0
                jnDataView(BindingSourceReports.Position)("ReportFileName") = strFileName
                jnDataView(BindingSourceReports.Position)("ReportName") = strName
                jnDataView(BindingSourceReports.Position)("ReportDescription") = strDescription
                jnDataView(BindingSourceReports.Position)("ReportType") = strType
                jnDataView(BindingSourceReports.Position)("ReportTags") = strReportTags
                jnDataView(BindingSourceReports.Position)("ReportDateAdded") = dtDateAndTime.ToString()
                jnDataView(BindingSourceReports.Position)("ReportDateModified") = dtDateAndTime.ToString()
                jnDataView(BindingSourceReports.Position)("ReportModifiedBy") = ""

                ' EndEdit commits the pending new row before the move and the grid refresh.
                BindingSourceReports.EndEdit()
                BindingSourceReports.MoveLast()

                jnDataGridViewAdvancedCustomReports.Refresh()

                ReportWasUpdated(Me, strReportID)

                jnFunctions.jnWriteToLog("ButtonItemNewCopyCurrent_Click - copy saved")

            End If

            frmNewCustomReport.Dispose()

            Me.Opacity = 1

            jnDataGridViewAdvancedCustomReports.Focus()

            jnFunctions.jnWriteToLog("ButtonItemNewCopyCurrent_Click - end")

        End If

    End Sub

    Private Sub TextBoxXFilterFindValue_TextChanged(sender As Object, e As EventArgs)
        Try
            ' Typing "sales" gives ReportName LIKE '%sales%' OR ReportDescription LIKE '%sales%'.
            ' Empty text gives '%%'.
            jnDataView.RowFilter =
                "ReportName LIKE '%" & TextBoxXFilterFindValue.Text.Trim() &
                "%' OR ReportDescription LIKE '%" & TextBoxXFilterFindValue.Text.Trim() & "%'"

            ' Count is taken from the view, so it gives the number of rows passing the filter.
            Label3.Text = "Number of records: " & jnDataView.Count.ToString()

        Catch ex As Exception
            ' If the view rejects the expression, the handler only beeps and the count label is
            ' left unchanged.
            Beep()
        End Try
    End Sub

    Private Sub JnButtonListAll_Click(sender As Object, e As EventArgs)

        Try
            Dim strLine As String = ""
            Dim strOutput As String = "Reports List" & vbCrLf & vbCrLf

            ' The loop runs over the view, so only rows passing the current filter are listed, in
            ' the view's order.
            For intRow As Integer = 0 To jnDataView.Count - 1

                ' Numbering starts at 1. A null description or tags field lists as empty; another
                ' null field makes CStr throw, which is caught below and ends the export.
                strLine = Trim((intRow + 1).ToString()) & " - " &
                          Trim(CStr(jnDataView(intRow)("ReportType"))) & " - " &
                          Trim(CStr(jnDataView(intRow)("ReportName"))) & " - " &
                          Trim(CStr(jnDataView(intRow)("ReportFileName"))) & " - " &
                          Trim(Convert.ToString(jnDataView(intRow)("ReportDescription"))) & " - " &
                          Trim(Convert.ToString(jnDataView(intRow)("ReportTags")))

                strOutput = strOutput & strLine & vbCrLf

            Next

            ' The file has a fixed name in the user's temp folder.
            Dim strFilePath As String = IO.Path.GetTempPath() & "ReportsList.txt"

            Dim boolOutput As Boolean = jnFunctions.jnWriteTextFile(strFilePath, strOutput, False)

            jnFunctions.jnOpenFile(strFilePath, False)

        Catch ex As Exception
            ' A failure while building, writing or opening the list is reported and logged here.
            clsMarsUI.MngNonSystemError("JnButtonListAll_Click")
            jnFunctions.jnWriteToLog("JnButtonListAll_Click: " & ex.Message)
        End Try

    End Sub

End Class
