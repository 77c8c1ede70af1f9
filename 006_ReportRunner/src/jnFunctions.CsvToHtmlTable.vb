' Converts a delimited text file into table markup lines and writes them back over the same path,
' returning a Boolean result. The file is read twice: first through TextCatalog.Invoke to find the
' widest line, then through jnLoadArrayPassedFromTextFileForSmartHTML, whose rows drive every
' later step. The title row, header row and column formats come from settings read through
' jnINIBatch. Any of these left unset are inferred from the rows in a fixed order, because header
' detection needs the title row and format inference needs the header row. Each row is then
' rendered as a title, header or data row, the old file is deleted, and TextFileWriter.Invoke
' writes the new lines.
Imports Singletons

Partial Module jnFunctions
    Friend Function jnCreateHTMLTableFromPassedCSVFile(ByVal strtmpMailFileName As String) As Boolean
        ' Starting result. Only the failure paths below assign other flag values to it, so a run
        ' with no failure returns this value.
        Dim functionReturnValue As Boolean = IntConstants.GetFlag(145108) <> 0
        ReportRunner.jnJNRRLogFileUpdate(StringResources.GetString(602945))

        ' arrUnEditedFieldInfo holds the rows from the second load and is the source for detection
        ' and rendering. arrHtmlLines collects the output in order. arrLines is used only by the
        ' first width count.
        Dim arrUnEditedFieldInfo As ArrayList = New ArrayList()
        Dim arrHtmlLines As ArrayList = New ArrayList()
        Dim arrLines As ArrayList = New ArrayList()

        'Row and column bookkeeping
        Dim intTitleRow As Integer = IntConstants.GetFlag(145112)
        ' intHeaderRow and intTitleRow keep their flag defaults unless a setting or a later
        ' detection step replaces them. The detection steps run only while a row still equals its
        ' "not found" flag.
        Dim intHeaderRow As Integer = IntConstants.GetFlag(145116)
        Dim strColumnFormats As String = ""
        ' intColCount is the widest field count seen. It is computed twice, once from arrLines and
        ' once from arrUnEditedFieldInfo, and the second value is the one used for header
        ' detection, format inference and column spans.
        Dim intColCount As Integer = IntConstants.GetFlag(145120)
        Dim intFieldCount As Integer = IntConstants.GetFlag(145124)
        Dim strCellValue As String = ""
        Dim strConfigValue As String = ""

        'Read the title row, header row and column formats from the settings
        strConfigValue = jnINIBatch.jnINICheckForSmartHTMLColumnTitleRow()
        ' A non-empty setting, compared as text, is turned into a row index by subtracting the
        ' offset flag 145132. The header setting at the next check is converted the same way with
        ' flag 145140.
        If CompilerServices.Operators.CompareString(strConfigValue, "", IntConstants.GetFlag(145128) <> 0) <> 0 Then
            intTitleRow = CInt(strConfigValue) - IntConstants.GetFlag(145132)
        End If
        strConfigValue = jnINIBatch.jnINICheckForSmartHTMLColumnHeaderRow()
        If CompilerServices.Operators.CompareString(strConfigValue, "", IntConstants.GetFlag(145136) <> 0) <> 0 Then
            intHeaderRow = CInt(strConfigValue) - IntConstants.GetFlag(145140)
        End If
        strConfigValue = jnINIBatch.jnINICheckForSmartHTMLColumnHeaderFormat()
        ' A non-empty format setting is used as given and skips format inference later. The string
        ' is a list separated by 15098, with one entry per column.
        If CompilerServices.Operators.CompareString(strConfigValue, "", IntConstants.GetFlag(145144) <> 0) <> 0 Then
            strColumnFormats = strConfigValue
        End If

        Dim intDataRowCount As Integer

        'Read the file into an array and count the fields of the widest line
        If TextCatalog.Invoke(strtmpMailFileName, arrLines) Then
            ReportRunner.jnJNRRLogFileUpdate(StringResources.GetString(603018))
            ' Field count is the number of pieces Split returns on the delimiter 603083. A line
            ' holding two delimiters gives 3. When the read fails, this loop is skipped and
            ' intColCount keeps its flag default.
            For lineIndex As Integer = IntConstants.GetFlag(145152) To arrLines.Count - IntConstants.GetFlag(145148) Step IntConstants.GetFlag(145156)
                intFieldCount = Split(Convert.ToString(arrLines(lineIndex)), StringResources.GetString(603083)).Length
                If intFieldCount > intColCount Then
                    ReportRunner.jnJNRRLogFileUpdate(StringResources.GetString(603088) & CStr(intFieldCount))
                    intColCount = intFieldCount
                End If
            Next
            ReportRunner.jnJNRRLogFileUpdate(StringResources.GetString(603115))
        End If

        ' The widest count from the first read, less flag 145160, is passed to the second loader.
        ' If that load fails, the Else branch below returns before any file is touched.
        If jnFunctions.jnLoadArrayPassedFromTextFileForSmartHTML(strtmpMailFileName, arrUnEditedFieldInfo, intColCount - IntConstants.GetFlag(145160)) Then
            ReportRunner.jnJNRRLogFileUpdate(StringResources.GetString(603198))
            Try
                ' Builds a single string of all rows with the marker 113158 removed, only for the
                ' log. The Try keeps a failure here from stopping the conversion.
                Dim strArrFieldInfo As String = StringResources.GetString(207922)
                For fieldIndex As Integer = IntConstants.GetFlag(145168) To arrUnEditedFieldInfo.Count - IntConstants.GetFlag(145164) Step IntConstants.GetFlag(145172)
                    Dim strNoQuotes As String = Replace(Convert.ToString(arrUnEditedFieldInfo(fieldIndex)), StringResources.GetString(113158), "")
                    strArrFieldInfo = strArrFieldInfo & strNoQuotes & StringResources.GetString(207922)
                Next
                ReportRunner.jnJNRRLogFileUpdate(StringResources.GetString(207922) & strArrFieldInfo & StringResources.GetString(207922))
            Catch Exception_Error As Exception
                ReportRunner.jnJNRRLogFileUpdate(StringResources.GetString(603233) & Exception_Error.Message)
            End Try

            ReportRunner.jnJNRRLogFileUpdate(StringResources.GetString(603326))

            'Look for the title row when the settings did not give one
            If intTitleRow = IntConstants.GetFlag(145176) Then
                ReportRunner.jnJNRRLogFileUpdate(StringResources.GetString(603357))
                Dim strTitleNames As String = StringResources.GetString(603410)
                For rowIndex As Integer = IntConstants.GetFlag(145184) To arrUnEditedFieldInfo.Count - IntConstants.GetFlag(145180) Step IntConstants.GetFlag(145208)
                    intFieldCount = Split(Convert.ToString(arrUnEditedFieldInfo(rowIndex)), StringResources.GetString(603083)).Length
                    Dim strRowText As String = Replace(Convert.ToString(arrUnEditedFieldInfo(rowIndex)), StringResources.GetString(113158), "")
                    If intFieldCount = IntConstants.GetFlag(145188) And CompilerServices.Operators.CompareString(strRowText, "", IntConstants.GetFlag(145192) <> 0) <> IntConstants.GetFlag(145196) Then
                        ' Each candidate name is read by position from the 15098-separated list
                        ' 603410 with jnParseField. InStr with CompareMethod.Text matches it
                        ' anywhere in the row text, ignoring case.
                        For nameIndex As Integer = IntConstants.GetFlag(145200) To Split(strTitleNames, StringResources.GetString(15098)).Length Step IntConstants.GetFlag(145204)
                            If InStr(strRowText, jnFunctions.jnParseField(strTitleNames, nameIndex, StringResources.GetString(15098)), CompareMethod.Text) > 0 Then
                                intTitleRow = rowIndex
                                ReportRunner.jnJNRRLogFileUpdate(StringResources.GetString(603612) & CStr(rowIndex))
                                Exit For
                            End If
                        Next
                        Exit For
                    End If
                Next
            End If

            'Count the fields of the widest line again
            intColCount = IntConstants.GetFlag(145212)
            ReportRunner.jnJNRRLogFileUpdate(StringResources.GetString(603681))
            For rowIndex As Integer = IntConstants.GetFlag(145220) To arrUnEditedFieldInfo.Count - IntConstants.GetFlag(145216) Step IntConstants.GetFlag(145224)
                intFieldCount = Split(Convert.ToString(arrUnEditedFieldInfo(rowIndex)), StringResources.GetString(603083)).Length
                If intFieldCount > intColCount Then
                    ReportRunner.jnJNRRLogFileUpdate(StringResources.GetString(603088) & CStr(intFieldCount))
                    intColCount = intFieldCount
                End If
            Next
            ReportRunner.jnJNRRLogFileUpdate(StringResources.GetString(603746))

            'Look for the header row below the title row when the settings did not give one
            If intHeaderRow = IntConstants.GetFlag(145228) Then
                ReportRunner.jnJNRRLogFileUpdate(StringResources.GetString(603829))
                For rowIndex As Integer = IntConstants.GetFlag(145236) To arrUnEditedFieldInfo.Count - IntConstants.GetFlag(145232) Step IntConstants.GetFlag(145248)
                    ' Only rows after the title row are considered. A row qualifies when it has
                    ' exactly intColCount fields and also passes the flag comparison on field
                    ' count. The first such row becomes the header.
                    If rowIndex > intTitleRow Then
                        intFieldCount = Split(Convert.ToString(arrUnEditedFieldInfo(rowIndex)), StringResources.GetString(603083)).Length
                        If If(intFieldCount < IntConstants.GetFlag(145240), 1, 0) = IntConstants.GetFlag(145244) And intFieldCount = intColCount Then
                            ReportRunner.jnJNRRLogFileUpdate(StringResources.GetString(603888) & CStr(intFieldCount))
                            intHeaderRow = rowIndex
                            Exit For
                        End If
                    End If
                Next
                ReportRunner.jnJNRRLogFileUpdate(StringResources.GetString(603927))
            End If

            'Work out the column formats from the first full data row when the settings did not give them
            If CompilerServices.Operators.CompareString(strColumnFormats, "", IntConstants.GetFlag(145252) <> 0) = 0 Then
                ReportRunner.jnJNRRLogFileUpdate(StringResources.GetString(604004))
                ' Formats are inferred from the first row at or after header plus flag 145256 that
                ' has the full intColCount fields. Only that row is examined before Exit For. If
                ' no row qualifies, strColumnFormats stays empty.
                Dim intFirstDataRow As Integer = intHeaderRow + IntConstants.GetFlag(145256)
                For rowIndex As Integer = intFirstDataRow To arrUnEditedFieldInfo.Count - IntConstants.GetFlag(145260) Step IntConstants.GetFlag(145280)
                    intFieldCount = Split(Convert.ToString(arrUnEditedFieldInfo(rowIndex)), StringResources.GetString(603083)).Length
                    If intFieldCount = intColCount Then
                        intFieldCount = Split(Convert.ToString(arrUnEditedFieldInfo(rowIndex)), StringResources.GetString(603083)).Length
                        For colIndex As Integer = IntConstants.GetFlag(145268) To intFieldCount - IntConstants.GetFlag(145264) Step IntConstants.GetFlag(145276)
                            ' The separator 15098 goes before every entry except the first, so
                            ' three columns give entry, separator, entry, separator, entry.
                            If colIndex <> 0 Then
                                strColumnFormats = strColumnFormats & StringResources.GetString(15098)
                            End If
                            ' Cells are fetched by position colIndex plus offset flag 145272 on
                            ' the delimiter 603083. The same offset pattern is used wherever
                            ' jnParseField reads a cell.
                            strCellValue = jnFunctions.jnParseField(Convert.ToString(arrUnEditedFieldInfo(rowIndex)), colIndex + IntConstants.GetFlag(145272), StringResources.GetString(603083))
                            If InStr(strCellValue, StringResources.GetString(113158), CompareMethod.Text) > 0 Then
                                ' Marked cells are classed by the length of their trimmed,
                                ' unmarked text. Lengths 1 to 3 get 604074, and 0 or 4 and above
                                ' get 604069. For example, a marked cell whose text trims to "ab"
                                ' has length 2 and appends 604074. Cells without the marker always
                                ' get 604079.
                                Select Case Len(Trim(Replace(strCellValue, StringResources.GetString(113158), "")))
                                    Case 0
                                        strColumnFormats = strColumnFormats & StringResources.GetString(604069)
                                    Case 1
                                        strColumnFormats = strColumnFormats & StringResources.GetString(604074)
                                    Case 2
                                        strColumnFormats = strColumnFormats & StringResources.GetString(604074)
                                    Case 3
                                        strColumnFormats = strColumnFormats & StringResources.GetString(604074)
                                    Case 4
                                        strColumnFormats = strColumnFormats & StringResources.GetString(604069)
                                    Case 5
                                        strColumnFormats = strColumnFormats & StringResources.GetString(604069)
                                    Case Else
                                        strColumnFormats = strColumnFormats & StringResources.GetString(604069)
                                End Select
                            Else
                                strColumnFormats = strColumnFormats & StringResources.GetString(604079)
                            End If
                        Next
                        ' Trim removes only the outer spaces of the joined list. Spaces around
                        ' each entry are trimmed again when an entry is read back for the header.
                        strColumnFormats = Trim(strColumnFormats)
                        Exit For
                    End If
                Next
                ReportRunner.jnJNRRLogFileUpdate(StringResources.GetString(604084))
            End If
        Else
            ' A failed second read sets the result and returns before the build and write
            ' steps, so the file is left as it was.
            ReportRunner.jnJNRRLogFileUpdate(StringResources.GetString(604167))
            ' The assigned flag is returned directly, so the mail file keeps its original content
            ' when the second load fails.
            functionReturnValue = IntConstants.GetFlag(145284) <> 0
            Return functionReturnValue
        End If

        ' intDataRowCount numbers only non-blank single-value data rows. It starts at flag 145288
        ' and grows by flag 145360 per such row.
        intDataRowCount = IntConstants.GetFlag(145288)
        ReportRunner.jnJNRRLogFileUpdate(StringResources.GetString(604254))

        'Build the table lines, row by row
        Try
            For rowIndex As Integer = IntConstants.GetFlag(145296) To arrUnEditedFieldInfo.Count - IntConstants.GetFlag(145292) Step IntConstants.GetFlag(145476)
                ReportRunner.jnJNRRLogFileUpdate(StringResources.GetString(604327) & Convert.ToString(arrUnEditedFieldInfo(rowIndex)))
                Dim intCurrentRow As Integer = rowIndex
                ' The title test comes before the header test, so if both indexes name the same
                ' row it is rendered as a title. Every row matching neither index, including rows
                ' above the title, is rendered as data.
                If intCurrentRow = intTitleRow Then
                    'Title row
                    arrHtmlLines.Add(StringResources.GetString(604352))
                    ' The title is one cell spanning intColCount columns, built from five
                    ' pieces joined by PartsJoiner.
                    Dim titleParts(IntConstants.GetFlag(145300) - 1) As String
                    titleParts(IntConstants.GetFlag(145304)) = StringResources.GetString(604361)
                    titleParts(IntConstants.GetFlag(145308)) = CStr(intColCount)
                    titleParts(IntConstants.GetFlag(145312)) = StringResources.GetString(604422)
                    titleParts(IntConstants.GetFlag(145316)) = Replace(Convert.ToString(arrUnEditedFieldInfo(rowIndex)), StringResources.GetString(113158), "")
                    titleParts(IntConstants.GetFlag(145320)) = StringResources.GetString(604427)
                    ' PartsJoiner.Invoke gets the pieces in index order, so the span count lands
                    ' between the opening piece 604361 and the separator piece 604422.
                    arrHtmlLines.Add(PartsJoiner.Invoke(titleParts))
                    arrHtmlLines.Add(StringResources.GetString(604438))
                ElseIf intCurrentRow = intHeaderRow Then
                    'Header row, aligned by the column formats
                    intFieldCount = Split(Convert.ToString(arrUnEditedFieldInfo(rowIndex)), StringResources.GetString(603083)).Length
                    arrHtmlLines.Add(StringResources.GetString(604352))
                    For colIndex As Integer = IntConstants.GetFlag(145328) To intFieldCount - IntConstants.GetFlag(145324) Step IntConstants.GetFlag(145352)
                        strCellValue = jnFunctions.jnParseField(Convert.ToString(arrUnEditedFieldInfo(rowIndex)), colIndex + IntConstants.GetFlag(145332), StringResources.GetString(603083))
                        Dim strColumnFormat As String = Trim(jnFunctions.jnParseField(strColumnFormats, colIndex + IntConstants.GetFlag(145336), StringResources.GetString(15098)))
                        ' The trimmed format entry for this column selects the opening piece: 2195
                        ' gives 604449, 604520 gives 604523, and 2070 gives 604596. Any other
                        ' entry, including one from an empty or shorter format list, falls back to
                        ' 604449.
                        If CompilerServices.Operators.CompareString(strColumnFormat, StringResources.GetString(2195), IntConstants.GetFlag(145340) <> 0) = 0 Then
                            arrHtmlLines.Add(StringResources.GetString(604449) & Replace(strCellValue, StringResources.GetString(113158), "") & StringResources.GetString(604427))
                        ElseIf CompilerServices.Operators.CompareString(strColumnFormat, StringResources.GetString(604520), IntConstants.GetFlag(145344) <> 0) = 0 Then
                            arrHtmlLines.Add(StringResources.GetString(604523) & Replace(strCellValue, StringResources.GetString(113158), "") & StringResources.GetString(604427))
                        ElseIf CompilerServices.Operators.CompareString(strColumnFormat, StringResources.GetString(2070), IntConstants.GetFlag(145348) <> 0) = 0 Then
                            arrHtmlLines.Add(StringResources.GetString(604596) & Replace(strCellValue, StringResources.GetString(113158), "") & StringResources.GetString(604427))
                        Else
                            arrHtmlLines.Add(StringResources.GetString(604449) & Replace(strCellValue, StringResources.GetString(113158), "") & StringResources.GetString(604427))
                        End If
                    Next
                    arrHtmlLines.Add(StringResources.GetString(604438))
                Else
                    'Data row
                    intFieldCount = Split(Convert.ToString(arrUnEditedFieldInfo(rowIndex)), StringResources.GetString(603083)).Length
                    arrHtmlLines.Add(StringResources.GetString(604352))
                    ' On this branch the whole stripped row is one value. A blank row becomes the
                    ' spacer 604671, span and 604772. A non-blank row is counted and written as
                    ' one cell spanning intColCount columns.
                    If intFieldCount = 0 Then
                        'A single value spans the whole row
                        Dim strRowValue As String = Trim(Replace(Convert.ToString(arrUnEditedFieldInfo(rowIndex)), StringResources.GetString(113158), ""))
                        If CompilerServices.Operators.CompareString(strRowValue, "", IntConstants.GetFlag(145356) <> 0) = 0 Then
                            arrHtmlLines.Add(StringResources.GetString(604671) & CStr(intColCount) & StringResources.GetString(604772))
                        Else
                            intDataRowCount += IntConstants.GetFlag(145360)
                            ' While the counter is within the flag range 145364 to 145368, the
                            ' cell also carries the counter between 604797 and 604856. Past that
                            ' range the plainer rowParts layout without a number is used.
                            Select Case intDataRowCount
                                Case IntConstants.GetFlag(145364) To IntConstants.GetFlag(145368)
                                    Dim numberedParts(IntConstants.GetFlag(145372) - 1) As String
                                    numberedParts(IntConstants.GetFlag(145376)) = StringResources.GetString(604797)
                                    numberedParts(IntConstants.GetFlag(145380)) = CStr(intDataRowCount)
                                    numberedParts(IntConstants.GetFlag(145384)) = StringResources.GetString(604856)
                                    numberedParts(IntConstants.GetFlag(145388)) = CStr(intColCount)
                                    numberedParts(IntConstants.GetFlag(145392)) = StringResources.GetString(604422)
                                    numberedParts(IntConstants.GetFlag(145396)) = strRowValue
                                    numberedParts(IntConstants.GetFlag(145400)) = StringResources.GetString(604427)
                                    arrHtmlLines.Add(PartsJoiner.Invoke(numberedParts))
                                Case Else
                                    Dim rowParts(IntConstants.GetFlag(145404) - 1) As String
                                    rowParts(IntConstants.GetFlag(145408)) = StringResources.GetString(604879)
                                    rowParts(IntConstants.GetFlag(145412)) = CStr(intColCount)
                                    rowParts(IntConstants.GetFlag(145416)) = StringResources.GetString(604422)
                                    rowParts(IntConstants.GetFlag(145420)) = strRowValue
                                    rowParts(IntConstants.GetFlag(145424)) = StringResources.GetString(604427)
                                    arrHtmlLines.Add(PartsJoiner.Invoke(rowParts))
                            End Select
                        End If
                    Else
                        ' blnFirstCell is reset from its flag at the start of every data row. It
                        ' changes only when a cell containing 271791 is written, which then
                        ' switches the opening piece used by later unmarked cells in the same row.
                        Dim blnFirstCell As Boolean = (IntConstants.GetFlag(145428) And &HFF) <> 0
                        For colIndex As Integer = IntConstants.GetFlag(145436) To intFieldCount - IntConstants.GetFlag(145432) Step IntConstants.GetFlag(145472)
                            strCellValue = jnFunctions.jnParseField(Convert.ToString(arrUnEditedFieldInfo(rowIndex)), colIndex + IntConstants.GetFlag(145440), StringResources.GetString(603083))
                            ' Only cells containing the marker 113158 are stripped. Unmarked cells
                            ' are written exactly as parsed, with no trimming or replacement.
                            If InStr(strCellValue, StringResources.GetString(113158), CompareMethod.Text) > 0 Then
                                If InStr(strCellValue, StringResources.GetString(271791), CompareMethod.Text) > 0 Then
                                    arrHtmlLines.Add(StringResources.GetString(604958) & Replace(strCellValue, StringResources.GetString(113158), "") & StringResources.GetString(604427))
                                    blnFirstCell = (IntConstants.GetFlag(145444) And &HFF) <> 0
                                Else
                                    Dim strCleanValue As String = Trim(Replace(strCellValue, StringResources.GetString(113158), ""))
                                    ' The test compares prefix and suffix slices, with lengths
                                    ' from flags 145448 and 145460, against 6676. When it passes,
                                    ' the Replace below removes every occurrence of 6676 in the
                                    ' value, including ones in the middle, not only the ends.
                                    If CompilerServices.Operators.CompareString(Strings.Left(strCleanValue, IntConstants.GetFlag(145448)), StringResources.GetString(6676), IntConstants.GetFlag(145452) <> 0) = IntConstants.GetFlag(145456) And CompilerServices.Operators.CompareString(Right(strCleanValue, IntConstants.GetFlag(145460)), StringResources.GetString(6676), IntConstants.GetFlag(145464) <> 0) = IntConstants.GetFlag(145468) Then
                                        strCleanValue = Replace(strCleanValue, StringResources.GetString(6676), "")
                                        ' Each class returned by Len has its own
                                        ' opening markup. Class 0 is written as a fixed
                                        ' string, and the value itself is left out.
                                        Select Case Len(strCleanValue)
                                            Case 0
                                                arrHtmlLines.Add(StringResources.GetString(605017))
                                            Case 1
                                                arrHtmlLines.Add(StringResources.GetString(605100) & strCleanValue & StringResources.GetString(604427))
                                            Case 2
                                                arrHtmlLines.Add(StringResources.GetString(605195) & strCleanValue & StringResources.GetString(604427))
                                            Case 3
                                                arrHtmlLines.Add(StringResources.GetString(605286) & strCleanValue & StringResources.GetString(604427))
                                            Case 4
                                                arrHtmlLines.Add(StringResources.GetString(605381) & strCleanValue & StringResources.GetString(604427))
                                            Case 5
                                                arrHtmlLines.Add(StringResources.GetString(605474) & strCleanValue & StringResources.GetString(604427))
                                            Case Else
                                                arrHtmlLines.Add(StringResources.GetString(605567) & strCleanValue & StringResources.GetString(604427))
                                        End Select
                                    Else
                                        ' Values without the 6676 wrapping use a second set of
                                        ' openings with the same length classes: 0 writes the
                                        ' fixed 605628 with no value, 1 to 5 each have their own
                                        ' piece, and 6 or more use 606094.
                                        Select Case Len(strCleanValue)
                                            Case 0
                                                arrHtmlLines.Add(StringResources.GetString(605628))
                                            Case 1
                                                arrHtmlLines.Add(StringResources.GetString(605697) & strCleanValue & StringResources.GetString(604427))
                                            Case 2
                                                arrHtmlLines.Add(StringResources.GetString(605778) & strCleanValue & StringResources.GetString(604427))
                                            Case 3
                                                arrHtmlLines.Add(StringResources.GetString(605855) & strCleanValue & StringResources.GetString(604427))
                                            Case 4
                                                arrHtmlLines.Add(StringResources.GetString(605936) & strCleanValue & StringResources.GetString(604427))
                                            Case 5
                                                arrHtmlLines.Add(StringResources.GetString(606015) & strCleanValue & StringResources.GetString(604427))
                                            Case Else
                                                arrHtmlLines.Add(StringResources.GetString(606094) & strCleanValue & StringResources.GetString(604427))
                                        End Select
                                    End If
                                End If
                            Else
                                ' An unmarked cell takes 606141 while blnFirstCell is set and
                                ' 606234 otherwise, and the value is inserted unchanged.
                                If blnFirstCell Then
                                    arrHtmlLines.Add(StringResources.GetString(606141) & strCellValue & StringResources.GetString(604427))
                                Else
                                    arrHtmlLines.Add(StringResources.GetString(606234) & strCellValue & StringResources.GetString(604427))
                                End If
                            End If
                        Next
                    End If
                    arrHtmlLines.Add(StringResources.GetString(604438))
                End If
            Next
        Catch Exception_Error As Exception
            ' Any exception stops row rendering, but lines already added to arrHtmlLines are kept.
            ' Execution continues to the delete and write steps, so the partial table is still
            ' written.
            ReportRunner.jnJNRRLogFileUpdate(StringResources.GetString(606281) & Exception_Error.Message)
            ' Both the message and 606386 are lowercased before the text-compare InStr, so the
            ' extra log line appears whatever case the message uses.
            If InStr(LCase(Exception_Error.Message), LCase(StringResources.GetString(606386)), CompareMethod.Text) > 0 Then
                ReportRunner.jnJNRRLogFileUpdate(StringResources.GetString(606423))
            End If
            functionReturnValue = IntConstants.GetFlag(145480) <> 0
        End Try

        ReportRunner.jnJNRRLogFileUpdate(StringResources.GetString(606863))
        ReportRunner.jnJNRRLogFileUpdate(StringResources.GetString(208039) & strtmpMailFileName)

        'Write the table lines back into the mail file
        If jnFunctions.jnDeleteFileName(strtmpMailFileName) Then
            ReportRunner.jnJNRRLogFileUpdate(StringResources.GetString(606954) & strtmpMailFileName)
            ' The collected lines are copied into a String array in the order added and passed
            ' with flag 145484 to the writer.
            If TextFileWriter.Invoke(strtmpMailFileName, CType(arrHtmlLines.ToArray(GetType(String)), String()), IntConstants.GetFlag(145484) <> 0) Then
                ReportRunner.jnJNRRLogFileUpdate(StringResources.GetString(607008))
            Else
                ReportRunner.jnJNRRLogFileUpdate(StringResources.GetString(606975) & strtmpMailFileName)
                functionReturnValue = IntConstants.GetFlag(145488) <> 0
            End If
        Else
            ReportRunner.jnJNRRLogFileUpdate(StringResources.GetString(252174) & strtmpMailFileName)
            functionReturnValue = IntConstants.GetFlag(145492) <> 0
        End If

        ' The returned value is the starting flag unless a render exception, a failed delete or a
        ' failed write replaced it. The last of these to run decides the result.
        Return functionReturnValue
    End Function
End Module
