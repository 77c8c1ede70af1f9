' Builds a plain-text report that groups the rows of jnDataView under each distinct tag found in
' their tag field. It writes the report to a file in the temp folder and opens it through the
' shell. The click handler first scans every row to size four display columns and collect tag
' parts, then removes duplicate tags. For each remaining tag it appends an underlined section
' listing the rows that HasTagPart accepts. Any exception is logged and reported in a warning box
' rather than propagated.
Imports Microsoft.VisualBasic.ControlChars
Imports System
Imports System.Data
Imports System.Data.SqlClient
Imports CrystalDecisions.Shared
Imports DevComponents.DotNetBar
Imports DevComponents.DotNetBar.SuperGrid
Imports DevComponents.DotNetBar.Controls
Imports System.Text
Imports Singletons

Partial Public Class frmMireNiaAdminReportsList

    Inherits DevComponents.DotNetBar.Office2007Form

#Region "Methods"

    Private Sub JnButtonQuickListByTag_Click(sender As Object, e As EventArgs)
        Try
            Dim lineText As String = ""
            Dim reportText As String = ""
            ' The title begins with the owner form's trimmed caption when that caption is
            ' non-blank, and a flag supplies the comparison's text-compare argument. Otherwise a
            ' fixed resource title is used.
            If CompilerServices.Operators.CompareString(Trim(Me.Owner.Text), "", IntConstants.GetFlag(67092) <> 0) <> 0 Then
                reportText = StringResources.GetString(312368) & Trim(Me.Owner.Text)
            Else
                reportText = StringResources.GetString(312385)
            End If
            ' The starting widths act as minimums, so a column never becomes narrower than its
            ' flag value, even when every value in it is shorter.
            Dim colWidth1 As Integer = IntConstants.GetFlag(67096)
            Dim colWidth2 As Integer = IntConstants.GetFlag(67100)
            Dim colWidth3 As Integer = IntConstants.GetFlag(67104)
            Dim colWidth4 As Integer = IntConstants.GetFlag(67108)
            Dim tagList As ArrayList = New ArrayList()
            ' One pass over the view does two jobs: it grows each column width to its longest
            ' trimmed value, and it splits the tag field into parts for the tag list.
            For rowIndex As Integer = IntConstants.GetFlag(67116) To jnDataView.Count - IntConstants.GetFlag(67112) Step IntConstants.GetFlag(67128)
                If Len(Trim(Convert.ToString(jnDataView(rowIndex)(StringResources.GetString(309181))))) > colWidth1 Then
                    colWidth1 = Len(Trim(Convert.ToString(jnDataView(rowIndex)(StringResources.GetString(309181)))))
                End If
                If Len(Trim(Convert.ToString(jnDataView(rowIndex)(StringResources.GetString(309164))))) > colWidth2 Then
                    colWidth2 = Len(Trim(Convert.ToString(jnDataView(rowIndex)(StringResources.GetString(309164)))))
                End If
                If Len(Trim(Convert.ToString(jnDataView(rowIndex)(StringResources.GetString(309190))))) > colWidth3 Then
                    colWidth3 = Len(Trim(Convert.ToString(jnDataView(rowIndex)(StringResources.GetString(309190)))))
                End If
                If Len(Trim(Convert.ToString(jnDataView(rowIndex)(StringResources.GetString(309213))))) > colWidth4 Then
                    colWidth4 = Len(Trim(Convert.ToString(jnDataView(rowIndex)(StringResources.GetString(309213)))))
                End If
                ' The loop's upper bound is the number of parts after splitting on the separator
                ' resource, and each index is handed to jnParseField to pull out that part.
                For partIndex As Integer = IntConstants.GetFlag(67120) To Split(Trim(Convert.ToString(jnDataView(rowIndex)(StringResources.GetString(309222)))), StringResources.GetString(15098)).Length Step IntConstants.GetFlag(67124)
                    tagList.Add(jnFunctions.jnParseField(Trim(Convert.ToString(jnDataView(rowIndex)(StringResources.GetString(309222)))), partIndex, StringResources.GetString(15098)))
                Next
            Next
            ' Duplicates are removed before any section is built, so each distinct tag gets one
            ' section.
            tagList = jnFunctions.jnArrayList_RemoveDuplicates(tagList, IntConstants.GetFlag(67132) <> 0)
            ' Padding is added only after measuring, so every column gets a fixed gap beyond its
            ' longest value.
            colWidth1 += IntConstants.GetFlag(67136)
            colWidth2 += IntConstants.GetFlag(67140)
            colWidth3 += IntConstants.GetFlag(67144)
            colWidth4 += IntConstants.GetFlag(67148)
            ' Sections are appended in the order the tags remain in tagList after de-duplication.
            For tagIndex As Integer = IntConstants.GetFlag(67156) To tagList.Count - IntConstants.GetFlag(67152) Step IntConstants.GetFlag(67232)
                Dim headerParts(IntConstants.GetFlag(67160) - 1) As String
                ' The text built so far fills the first slot, so Concat appends the new header
                ' instead of replacing the report.
                headerParts(IntConstants.GetFlag(67164)) = reportText
                headerParts(IntConstants.GetFlag(67168)) = StringResources.GetString(179623)
                headerParts(IntConstants.GetFlag(67172)) = Trim(Convert.ToString(tagList(tagIndex)))
                headerParts(IntConstants.GetFlag(67176)) = StringResources.GetString(207922)
                ' The underline's length equals the trimmed tag length; for the tag "Sales", five
                ' copies of the repeat resource are written.
                headerParts(IntConstants.GetFlag(67180)) = TextRepeater.Repeat(Len(Trim(Convert.ToString(tagList(tagIndex)))), StringResources.GetString(292861))
                headerParts(IntConstants.GetFlag(67184)) = StringResources.GetString(207922)
                reportText = PartsJoiner.Concat(headerParts)
                For matchIndex As Integer = IntConstants.GetFlag(67192) To jnDataView.Count - IntConstants.GetFlag(67188) Step IntConstants.GetFlag(67228)
                    ' A row is listed under every tag its field matches, so one row can appear in
                    ' several sections.
                    If HasTagPart(Trim(Convert.ToString(jnDataView(matchIndex)(StringResources.GetString(309222)))), Trim(Convert.ToString(tagList(tagIndex)))) Then
                        Dim lineParts(IntConstants.GetFlag(67196) - 1) As String
                        lineParts(IntConstants.GetFlag(67200)) = Trim(Convert.ToString(jnDataView(matchIndex)(StringResources.GetString(309181))))
                        ' The fill count is the column width minus the value's length. With width
                        ' 12 and the value "Alpha", 7 fill strings are written, so the next column
                        ' starts at the same offset on every line.
                        lineParts(IntConstants.GetFlag(67204)) = TextRepeater.Repeat(colWidth1 - Len(Trim(Convert.ToString(jnDataView(matchIndex)(StringResources.GetString(309181))))), StringResources.GetString(8566))
                        lineParts(IntConstants.GetFlag(67208)) = Trim(Convert.ToString(jnDataView(matchIndex)(StringResources.GetString(309164))))
                        lineParts(IntConstants.GetFlag(67212)) = TextRepeater.Repeat(colWidth2 - Len(Trim(Convert.ToString(jnDataView(matchIndex)(StringResources.GetString(309164))))), StringResources.GetString(8566))
                        lineParts(IntConstants.GetFlag(67216)) = Trim(Convert.ToString(jnDataView(matchIndex)(StringResources.GetString(309190))))
                        lineParts(IntConstants.GetFlag(67220)) = TextRepeater.Repeat(colWidth3 - Len(Trim(Convert.ToString(jnDataView(matchIndex)(StringResources.GetString(309190))))), StringResources.GetString(8566))
                        lineParts(IntConstants.GetFlag(67224)) = Trim(Convert.ToString(jnDataView(matchIndex)(StringResources.GetString(309213))))
                        lineText = PartsJoiner.Concat(lineParts)
                        reportText = reportText & lineText & StringResources.GetString(207922)
                    End If
                Next
            Next
            ' The file name comes from a fixed resource, so every run writes to the same path in
            ' the temp folder.
            Dim filePath As String = IO.Path.GetTempPath() & StringResources.GetString(9812)
            Dim saved As Boolean = TextFileWriter.WriteText(filePath, reportText, IntConstants.GetFlag(67236) <> 0)
            ' Opening the file through the shell lets the system's associated program display the
            ' report.
            ShellFileOpener.OpenFile(filePath, IntConstants.GetFlag(67240) <> 0)
        Catch ex As Exception
            ' The full exception text is logged first. The user then sees a generic warning, and a
            ' shorter line holding only the message is logged.
            ReportRunner.jnJNRRLogFileUpdate(ex.ToString())
            Dim lastError As Exception = ex
            jnFunctions.jnMsgBoxOKWarningExclamation(StringResources.GetString(312424))
            Dim logged As Boolean = ReportRunner.jnJNRRLogFileUpdate(StringResources.GetString(312545) & lastError.Message)
            ' Restores the default cursor after a failure.
            Cursor.Current = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Returns True when any separator-split part of the tag field equals the given tag.
    ''' </summary>
    Private Function HasTagPart(tagField As String, tagText As String) As Boolean
        ' Walks the same part indexes, split on the same separator resource, as the collection
        ' loop in the click handler.
        For partIndex As Integer = IntConstants.GetFlag(67120) To Split(tagField, StringResources.GetString(15098)).Length Step IntConstants.GetFlag(67124)
            ' InStr with CompareMethod.Text is a case-insensitive substring test, so a tag also
            ' matches any part that contains it; for example, "log" matches "Catalog".
            If InStr(Trim(Token132.ToText(BitmapCodec.GetPart(tagField, partIndex, StringResources.GetString(15098)))), tagText, CompareMethod.Text) > 0 Then
                Return True
            End If
        Next
        Return False
    End Function

#End Region 'Methods

End Class 'frmMireNiaAdminReportsList
