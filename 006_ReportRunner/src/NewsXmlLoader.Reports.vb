' Builds the in-memory report-runner table from an XML database: one output row for each
' report-schedule row. DefineReportsRS reads the XML into a DataSet and walks the schedule rows.
' For each one it copies job-code values, chosen by a window over the history table's IDs, into a
' new row, decrypting numeric values when asked. It then fills blank fields with defaults and
' gives each row a running ID. Progress is shown on Status_Bar only when bWithProgressDisplay is
' set.
Partial Module NewsXmlLoader

#Region "DefineReportsRS"
    Public Function DefineReportsRS(ByVal strXML As String, ByVal bWithProgressDisplay As Boolean,
                                               ByVal bEncrypted As Boolean) As DataTable
        ' When both flags are set, the status bar is given its completed look and the activity
        ' display is hidden before any reading starts. The same block repeats at the end.
        If (bWithProgressDisplay And bEncrypted) Then
            Status_Bar.tsProgressDisplay.Text = "Done Reading XML Database..."
            Status_Bar.tsProgressDisplay.BackColor = F0.clrProgressComplete
            Status_Bar.tsProgressDisplay.ForeColor = F0.clrProgressCompleteText
            jnDisp.ActivityDisplayHide()
        End If

        Dim ds As DataSet
        Dim dv As DataView
        Dim dtReport As DataTable
        Dim drReport As DataRow
        Dim i As Integer
        Dim j As Integer
        Dim strTest As String
        Dim lProgress As Integer
        Dim drReportSchedule As DataRow
        Dim drHistory As DataRow
        Dim lJobCodeAverage As Integer
        Dim strJobCode As String = ""

        ' These defaults make rows created by NewRow start with non-null values in these columns,
        ' so later reads of unset fields return the defaults.
        dtReport = jnDataTable.MakeTable(F0.gsReportRunner)
        dtReport.Columns("ExcludeDays").DefaultValue = ""
        dtReport.Columns("EMailAttachmentName").DefaultValue = ""
        dtReport.Columns("IsProcessing").DefaultValue = False
        dtReport.Columns("RunGroup").DefaultValue = 1
        dtReport.Columns("XMLFilename").DefaultValue = ""
        dtReport.Columns("RowXML").DefaultValue = DBNull.Value
        dtReport.Columns("ReportHistoryID").DefaultValue = 0
        dtReport.Columns("IsPrinting").DefaultValue = False
        dtReport.Columns("IsAdhoc").DefaultValue = False

        ds = New DataSet
        ' The string overload of ReadXml takes a location, so strXML names the XML source rather
        ' than holding the XML text.
        ds.ReadXml(strXML, F0.gXMLReadMode)
        ' The loop below walks dv.Table.Rows, the underlying table in its stored order, so no
        ' filter or sort on the view applies.
        dv = New DataView(ds.Tables(F0.TBL_REPORT_SCHEDULE))
        If (bWithProgressDisplay) Then
            Status_Bar.tsProgressDisplay.Minimum = 0
            ' Each schedule row advances Value by one, so the bar reaches Maximum after the last
            ' row.
            Status_Bar.tsProgressDisplay.Maximum = dv.Table.Rows.Count
            Status_Bar.tsProgressDisplay.Value = 0
        End If

        lProgress = 0
        lJobCodeAverage = F0.gn_JOB_CODE_START_COUNT
        ' i starts at the Integer default of 0 and only changes at the end of each pass.
        For Each drReportSchedule In dv.Table.Rows
            If (bWithProgressDisplay) Then
                lProgress = lProgress + F0.gn_JOB_CODE_START_COUNT
                With Status_Bar.tsProgressDisplay
                    .Text = F78000.FormatAndRollProgressBarText(F0.F78703RestoreProgressText, lProgress, "Rep.")
                    .UpdateProgress(.Value + 1, .Text & " [" & (F0.ProgressDisplayPct(.Value + 1, .Minimum, .Maximum)) & " %]")
                End With
                jnDisp.ActivityDisplayRescind(F0.fAutomationPMXOMs, F0.oLic)
                jnDisp.DoEvents()
            End If
            drReport = dtReport.NewRow
            With ds.Tables(F0.TBL_HISTORY)
                ' Sets the width of the ID window. For example, with 12 history rows and a start
                ' count of 2: (12 - 2) * 1.1 = 11. The Double result is converted to Integer on
                ' assignment.
                lJobCodeAverage = (.Rows.Count - F0.gn_JOB_CODE_START_COUNT) * 1.1
                ' Visits history rows from index gn_JOB_CODE_START_COUNT to the last row, skipping
                ' by gn_JOB_CODE_STEP.
                For j = F0.gn_JOB_CODE_START_COUNT To .Rows.Count - 1 Step F0.gn_JOB_CODE_STEP
                    ' The column name is the ID in hexadecimal, so ID 255 gives the column "FF".
                    strJobCode = Hex(.Rows(j)("ReportHistoryID"))

                    ' Only IDs just above the bookmark are taken. With LastHistoryID 100 and a
                    ' window of 11, IDs 101 through 111 pass and all others are skipped.
                    If (CLng(.Rows(j)("ReportHistoryID")) > F0.gJobCodeBookmark.LastHistoryID _
                        And CLng(.Rows(j)("ReportHistoryID")) <= F0.gJobCodeBookmark.LastHistoryID + lJobCodeAverage) Then

                        strTest = jnDataTable.ReadStringValueFromDataRow(drReportSchedule, strJobCode)

                        strTest = jnDataTable.ReadStringValueFromDataString(strTest, "")
                        If (Len(strTest) > 0) Then
                            ' Only numeric values go through jnEnDeCrypt.Crypt, and only when
                            ' bEncrypted is set. Non-numeric values are always copied as read.
                            If (IsNumeric(jnDataTable.ReadStringValueFromDataString(jnDataTable.ReadStringValueFromDataRow(drReportSchedule, strJobCode)))) Then
                                If (bEncrypted) Then
                                    drReport(strJobCode) = jnEnDeCrypt.Crypt(strTest)
                                Else
                                    drReport(strJobCode) = strTest
                                End If
                            Else
                                drReport(strJobCode) = strTest
                            End If
                        End If
                    End If
                Next
            End With
            ' Each of these blank checks fills a field the schedule left empty with a fixed
            ' default, so later code gets a value for every one of them.
            If (jnDataTable.ReadStringValueFromDataString(jnDataTable.ReadStringValueFromDataRow(drReport, "LockingUser")) = "") Then
                drReport("LockingUser") = F0.wfsUserName()
            End If
            If (jnDataTable.ReadStringValueFromDataString(jnDataTable.ReadStringValueFromDataRow(drReport, "HourTryToRun")) = "") Then
                drReport("HourTryToRun") = F0.gs_DERIVE_HOUR_TO_RUN_FROM_NEXT_RUN
            End If
            If (jnDataTable.ReadStringValueFromDataString(jnDataTable.ReadStringValueFromDataRow(drReport, "DayTryToRun")) = "") Then
                drReport("DayTryToRun") = F0.gs_DERIVE_DAY_TO_RUN_FROM_NEXT_RUN
            End If
            If (jnDataTable.ReadStringValueFromDataString(jnDataTable.ReadStringValueFromDataRow(drReport, "MonthTryToRun")) = "") Then
                drReport("MonthTryToRun") = F0.gs_DERIVE_MONTH_TO_RUN_FROM_NEXT_RUN
            End If
            If (jnDataTable.ReadStringValueFromDataString(jnDataTable.ReadStringValueFromDataRow(drReport, "FileDocumentTypeNumber")) = "") Then
                drReport("FileDocumentTypeNumber") = F0.gn_SC_BANK_STMT_TYPE
            End If
            If (jnDataTable.ReadStringValueFromDataString(jnDataTable.ReadStringValueFromDataRow(drReport, "Archival")) = "") Then
                drReport("Archival") = F0.gs_ARCHIVE_YES
            End If
            ' For every history row, the row's ID is added to gs_RPT_HIST_ID_JOB_CODE to name a
            ' column. If that column is still empty, it takes the schedule value from the column
            ' named by the plain ID.
            For Each drHistory In ds.Tables(F0.TBL_HISTORY).Rows
                strTest = jnDataTable.ReadStringValueFromDataRow(drReport, F0.gs_RPT_HIST_ID_JOB_CODE & jnDataTable.ReadStringValueFromDataString(jnDataTable.ReadStringValueFromDataRow(drHistory, "ReportHistoryID"), ""))
                Select Case strTest
                    Case ""
                        jnDataTable.WriteStringValueToDataRow(drReport, F0.gs_RPT_HIST_ID_JOB_CODE & jnDataTable.ReadStringValueFromDataString(jnDataTable.ReadStringValueFromDataRow(drHistory, "ReportHistoryID"), ""),
                                       New jnDataTable.DTypeValueHolder(
                                       jnDataTable.ReadStringValueFromDataString(
                                       jnDataTable.ReadStringValueFromDataRow(drReportSchedule, jnDataTable.ReadStringValueFromDataString(jnDataTable.ReadStringValueFromDataRow(drHistory, "ReportHistoryID"), "")), "")))
                End Select

                strTest = jnDataTable.ReadStringValueFromDataRow(drReport, F0.gs_BANK_SOURCE)
                Select Case strTest
                    ' A bank source of "0" counts as unset, the same as blank, and is replaced by
                    ' the schedule's value.
                    Case "", "0" : jnDataTable.WriteStringValueToDataRow(drReport, F0.gs_BANK_SOURCE, New jnDataTable.DTypeValueHolder(jnDataTable.ReadStringValueFromDataRow(drReportSchedule, F0.gs_BANK_SOURCE)))
                End Select

                strTest = jnDataTable.ReadStringValueFromDataRow(drReport, F0.gs_FILE_DOCUMENT_TYPE_NUMBER)
                Select Case strTest
                    Case "" : jnDataTable.WriteStringValueToDataRow(drReport, F0.gs_FILE_DOCUMENT_TYPE_NUMBER, F0.gs_FILE_DOCUMENT_TYPE_NUMBER)
                End Select

                strTest = jnDataTable.ReadStringValueFromDataRow(drReport, F0.gs_ARCHIVAL)
                Select Case strTest
                    Case "" : jnDataTable.WriteStringValueToDataRow(drReport, F0.gs_ARCHIVAL, F0.gs_ARCHIVE_YES)
                End Select

                strTest = jnDataTable.ReadStringValueFromDataRow(drReport, F0.gs_REPORTS_REPORT_HISTORY_ID)
                Select Case strTest
                    Case "" : jnDataTable.WriteStringValueToDataRow(drReport, F0.gs_REPORTS_REPORT_HISTORY_ID, F0.gs_REPORTS_REPORT_HISTORY_ID)
                End Select
            Next
            ' Gives each row a running ID. With an increment of 1, the rows get 0, 1, 2 in
            ' schedule order.
            drReport(F0.gs_REPORTS_REPORT_RUNNER_ID) = i
            i = i + F0.gn_INCR_REPORT_RUNNER_ID
            dtReport.Rows.Add(drReport)
        Next

        If (bWithProgressDisplay) Then
            Status_Bar.tsProgressDisplay.Text = "Done Reading XML Database..."
            Status_Bar.tsProgressDisplay.BackColor = F0.clrProgressComplete
            Status_Bar.tsProgressDisplay.ForeColor = F0.clrProgressCompleteText
            jnDisp.ActivityDisplayHide()
        End If
        ' The table holds one row per schedule row, in the order of the source table.
        Return (dtReport)

    End Function
#End Region

End Module
