' Builds a plain-text, column-aligned listing of the rows in jnDataView and opens it as a file.
' The click handler first measures columns 3 to 6 across all rows. It then writes one padded line
' per row, adding a heading whenever column 13 changes. On any exception it logs a fixed message
' and passes the exception text to jnShell.
Imports DevComponents.DotNetBar

Partial Public Class frmMireNiaAdminReportsList
    Inherits Office2007Form

    Private Sub JnButtonQuickListByType_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

        Try
            Dim jnType As String = ""
            Dim jnTypeC As String = ""
            ' The header falls back to "All Report Types" when the link label is blank or only
            ' spaces.
            If Trim(jnLinkLabelType.Text()) <> "" Then
                jnTypeC = "Report Type: " & Trim(jnLinkLabelType.Text()) & vbCrLf
            Else
                jnTypeC = "Report Type: All Report Types" & vbCrLf
            End If
            Dim jnTotal As Integer = 0
            Dim jnEnabled As Integer = 0
            Dim jnDisabled As Integer = 0
            Dim jnReleased As Integer = 0

            ' The first pass finds the longest trimmed value in each of columns 3 to 6, so every
            ' row can be padded to the same width.
            For jnCount = 0 To jnDataView.Count - 1
                If Len(Trim(jnDataView.Item(jnCount).Item(3).ToString)) > jnTotal Then
                    jnTotal = Len(Trim(jnDataView.Item(jnCount).Item(3).ToString))
                End If
                If Len(Trim(jnDataView.Item(jnCount).Item(4).ToString)) > jnEnabled Then
                    jnEnabled = Len(Trim(jnDataView.Item(jnCount).Item(4).ToString))
                End If
                If Len(Trim(jnDataView.Item(jnCount).Item(5).ToString)) > jnDisabled Then
                    jnDisabled = Len(Trim(jnDataView.Item(jnCount).Item(5).ToString))
                End If
                If Len(Trim(jnDataView.Item(jnCount).Item(6).ToString)) > jnReleased Then
                    jnReleased = Len(Trim(jnDataView.Item(jnCount).Item(6).ToString))
                End If
            Next jnCount

            ' The extra 22 keeps at least 22 spaces between columns. For example, a widest value
            ' of 10 gives a width of 32, so a 4-character value gets 28 spaces.
            jnTotal = jnTotal + 22
            jnEnabled = jnEnabled + 22
            jnDisabled = jnDisabled + 22
            jnReleased = jnReleased + 22

            Dim jnReportCounts As String = ""
            For jnCount = 0 To jnDataView.Count - 1
                ' A heading is added only when column 13 differs from the previous row's value, so
                ' only adjacent equal values share one heading. Because jnReportCounts starts
                ' empty, a first row with an empty value gets no heading.
                If jnReportCounts <> Trim(jnDataView.Item(jnCount).Item(13).ToString) Then
                    jnReportCounts = Trim(jnDataView.Item(jnCount).Item(13).ToString)
                    Dim jnCounts(0 To 5) As String
                    jnCounts(0) = jnTypeC
                    jnCounts(1) = "Report Count & Page Count: "
                    jnCounts(2) = jnReportCounts
                    jnCounts(3) = vbCrLf
                    ' The dashes underline the heading value to its exact length.
                    jnCounts(4) = StrDup(Len(jnReportCounts), "-")
                    jnCounts(5) = vbCrLf
                    jnTypeC = String.Concat(jnCounts)
                End If

                ' Column 6 is last, so it is not padded.
                Dim aValues() As String = {Trim(jnDataView.Item(jnCount).Item(3).ToString), StrDup(jnTotal - Len(Trim(jnDataView.Item(jnCount).Item(3).ToString)), " "), Trim(jnDataView.Item(jnCount).Item(4).ToString), StrDup(jnEnabled - Len(Trim(jnDataView.Item(jnCount).Item(4).ToString)), " "), Trim(jnDataView.Item(jnCount).Item(5).ToString), StrDup(jnDisabled - Len(Trim(jnDataView.Item(jnCount).Item(5).ToString)), " "), Trim(jnDataView.Item(jnCount).Item(6).ToString)}
                jnType = String.Concat(aValues)
                jnTypeC = jnTypeC & jnType & vbCrLf
            Next jnCount

            Dim jnListTitle As String = jnMainForm.jnGetToken() & "ReportList.txt"

            ' The whole text is written to the token-named file before that file is opened.
            jnCreateFileAppend(jnListTitle, jnTypeC, True)
            jnOpenFile(jnListTitle, False)


        Catch ex As Exception
            jnLog("An error occured while listing reports.")
            Dim jnErrorMessage As String = "An error occured while trying to list reports for the active profile.: " & ex.Message
            jnShell(jnErrorMessage)
        End Try

    End Sub

End Class
