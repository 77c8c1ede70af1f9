' Adds one form field, a block of text or an image to a single page of an existing PDF, using the
' Debenu Quick PDF Library, and then overwrites the input file with the edited document.
' jnCreatePDFFormField loads the file and picks the target page from a number or a keyword. It
' maps the type word to a numeric case and builds that item from the position, size, style and
' colour arguments, splitting multi-part values with jnQuickPDFGetCommands. The edited document is
' saved to a temporary file, copied over the input with jnCopyFile, and the temporary file is
' deleted in every outcome.
Option Compare Text

Imports System.IO
Imports Report_Runner.ComponentRegistry

Partial Module jnQuickPDF

    ''' <summary>
    ''' Places one item on the selected page and writes the result back over strInputFileName.
    ''' Edits are saved to a temporary file first, and the original is replaced only afterwards
    ''' through jnCopyFile. The return value starts from a setting and is changed only when the
    ''' document cannot be unlocked or loaded, or that copy fails.
    ''' </summary>
    Private Function jnCreatePDFFormField(ByVal strInputFileName As String, ByVal strPasswordForOpening As String, ByVal strPageNumberOrFirstOrLastOrRelativeToLast As String, ByVal strType As String, ByVal strStyle As String, ByVal strFieldName As String, ByVal intTop As Integer, ByVal intLeft As Integer, ByVal intWidth As Integer, ByVal intHeight As Integer, ByVal strValueOrPipedValues As String, ByVal strFontName As String, ByVal intFontSize As Integer, ByVal strColorForegroundPipedRGB As String, ByVal strColorBackgroundPipedRGB As String, ByVal strBorderStylePiped As String, ByVal strBorderColorPipedRGB As String, ByVal strURL As String) As Boolean

        '----------------------------------------------------------------------------
        'defaults
        '----------------------------------------------------------------------------

        jnCreatePDFFormField = SettingsReader.GetFlag(152208) <> 0

        ' The library object is created before the Try block, so an exception while loading the
        ' DLL from strQuickPDF_DLL_Location leaves the function before any temporary file exists.
        Dim report As New DebenuPDFLibraryDLL1811.PDFLibrary(strQuickPDF_DLL_Location)
        ' This starting value is never read, because every loop below assigns intCounter before
        ' using it.
        Dim intCounter As Integer = SettingsReader.GetFlag(152212)
        ' Path.GetTempFileName creates an empty file on disk. The Finally block therefore has to
        ' delete it, even when nothing is ever saved into it.
        Dim strTempFileName As String = Path.GetTempFileName()
        ' There is no Catch, so any exception raised below reaches the caller after the Finally
        ' block has removed the temporary file. This includes bad numeric conversions and list
        ' indexes past the end of a split value.
        Try

        ' Every occurrence of one resource string is removed from each optional argument before
        ' use. strPageNumberOrFirstOrLastOrRelativeToLast and strType are not filtered this way,
        ' and strFieldName gets a different filter later.
        strValueOrPipedValues = Replace(strValueOrPipedValues, ResourceStrings.GetString(555030), "")
        strFontName = Replace(strFontName, ResourceStrings.GetString(555030), "")
        strStyle = Replace(strStyle, ResourceStrings.GetString(555030), "")
        strColorForegroundPipedRGB = Replace(strColorForegroundPipedRGB, ResourceStrings.GetString(555030), "")
        strColorBackgroundPipedRGB = Replace(strColorBackgroundPipedRGB, ResourceStrings.GetString(555030), "")
        strBorderStylePiped = Replace(strBorderStylePiped, ResourceStrings.GetString(555030), "")
        strBorderColorPipedRGB = Replace(strBorderColorPipedRGB, ResourceStrings.GetString(555030), "")
        strURL = Replace(strURL, ResourceStrings.GetString(555030), "")

        'begin processing

        If report.UnlockKey(strQuickPDFUnlockKey) = SettingsReader.GetFlag(152216) AndAlso report.LoadFromFile(strInputFileName, strPasswordForOpening) <> 0 Then

            ' The page count is read once, before any page is added. Both relative-page arithmetic
            ' and the keyword that adds a page depend on this value from before the change.
            Dim lngPageCount As Long = report.PageCount()

            ' IsNumeric decides between numeric page selection and keyword page selection. CInt
            ' then rounds a fractional number and throws on a value outside the Integer range.
            If IsNumeric(strPageNumberOrFirstOrLastOrRelativeToLast) Then

                ' A number above the first threshold is passed straight through as a page number.
                If CInt(strPageNumberOrFirstOrLastOrRelativeToLast) > SettingsReader.GetFlag(152220) Then
                    report.SelectPage(CInt(strPageNumberOrFirstOrLastOrRelativeToLast))
                End If

                ' The two tests are independent. A value that passes both calls SelectPage twice,
                ' and the second call is the one that stays in effect. A value that passes neither
                ' leaves the page selection unchanged.
                If CInt(strPageNumberOrFirstOrLastOrRelativeToLast) < SettingsReader.GetFlag(152224) Then
                    ' The number is added to the page count. For example, with 10 pages and input
                    ' "-2", the page selected is 10 + -2 = 8.
                    report.SelectPage(CInt(lngPageCount) + CInt(strPageNumberOrFirstOrLastOrRelativeToLast))
                End If

            Else

                ' Option Compare Text makes these string matches case-insensitive. A word that
                ' matches none of the three cases leaves the selection unchanged, because there is
                ' no Case Else.
                Select Case UCase(strPageNumberOrFirstOrLastOrRelativeToLast)

                    ' Either alternative selects the same fixed page taken from a setting.
                    Case UCase(ResourceStrings.GetString(316925)), ResourceStrings.GetString(4016)

                        report.SelectPage(SettingsReader.GetFlag(152236))

                    Case UCase(ResourceStrings.GetString(316936))

                        ' The page count from before any change is used as the page number, which
                        ' selects the final page of the loaded document.
                        report.SelectPage(CInt(lngPageCount))

                    Case UCase(ResourceStrings.GetString(233837))

                        ' A page is added first. It is then selected by adding a configured offset
                        ' to the count read before NewPage, because lngPageCount was not refreshed
                        ' after the new page was added.
                        report.NewPage()
                        report.SelectPage(CInt(lngPageCount + SettingsReader.GetFlag(152248)))

                End Select

            End If

            ' Origin and measurement units are set before anything is placed. Every intLeft,
            ' intTop, intWidth and intHeight value below is interpreted in this coordinate system.
            report.SetOrigin(SettingsReader.GetFlag(152252))
            report.SetMeasurementUnits(SettingsReader.GetFlag(152256))

            'type
            Dim intFieldType As Integer = SettingsReader.GetFlag(152260)

            ' The type word is matched case-insensitively against eight resource strings, and each
            ' one yields a case number from settings. The Select Case on intFieldType further down
            ' decides what is actually built.
            Select Case UCase(strType)

                Case UCase(ResourceStrings.GetString(109834))
                    intFieldType = SettingsReader.GetFlag(152268)

                Case UCase(ResourceStrings.GetString(673975))
                    intFieldType = SettingsReader.GetFlag(152276)

                Case UCase(ResourceStrings.GetString(673990))
                    intFieldType = SettingsReader.GetFlag(152284)

                Case UCase(ResourceStrings.GetString(674011))
                    intFieldType = SettingsReader.GetFlag(152292)

                Case UCase(ResourceStrings.GetString(674028))
                    intFieldType = SettingsReader.GetFlag(152300)

                Case UCase(ResourceStrings.GetString(674051))
                    intFieldType = SettingsReader.GetFlag(152308)

                Case UCase(ResourceStrings.GetString(674068))
                    intFieldType = SettingsReader.GetFlag(152316)

                Case UCase(ResourceStrings.GetString(674087))
                    intFieldType = SettingsReader.GetFlag(152324)

                Case Else
                    ' An unrecognised type is reported on the console with the word appended, and
                    ' a fallback type from settings is used. Processing continues instead of
                    ' failing.
                    Console.WriteLine(ResourceStrings.GetString(674106) & strType)
                    intFieldType = SettingsReader.GetFlag(152328)

            End Select

            ' Field names are filtered with their own resource string before any NewFormField
            ' call. The case that builds several fields appends its suffixes after this filtering.
            strFieldName = Replace(strFieldName, ResourceStrings.GetString(8708), "")

            ' These start values are only kept when the chosen case never assigns the variable.
            ' The font IDs, for example, stay unchanged when strFontName is empty.
            Dim intFieldIndex As Integer = SettingsReader.GetFlag(152332)
            Dim intFontID As Integer = SettingsReader.GetFlag(152336)
            Dim intFormFontID As Integer = SettingsReader.GetFlag(152340)

            '----------------------------------------------------------------------------
            'split array list items by pipes
            '----------------------------------------------------------------------------
            Dim popValues As New ArrayList
            ' The value argument is always split into popValues, whichever type was chosen. Only
            ' the grouped, radio-style and choice cases read the list, while the other cases use
            ' the unsplit string.
            jnQuickPDFGetCommands(strValueOrPipedValues, ResourceStrings.GetString(1301), popValues)

            ' The cases are tried in order. If the image type read from settings equals one of the
            ' literal numbers 0 to 6, the literal case wins and the image branch is never reached.
            ' If no case matches, nothing is added but the file is still saved.
            Select Case intFieldType

                Case 0

                    ' Plain text is drawn straight onto the page rather than added as a field.
                    ' Height, field name, font and colour arguments are ignored here, and the wrap
                    ' width is intWidth.
                    report.DrawWrappedText(intLeft, intTop, intWidth, strValueOrPipedValues)

                Case 1

                    ' The index returned by NewFormField identifies this field in every following
                    ' SetFormField call, so it must be assigned before any styling.
                    intFieldIndex = report.NewFormField(strFieldName, intFieldType)

                    ' The font is applied in three steps. AddTrueTypeFont gives a font ID,
                    ' AddFormFont turns it into a form font ID, and only that second ID is passed
                    ' to SetFormFieldFont.
                    If strFontName <> "" Then
                        intFontID = report.AddTrueTypeFont(strFontName, SettingsReader.GetFlag(152352))
                        intFormFontID = report.AddFormFont(intFontID)
                        report.SetFormFieldFont(intFieldIndex, intFormFontID)
                    End If

                    ' A size of zero means the library's default text size is left in place.
                    If intFontSize <> 0 Then report.SetFormFieldTextSize(intFieldIndex, intFontSize)

                    report.SetFormFieldBounds(intFieldIndex, intLeft, intTop, intWidth, intHeight)
                    ' strStyle must be numeric here, because CInt throws on any other text. It is
                    ' used as the alignment code.
                    report.SetFormFieldAlignment(intFieldIndex, CInt(strStyle))
                    report.SetFormFieldValue(intFieldIndex, strValueOrPipedValues)

                    ' Blank styling strings are skipped. A non-blank border colour string must
                    ' split into enough parts for the three indexes read from settings; otherwise
                    ' ArrayList.Item throws.
                    If Trim(strBorderColorPipedRGB) <> "" Then
                        Dim popBorderColor As New ArrayList
                        jnQuickPDFGetCommands(strBorderColorPipedRGB, ResourceStrings.GetString(1301), popBorderColor)
                        ' Each colour component is trimmed and converted with CDbl, so a
                        ' non-numeric part throws InvalidCastException.
                        report.SetFormFieldBorderColor(intFieldIndex, CDbl(Trim(CStr(popBorderColor.Item(SettingsReader.GetFlag(152360))))), CDbl(Trim(CStr(popBorderColor.Item(SettingsReader.GetFlag(152364))))), CDbl(Trim(CStr(popBorderColor.Item(SettingsReader.GetFlag(152368))))))
                    End If

                    If Trim(strBorderStylePiped) <> "" Then
                        Dim popBorderStyle As New ArrayList
                        jnQuickPDFGetCommands(strBorderStylePiped, ResourceStrings.GetString(1301), popBorderStyle)
                        ' The border style string supplies four values, read at indexes from
                        ' settings. The second one is converted with CInt and the other three with
                        ' CDbl.
                        report.SetFormFieldBorderStyle(intFieldIndex, CDbl(Trim(CStr(popBorderStyle.Item(SettingsReader.GetFlag(152376))))), CInt(Trim(CStr(popBorderStyle.Item(SettingsReader.GetFlag(152380))))), CDbl(Trim(CStr(popBorderStyle.Item(SettingsReader.GetFlag(152384))))), CDbl(Trim(CStr(popBorderStyle.Item(SettingsReader.GetFlag(152388))))))
                    End If

                    If Trim(strColorForegroundPipedRGB) <> "" Then
                        Dim popColorForegroundPipedRGB As New ArrayList
                        jnQuickPDFGetCommands(strColorForegroundPipedRGB, ResourceStrings.GetString(1301), popColorForegroundPipedRGB)
                        report.SetFormFieldTextColor(intFieldIndex, CDbl(Trim(CStr(popColorForegroundPipedRGB.Item(SettingsReader.GetFlag(152396))))), CDbl(Trim(CStr(popColorForegroundPipedRGB.Item(SettingsReader.GetFlag(152400))))), CDbl(Trim(CStr(popColorForegroundPipedRGB.Item(SettingsReader.GetFlag(152404))))))
                    End If

                    If Trim(strColorBackgroundPipedRGB) <> "" Then
                        Dim popColorBackgroundPipedRGB As New ArrayList
                        jnQuickPDFGetCommands(strColorBackgroundPipedRGB, ResourceStrings.GetString(1301), popColorBackgroundPipedRGB)
                        report.SetFormFieldBackgroundColor(intFieldIndex, CDbl(Trim(CStr(popColorBackgroundPipedRGB.Item(SettingsReader.GetFlag(152412))))), CDbl(Trim(CStr(popColorBackgroundPipedRGB.Item(SettingsReader.GetFlag(152416))))), CDbl(Trim(CStr(popColorBackgroundPipedRGB.Item(SettingsReader.GetFlag(152420))))))
                    End If

                Case 2

                    ' This case follows the same font, size and colour steps as the case above. It
                    ' differs in that the value becomes the caption instead of the field value.
                    intFieldIndex = report.NewFormField(strFieldName, intFieldType)

                    If strFontName <> "" Then
                        intFontID = report.AddTrueTypeFont(strFontName, SettingsReader.GetFlag(152428))
                        intFormFontID = report.AddFormFont(intFontID)
                        report.SetFormFieldFont(intFieldIndex, intFormFontID)
                    End If

                    If intFontSize <> 0 Then report.SetFormFieldTextSize(intFieldIndex, intFontSize)

                    report.SetFormFieldBounds(intFieldIndex, intLeft, intTop, intWidth, intHeight)
                    report.SetFormFieldCaption(intFieldIndex, strValueOrPipedValues)
                    ' A web link action opening strURL is attached to the field. The second
                    ' argument is a fixed resource string.
                    report.FormFieldWebLinkAction(intFieldIndex, ResourceStrings.GetString(205419), strURL)

                    If Trim(strBorderColorPipedRGB) <> "" Then
                        Dim popBorderColor As New ArrayList
                        jnQuickPDFGetCommands(strBorderColorPipedRGB, ResourceStrings.GetString(1301), popBorderColor)
                        report.SetFormFieldBorderColor(intFieldIndex, CDbl(Trim(CStr(popBorderColor.Item(SettingsReader.GetFlag(152436))))), CDbl(Trim(CStr(popBorderColor.Item(SettingsReader.GetFlag(152440))))), CDbl(Trim(CStr(popBorderColor.Item(SettingsReader.GetFlag(152444))))))
                    End If

                    If Trim(strBorderStylePiped) <> "" Then
                        Dim popBorderStyle As New ArrayList
                        jnQuickPDFGetCommands(strBorderStylePiped, ResourceStrings.GetString(1301), popBorderStyle)
                        report.SetFormFieldBorderStyle(intFieldIndex, CDbl(Trim(CStr(popBorderStyle.Item(SettingsReader.GetFlag(152452))))), CInt(Trim(CStr(popBorderStyle.Item(SettingsReader.GetFlag(152456))))), CDbl(Trim(CStr(popBorderStyle.Item(SettingsReader.GetFlag(152460))))), CDbl(Trim(CStr(popBorderStyle.Item(SettingsReader.GetFlag(152464))))))
                    End If

                    If Trim(strColorForegroundPipedRGB) <> "" Then
                        Dim popColorForegroundPipedRGB As New ArrayList
                        jnQuickPDFGetCommands(strColorForegroundPipedRGB, ResourceStrings.GetString(1301), popColorForegroundPipedRGB)
                        report.SetFormFieldTextColor(intFieldIndex, CDbl(Trim(CStr(popColorForegroundPipedRGB.Item(SettingsReader.GetFlag(152472))))), CDbl(Trim(CStr(popColorForegroundPipedRGB.Item(SettingsReader.GetFlag(152476))))), CDbl(Trim(CStr(popColorForegroundPipedRGB.Item(SettingsReader.GetFlag(152480))))))
                    End If

                    If Trim(strColorBackgroundPipedRGB) <> "" Then
                        Dim popColorBackgroundPipedRGB As New ArrayList
                        jnQuickPDFGetCommands(strColorBackgroundPipedRGB, ResourceStrings.GetString(1301), popColorBackgroundPipedRGB)
                        report.SetFormFieldBackgroundColor(intFieldIndex, CDbl(Trim(CStr(popColorBackgroundPipedRGB.Item(SettingsReader.GetFlag(152488))))), CDbl(Trim(CStr(popColorBackgroundPipedRGB.Item(SettingsReader.GetFlag(152492))))), CDbl(Trim(CStr(popColorBackgroundPipedRGB.Item(SettingsReader.GetFlag(152496))))))
                    End If

                Case 3

                    ' Five handles are prepared, one for each of the five guarded blocks in the
                    ' loop below. Each block creates its own field under the base name plus a
                    ' suffix.
                    Dim intCheckBoxOne As Integer = SettingsReader.GetFlag(152500)
                    Dim intCheckBoxTwo As Integer = SettingsReader.GetFlag(152504)
                    Dim intCheckBoxThree As Integer = SettingsReader.GetFlag(152508)
                    Dim intCheckBoxFour As Integer = SettingsReader.GetFlag(152512)
                    Dim intCheckBoxFive As Integer = SettingsReader.GetFlag(152516)
                    Dim intMaxLengthPassedThrough As Integer = SettingsReader.GetFlag(152520)

                    '----------------------------------------------------------------------------
                    'find max width
                    '----------------------------------------------------------------------------
                    For intCounter = SettingsReader.GetFlag(152528) To popValues.Count - SettingsReader.GetFlag(152524) Step SettingsReader.GetFlag(152532)
                        ' This scan keeps the longest trimmed entry in popValues. For entries
                        ' "Yes" and "Maybe", the result is 5.
                        If Len(Trim(CStr(popValues.Item(intCounter)))) > intMaxLengthPassedThrough Then intMaxLengthPassedThrough = Len(Trim(CStr(popValues.Item(intCounter))))
                    Next

                    ' The longest length is scaled by a factor from settings to give the wrap
                    ' width for the labels. With a maximum of 5, the width is 5 times that factor.
                    intMaxLengthPassedThrough *= SettingsReader.GetFlag(152536)

                    ' The loop runs as far as popValues.Count. Each block fires only when
                    ' intCounter equals its configured position and reads list entries at fixed
                    ' indexes. A list too short for a block that fires throws
                    ' ArgumentOutOfRangeException.
                    For intCounter = SettingsReader.GetFlag(152540) To popValues.Count Step SettingsReader.GetFlag(152708)

                        If intCounter = SettingsReader.GetFlag(152544) Then
                            ' The first field sits exactly at intLeft and intTop. Its label is
                            ' drawn as page text, not as part of the field, starting a configured
                            ' gap to the right of the field's width.
                            intCheckBoxOne = report.NewFormField(strFieldName & ResourceStrings.GetString(4016), intFieldType)
                            report.SetFormFieldBounds(intCheckBoxOne, intLeft, intTop, intWidth, intHeight)
                            report.SetFormFieldCheckStyle(intCheckBoxOne, CInt(strStyle), SettingsReader.GetFlag(152548))
                            report.SetFormFieldValue(intCheckBoxOne, Trim(CStr(popValues.Item(SettingsReader.GetFlag(152552)))))
                            report.DrawWrappedText(intLeft + intWidth + SettingsReader.GetFlag(152556), intTop, intMaxLengthPassedThrough, Trim(CStr(popValues.Item(SettingsReader.GetFlag(152560)))))
                        End If

                        If intCounter = SettingsReader.GetFlag(152564) Then
                            intCheckBoxTwo = report.NewFormField(strFieldName & ResourceStrings.GetString(5835), intFieldType)
                            ' Later fields are shifted down by (intHeight + gap) times a
                            ' multiplier. With intTop 100, intHeight 20, a gap of g and a
                            ' multiplier of k, the field lands at 100 + (20 + g) * k.
                            report.SetFormFieldBounds(intCheckBoxTwo, intLeft, intTop + (intHeight + SettingsReader.GetFlag(152568)) * SettingsReader.GetFlag(152572), intWidth, intHeight)
                            report.SetFormFieldCheckStyle(intCheckBoxTwo, CInt(strStyle), SettingsReader.GetFlag(152576))
                            report.SetFormFieldValue(intCheckBoxTwo, Trim(CStr(popValues.Item(SettingsReader.GetFlag(152580)))))
                            ' The label uses the same vertical offset as its field, so each label
                            ' stays level with its field.
                            report.DrawWrappedText(intLeft + intWidth + SettingsReader.GetFlag(152584), intTop + (intHeight + SettingsReader.GetFlag(152588)) * SettingsReader.GetFlag(152592), intMaxLengthPassedThrough, Trim(CStr(popValues.Item(SettingsReader.GetFlag(152596)))))
                        End If

                        If intCounter = SettingsReader.GetFlag(152600) Then
                            intCheckBoxThree = report.NewFormField(strFieldName & ResourceStrings.GetString(5838), intFieldType)
                            report.SetFormFieldBounds(intCheckBoxThree, intLeft, intTop + (intHeight + SettingsReader.GetFlag(152604)) * SettingsReader.GetFlag(152608), intWidth, intHeight)
                            report.SetFormFieldCheckStyle(intCheckBoxThree, CInt(strStyle), SettingsReader.GetFlag(152612))
                            report.SetFormFieldValue(intCheckBoxThree, Trim(CStr(popValues.Item(SettingsReader.GetFlag(152616)))))
                            report.DrawWrappedText(intLeft + intWidth + SettingsReader.GetFlag(152620), intTop + (intHeight + SettingsReader.GetFlag(152624)) * SettingsReader.GetFlag(152628), intMaxLengthPassedThrough, Trim(CStr(popValues.Item(SettingsReader.GetFlag(152632)))))
                        End If

                        If intCounter = SettingsReader.GetFlag(152636) Then
                            intCheckBoxFour = report.NewFormField(strFieldName & ResourceStrings.GetString(165311), intFieldType)
                            report.SetFormFieldBounds(intCheckBoxFour, intLeft, intTop + (intHeight + SettingsReader.GetFlag(152640)) * SettingsReader.GetFlag(152644), intWidth, intHeight)
                            report.SetFormFieldCheckStyle(intCheckBoxFour, CInt(strStyle), SettingsReader.GetFlag(152648))
                            report.SetFormFieldValue(intCheckBoxFour, Trim(CStr(popValues.Item(SettingsReader.GetFlag(152652)))))
                            report.DrawWrappedText(intLeft + intWidth + SettingsReader.GetFlag(152656), intTop + (intHeight + SettingsReader.GetFlag(152660)) * SettingsReader.GetFlag(152664), intMaxLengthPassedThrough, Trim(CStr(popValues.Item(SettingsReader.GetFlag(152668)))))
                        End If

                        If intCounter = SettingsReader.GetFlag(152672) Then
                            intCheckBoxFive = report.NewFormField(strFieldName & ResourceStrings.GetString(3966), intFieldType)
                            report.SetFormFieldBounds(intCheckBoxFive, intLeft, intTop + (intHeight + SettingsReader.GetFlag(152676)) * SettingsReader.GetFlag(152680), intWidth, intHeight)
                            report.SetFormFieldCheckStyle(intCheckBoxFive, CInt(strStyle), SettingsReader.GetFlag(152684))
                            report.SetFormFieldValue(intCheckBoxFive, Trim(CStr(popValues.Item(SettingsReader.GetFlag(152688)))))
                            report.DrawWrappedText(intLeft + intWidth + SettingsReader.GetFlag(152692), intTop + (intHeight + SettingsReader.GetFlag(152696)) * SettingsReader.GetFlag(152700), intMaxLengthPassedThrough, Trim(CStr(popValues.Item(SettingsReader.GetFlag(152704)))))
                        End If

                    Next

                Case 4

                    ' A single parent field is created. The loop then adds sub-fields to it with
                    ' AddFormFieldSub, each taking its export value from popValues.
                    intFieldIndex = report.NewFormField(strFieldName, intFieldType)

                    ' The width for the labels is worked out the same way as in the grouped case
                    ' above: the longest trimmed entry multiplied by a factor from settings.
                    Dim intMaxLengthPassedThrough As Integer = SettingsReader.GetFlag(152712)

                    '----------------------------------------------------------------------------
                    'find max width
                    '----------------------------------------------------------------------------
                    For intCounter = SettingsReader.GetFlag(152720) To popValues.Count - SettingsReader.GetFlag(152716) Step SettingsReader.GetFlag(152724)
                        If Len(Trim(CStr(popValues.Item(intCounter)))) > intMaxLengthPassedThrough Then intMaxLengthPassedThrough = Len(Trim(CStr(popValues.Item(intCounter))))
                    Next

                    intMaxLengthPassedThrough *= SettingsReader.GetFlag(152728)

                    For intCounter = SettingsReader.GetFlag(152732) To popValues.Count Step SettingsReader.GetFlag(152900)

                        If intCounter = SettingsReader.GetFlag(152736) Then
                            ' Each sub-field gets its own bounds and check style, and its label is
                            ' drawn to its right. Rows step downward using the same (intHeight +
                            ' gap) times multiplier formula as the grouped case.
                            Dim intRadioOne As Integer = report.AddFormFieldSub(intFieldIndex, Trim(CStr(popValues.Item(SettingsReader.GetFlag(152740)))))
                            report.SetFormFieldBounds(intRadioOne, intLeft, intTop, intWidth, intHeight)
                            report.SetFormFieldCheckStyle(intRadioOne, CInt(strStyle), SettingsReader.GetFlag(152744))
                            report.DrawWrappedText(intLeft + intWidth + SettingsReader.GetFlag(152748), intTop, intMaxLengthPassedThrough, Trim(CStr(popValues.Item(SettingsReader.GetFlag(152752)))))
                        End If

                        If intCounter = SettingsReader.GetFlag(152756) Then
                            Dim intRadioTwo As Integer = report.AddFormFieldSub(intFieldIndex, Trim(CStr(popValues.Item(SettingsReader.GetFlag(152760)))))
                            report.SetFormFieldBounds(intRadioTwo, intLeft, intTop + (intHeight + SettingsReader.GetFlag(152764)) * SettingsReader.GetFlag(152768), intWidth, intHeight)
                            report.SetFormFieldCheckStyle(intRadioTwo, CInt(strStyle), SettingsReader.GetFlag(152772))
                            report.DrawWrappedText(intLeft + intWidth + SettingsReader.GetFlag(152776), intTop + (intHeight + SettingsReader.GetFlag(152780)) * SettingsReader.GetFlag(152784), intMaxLengthPassedThrough, Trim(CStr(popValues.Item(SettingsReader.GetFlag(152788)))))
                        End If

                        If intCounter = SettingsReader.GetFlag(152792) Then
                            Dim intRadioThree As Integer = report.AddFormFieldSub(intFieldIndex, Trim(CStr(popValues.Item(SettingsReader.GetFlag(152796)))))
                            report.SetFormFieldBounds(intRadioThree, intLeft, intTop + (intHeight + SettingsReader.GetFlag(152800)) * SettingsReader.GetFlag(152804), intWidth, intHeight)
                            report.SetFormFieldCheckStyle(intRadioThree, CInt(strStyle), SettingsReader.GetFlag(152808))
                            report.DrawWrappedText(intLeft + intWidth + SettingsReader.GetFlag(152812), intTop + (intHeight + SettingsReader.GetFlag(152816)) * SettingsReader.GetFlag(152820), intMaxLengthPassedThrough, Trim(CStr(popValues.Item(SettingsReader.GetFlag(152824)))))
                        End If

                        If intCounter = SettingsReader.GetFlag(152828) Then
                            Dim intRadioFour As Integer = report.AddFormFieldSub(intFieldIndex, Trim(CStr(popValues.Item(SettingsReader.GetFlag(152832)))))
                            report.SetFormFieldBounds(intRadioFour, intLeft, intTop + (intHeight + SettingsReader.GetFlag(152836)) * SettingsReader.GetFlag(152840), intWidth, intHeight)
                            report.SetFormFieldCheckStyle(intRadioFour, CInt(strStyle), SettingsReader.GetFlag(152844))
                            report.DrawWrappedText(intLeft + intWidth + SettingsReader.GetFlag(152848), intTop + (intHeight + SettingsReader.GetFlag(152852)) * SettingsReader.GetFlag(152856), intMaxLengthPassedThrough, Trim(CStr(popValues.Item(SettingsReader.GetFlag(152860)))))
                        End If

                        If intCounter = SettingsReader.GetFlag(152864) Then
                            Dim intRadioFive As Integer = report.AddFormFieldSub(intFieldIndex, Trim(CStr(popValues.Item(SettingsReader.GetFlag(152868)))))
                            report.SetFormFieldBounds(intRadioFive, intLeft, intTop + (intHeight + SettingsReader.GetFlag(152872)) * SettingsReader.GetFlag(152876), intWidth, intHeight)
                            report.SetFormFieldCheckStyle(intRadioFive, CInt(strStyle), SettingsReader.GetFlag(152880))
                            report.DrawWrappedText(intLeft + intWidth + SettingsReader.GetFlag(152884), intTop + (intHeight + SettingsReader.GetFlag(152888)) * SettingsReader.GetFlag(152892), intMaxLengthPassedThrough, Trim(CStr(popValues.Item(SettingsReader.GetFlag(152896)))))
                        End If

                    Next

                    ' The parent's value is set only after all sub-fields exist, so it can match
                    ' one of their export values. It is taken from a fixed index in popValues.
                    report.SetFormFieldValue(intFieldIndex, Trim(CStr(popValues.Item(SettingsReader.GetFlag(152904)))))

                Case 5

                    intFieldIndex = report.NewFormField(strFieldName, intFieldType)
                    ' The choice type comes from strStyle, so strStyle must be numeric here too.
                    report.SetFormFieldChoiceType(intFieldIndex, CInt(strStyle))
                    report.SetFormFieldBounds(intFieldIndex, intLeft, intTop, intWidth, intHeight)

                    ' Each of the five guarded blocks adds one choice item and reads two list
                    ' entries at fixed indexes.
                    For intCounter = SettingsReader.GetFlag(152908) To popValues.Count Step SettingsReader.GetFlag(152972)

                        If intCounter = SettingsReader.GetFlag(152912) Then
                            report.AddFormFieldChoiceSub(intFieldIndex, Trim(CStr(popValues.Item(SettingsReader.GetFlag(152916)))), Trim(CStr(popValues.Item(SettingsReader.GetFlag(152920)))))
                        End If

                        If intCounter = SettingsReader.GetFlag(152924) Then
                            report.AddFormFieldChoiceSub(intFieldIndex, Trim(CStr(popValues.Item(SettingsReader.GetFlag(152928)))), Trim(CStr(popValues.Item(SettingsReader.GetFlag(152932)))))
                        End If

                        If intCounter = SettingsReader.GetFlag(152936) Then
                            report.AddFormFieldChoiceSub(intFieldIndex, Trim(CStr(popValues.Item(SettingsReader.GetFlag(152940)))), Trim(CStr(popValues.Item(SettingsReader.GetFlag(152944)))))
                        End If

                        If intCounter = SettingsReader.GetFlag(152948) Then
                            report.AddFormFieldChoiceSub(intFieldIndex, Trim(CStr(popValues.Item(SettingsReader.GetFlag(152952)))), Trim(CStr(popValues.Item(SettingsReader.GetFlag(152956)))))
                        End If

                        If intCounter = SettingsReader.GetFlag(152960) Then
                            report.AddFormFieldChoiceSub(intFieldIndex, Trim(CStr(popValues.Item(SettingsReader.GetFlag(152964)))), Trim(CStr(popValues.Item(SettingsReader.GetFlag(152968)))))
                        End If

                    Next

                    ' For this case, font and colour styling are applied after the choice items
                    ' have been added.
                    If strFontName <> "" Then
                        intFontID = report.AddTrueTypeFont(strFontName, SettingsReader.GetFlag(152980))
                        intFormFontID = report.AddFormFont(intFontID)
                        report.SetFormFieldFont(intFieldIndex, intFormFontID)
                    End If

                    If intFontSize <> 0 Then report.SetFormFieldTextSize(intFieldIndex, intFontSize)

                    If Trim(strBorderColorPipedRGB) <> "" Then
                        Dim popBorderColor As New ArrayList
                        jnQuickPDFGetCommands(strBorderColorPipedRGB, ResourceStrings.GetString(1301), popBorderColor)
                        report.SetFormFieldBorderColor(intFieldIndex, CDbl(Trim(CStr(popBorderColor.Item(SettingsReader.GetFlag(152988))))), CDbl(Trim(CStr(popBorderColor.Item(SettingsReader.GetFlag(152992))))), CDbl(Trim(CStr(popBorderColor.Item(SettingsReader.GetFlag(152996))))))
                    End If

                    If Trim(strBorderStylePiped) <> "" Then
                        Dim popBorderStyle As New ArrayList
                        jnQuickPDFGetCommands(strBorderStylePiped, ResourceStrings.GetString(1301), popBorderStyle)
                        report.SetFormFieldBorderStyle(intFieldIndex, CDbl(Trim(CStr(popBorderStyle.Item(SettingsReader.GetFlag(153004))))), CInt(Trim(CStr(popBorderStyle.Item(SettingsReader.GetFlag(153008))))), CDbl(Trim(CStr(popBorderStyle.Item(SettingsReader.GetFlag(153012))))), CDbl(Trim(CStr(popBorderStyle.Item(SettingsReader.GetFlag(153016))))))
                    End If

                    If Trim(strColorForegroundPipedRGB) <> "" Then
                        Dim popColorForegroundPipedRGB As New ArrayList
                        jnQuickPDFGetCommands(strColorForegroundPipedRGB, ResourceStrings.GetString(1301), popColorForegroundPipedRGB)
                        report.SetFormFieldTextColor(intFieldIndex, CDbl(Trim(CStr(popColorForegroundPipedRGB.Item(SettingsReader.GetFlag(153024))))), CDbl(Trim(CStr(popColorForegroundPipedRGB.Item(SettingsReader.GetFlag(153028))))), CDbl(Trim(CStr(popColorForegroundPipedRGB.Item(SettingsReader.GetFlag(153032))))))
                    End If

                    If Trim(strColorBackgroundPipedRGB) <> "" Then
                        Dim popColorBackgroundPipedRGB As New ArrayList
                        jnQuickPDFGetCommands(strColorBackgroundPipedRGB, ResourceStrings.GetString(1301), popColorBackgroundPipedRGB)
                        report.SetFormFieldBackgroundColor(intFieldIndex, CDbl(Trim(CStr(popColorBackgroundPipedRGB.Item(SettingsReader.GetFlag(153040))))), CDbl(Trim(CStr(popColorBackgroundPipedRGB.Item(SettingsReader.GetFlag(153044))))), CDbl(Trim(CStr(popColorBackgroundPipedRGB.Item(SettingsReader.GetFlag(153048))))))
                    End If

                    ' The current value is set last, from a fixed index in popValues.
                    report.SetFormFieldValue(intFieldIndex, Trim(CStr(popValues.Item(SettingsReader.GetFlag(153052)))))

                Case 6

                    ' This case creates a field with bounds, font and colours but sets no value,
                    ' caption or items.
                    intFieldIndex = report.NewFormField(strFieldName, intFieldType)
                    report.SetFormFieldBounds(intFieldIndex, intLeft, intTop, intWidth, intHeight)

                    If strFontName <> "" Then
                        intFontID = report.AddTrueTypeFont(strFontName, SettingsReader.GetFlag(153060))
                        intFormFontID = report.AddFormFont(intFontID)
                        report.SetFormFieldFont(intFieldIndex, intFormFontID)
                    End If

                    If intFontSize <> 0 Then report.SetFormFieldTextSize(intFieldIndex, intFontSize)

                    If Trim(strBorderColorPipedRGB) <> "" Then
                        Dim popBorderColor As New ArrayList
                        jnQuickPDFGetCommands(strBorderColorPipedRGB, ResourceStrings.GetString(1301), popBorderColor)
                        report.SetFormFieldBorderColor(intFieldIndex, CDbl(Trim(CStr(popBorderColor.Item(SettingsReader.GetFlag(153068))))), CDbl(Trim(CStr(popBorderColor.Item(SettingsReader.GetFlag(153072))))), CDbl(Trim(CStr(popBorderColor.Item(SettingsReader.GetFlag(153076))))))
                    End If

                    If Trim(strBorderStylePiped) <> "" Then
                        Dim popBorderStyle As New ArrayList
                        jnQuickPDFGetCommands(strBorderStylePiped, ResourceStrings.GetString(1301), popBorderStyle)
                        report.SetFormFieldBorderStyle(intFieldIndex, CDbl(Trim(CStr(popBorderStyle.Item(SettingsReader.GetFlag(153084))))), CInt(Trim(CStr(popBorderStyle.Item(SettingsReader.GetFlag(153088))))), CDbl(Trim(CStr(popBorderStyle.Item(SettingsReader.GetFlag(153092))))), CDbl(Trim(CStr(popBorderStyle.Item(SettingsReader.GetFlag(153096))))))
                    End If

                    If Trim(strColorForegroundPipedRGB) <> "" Then
                        Dim popColorForegroundPipedRGB As New ArrayList
                        jnQuickPDFGetCommands(strColorForegroundPipedRGB, ResourceStrings.GetString(1301), popColorForegroundPipedRGB)
                        report.SetFormFieldTextColor(intFieldIndex, CDbl(Trim(CStr(popColorForegroundPipedRGB.Item(SettingsReader.GetFlag(153104))))), CDbl(Trim(CStr(popColorForegroundPipedRGB.Item(SettingsReader.GetFlag(153108))))), CDbl(Trim(CStr(popColorForegroundPipedRGB.Item(SettingsReader.GetFlag(153112))))))
                    End If

                    If Trim(strColorBackgroundPipedRGB) <> "" Then
                        Dim popColorBackgroundPipedRGB As New ArrayList
                        jnQuickPDFGetCommands(strColorBackgroundPipedRGB, ResourceStrings.GetString(1301), popColorBackgroundPipedRGB)
                        report.SetFormFieldBackgroundColor(intFieldIndex, CDbl(Trim(CStr(popColorBackgroundPipedRGB.Item(SettingsReader.GetFlag(153120))))), CDbl(Trim(CStr(popColorBackgroundPipedRGB.Item(SettingsReader.GetFlag(153124))))), CDbl(Trim(CStr(popColorBackgroundPipedRGB.Item(SettingsReader.GetFlag(153128))))))
                    End If

                ' This case label is read from settings at run time, which VB allows in Select
                ' Case.
                Case SettingsReader.GetFlag(152344)

                    ' strValueOrPipedValues is used as an image file path, and strStyle is passed
                    ' to the library as an integer option. DrawImage then places the loaded image
                    ' in the given rectangle.
                    report.AddImageFromFile(strValueOrPipedValues, CInt(strStyle))
                    report.DrawImage(intLeft, intTop, intWidth, intHeight)

            End Select

            ' The result is written to the temporary file, never directly to the input. A failure
            ' before this point therefore leaves the original file untouched.
            report.SaveToFile(strTempFileName)

        Else
            ' If unlocking or loading fails, the function returns False and nothing is saved. The
            ' copy step below is then skipped.
            jnCreatePDFFormField = False
        End If

        ' The library reference is dropped before the copy, so the copy step no longer holds a
        ' reference to the loaded document.
        report = Nothing

        ' The copy is attempted only while the result is still true. A failed copy replaces the
        ' result with a value from settings, and the third argument of jnCopyFile also comes from
        ' settings.
        If jnCreatePDFFormField AndAlso Not jnCopyFile(strTempFileName, strInputFileName, SettingsReader.GetFlag(153132) <> 0) Then
            jnCreatePDFFormField = SettingsReader.GetFlag(153136) <> 0
        End If

        Finally
        ' The temporary file is deleted on success, on failure and when an exception is thrown,
        ' because it was created on disk at the start.
        jnDeleteFile(strTempFileName)
        End Try

    End Function

End Module
