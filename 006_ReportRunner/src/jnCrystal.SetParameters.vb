' Applies caller-supplied text values to the parameter fields of a Crystal Reports document before
' it runs. jnSetReportParameters first has frmReportParameters fill the module-level
' cryParameterFieldsUsedOnReport list. It then walks every parameter definition of the report and
' skips those not in that list. For each kept parameter it works out the value kind, reads the
' matching entry of the passed ArrayList, records it in a numbered ReportRunner slot, expands
' tokens, converts the text into discrete, multiple or range values and applies them as the
' field's current values, with the jn helper routines doing the text splitting, cleaning and
' formatting.
Partial Module jnCrystal


#Region "Parameters"


    ''' <summary>
    ''' Returns True once every definition has been visited. Returns False when a conversion or
    ''' ApplyCurrentValues throws, or when token replacement returns text equal to the literal it is
    ''' checked against. Parameters applied before a False return keep their new values.
    ''' cryRpt_ByRef must already have a loaded report, because its FileName goes to the form and
    ''' its DataDefinition is read. pParameterArray is indexed by position in the used-on-report
    ''' list, not by position among all definitions.
    ''' </summary>
    Public Function jnSetReportParameters(ByRef cryRpt_ByRef As CrystalDecisions.CrystalReports.Engine.ReportDocument, pParameterArray As ArrayList) As Boolean

        ' Kind label chosen per parameter, such as "StringMulti" or "DateRange"; it drives the
        ' conversion Select Case further down.
        Dim strParmKind As String
        ' Value text for the current parameter: trimmed, possibly remapped by the marker checks,
        ' then token-expanded before conversion.
        Dim strThisValue As String
        ' Holds one segment (start or end) of a DateTimeRange value while that segment is split
        ' again into date and time fields.
        Dim strParmX As String = ""
        ' Date part being normalised for DateTime and DateTimeRange values, reused for the start
        ' and then the end.
        Dim strValueX As String = ""
        ' Time part built from fields 2 and 3 of a date-time segment; set to a literal when
        ' building it throws.
        Dim strOut_CRParm As String = ""
        ' Zero-based index over all parameter definitions; it also appears in the error message
        ' when a parameter fails.
        Dim lngParm As Integer = 0
        Dim cryParmDefs As CrystalDecisions.CrystalReports.Engine.ParameterFieldDefinitions
        Dim cryParmDef As CrystalDecisions.CrystalReports.Engine.ParameterFieldDefinition
        ' Replaced for each parameter by that definition's DefaultValues object, which is then
        ' cleared and refilled before being applied.
        Dim cryParmValues As New CrystalDecisions.Shared.ParameterValues
        ' Single-value holder shared across parameters; the multiple-value loops swap in a fresh
        ' instance after each Add so every added entry is its own object.
        Dim cryDiscreteValue As New CrystalDecisions.Shared.ParameterDiscreteValue
        ' Range holder reused for every range parameter; its start and end are overwritten each
        ' time before being added.
        Dim cryRangeValue As New CrystalDecisions.Shared.ParameterRangeValue


        ' --- get parameter fields for defined report
        cryParmDefs = cryRpt_ByRef.DataDefinition.ParameterFields

        ' --- load report parameters used on the report
        cryParameterFieldsUsedOnReport = Nothing
        ' cryParameterFieldsUsedOnReport was reset to Nothing just above, so the list used below
        ' comes only from the load call on this form; the flag and the report's file name are set
        ' on the form before that call.
        frmReportParameters.bLoadParameterFieldsUsedOnReportOnly = True
        frmReportParameters.strParameterPassedReportName = cJNS.jnNull(cryRpt_ByRef.FileName)
        ' After this call cryParameterFieldsUsedOnReport must hold a list, since its Count and
        ' items are read below with no Nothing check; if it stayed Nothing, the Count read would
        ' throw a NullReferenceException.
        frmReportParameters.jnSetCrystal_ReportParameter_LoadReportParametersUsedOnReportOnly()
        ' The form is closed and disposed right after loading; only the module-level list is kept.
        frmReportParameters.Close()
        frmReportParameters.Dispose()

        ' Shows the total number of parameter definitions, before any are filtered out.
        gMessageBox_Show("cryParmDefs" & cryParmDefs.Count.ToString())
        ' Shows how many definitions the form found in use, for comparison with the total above.
        gMessageBox_Show("cryParmDefs_UsedOnReport" & cryParameterFieldsUsedOnReport.Count.ToString())

        ' ---------- loop on all report parameters and load them for use in filling the report
        For lngParm = 0 To cryParmDefs.Count - 1
            gMessageBox_Show("loop")


            ' Definitions are taken by position; each one is matched against the in-use list
            ' before anything is set.
            cryParmDef = cryParmDefs.Item(lngParm)

            ' Reset for each definition so a match found for an earlier definition cannot carry
            ' over.
            Dim bParameterFoundOnReport_Original As Boolean = False
            ' i is declared outside the search loop because after Exit For it keeps the matched
            ' position, which later picks the value from pParameterArray and the ReportRunner
            ' slot. For example, if the definition matches the third in-use entry, i is 2, so
            ' pParameterArray(2) is read and stored in vParm3.
            Dim i As Integer = 0
            Dim strParmType As String
            For i = 0 To cryParameterFieldsUsedOnReport.Count - 1

                ' The key joins report name and parameter name, so a parameter with the same name
                ' under a different ReportName does not match.
                If cryParmDef.ReportName & cryParmDef.ParameterFieldName = cryParameterFieldsUsedOnReport.Item(i).ReportName & cryParameterFieldsUsedOnReport.Item(i).ParameterFieldName Then
                    bParameterFoundOnReport_Original = True
                    Exit For
                End If
            Next i

            ' Unmatched definitions are only reported: no value is read for them and their current
            ' values are not touched.
            If Not (bParameterFoundOnReport_Original) Then
                gMessageBox_Show("Parameter " & cryParmDef.ParameterFieldName & " was not found on report " & cryParmDef.ReportName & " and will not be added.")

            Else
                ' Value kinds not tested below keep "Unknown", which reaches the Case Else branch
                ' and only shows a message.
                strParmType = "Unknown"

                ' --- work out the kind of value the parameter takes
                If cryParmDef.ParameterValueKind = CrystalDecisions.Shared.ParameterValueKind.StringParameter Then
                    ' Range is tested before multiple values, so a string parameter that is both a
                    ' range and multi-value is treated as "StringRange".
                    If cryParmDef.DiscreteOrRangeKind = CrystalDecisions.Shared.DiscreteOrRangeKind.RangeValue Then
                        strParmType = "StringRange"
                    ElseIf cryParmDef.EnableAllowMultipleValue Then
                        strParmType = "StringMulti"
                    Else
                        strParmType = "String"
                    End If
                ElseIf cryParmDef.ParameterValueKind = CrystalDecisions.Shared.ParameterValueKind.DateParameter Then
                    ' Date parameters have no multi-value branch; one that allows multiple values
                    ' is still handled as a single date or a range.
                    If cryParmDef.DiscreteOrRangeKind = CrystalDecisions.Shared.DiscreteOrRangeKind.RangeValue Then
                        strParmType = "DateRange"
                    Else
                        strParmType = "Date"
                    End If
                ElseIf cryParmDef.ParameterValueKind = CrystalDecisions.Shared.ParameterValueKind.DateTimeParameter Then
                    ' Same split for date-time parameters: range or single, with no multi-value
                    ' case.
                    If cryParmDef.DiscreteOrRangeKind = CrystalDecisions.Shared.DiscreteOrRangeKind.RangeValue Then
                        strParmType = "DateTimeRange"
                    Else
                        strParmType = "DateTime"
                    End If
                ElseIf cryParmDef.ParameterValueKind = CrystalDecisions.Shared.ParameterValueKind.NumberParameter Then
                    ' Number parameters follow the string order: range first, then multiple
                    ' values, then single.
                    If cryParmDef.DiscreteOrRangeKind = CrystalDecisions.Shared.DiscreteOrRangeKind.RangeValue Then
                        strParmType = "NumberRange"
                    ElseIf cryParmDef.EnableAllowMultipleValue Then
                        strParmType = "NumberMulti"
                    Else
                        strParmType = "Number"
                    End If
                ElseIf cryParmDef.ParameterValueKind = CrystalDecisions.Shared.ParameterValueKind.CurrencyParameter Then
                    ' Currency and Boolean are always handled as single discrete values, whatever
                    ' their range or multi-value settings.
                    strParmType = "Currency"
                ElseIf cryParmDef.ParameterValueKind = CrystalDecisions.Shared.ParameterValueKind.BooleanParameter Then
                    strParmType = "Boolean"
                End If
                strParmKind = strParmType

                gMessageBox_Show("ParameterFieldName" & cryParmDef.ParameterFieldName)
                gMessageBox_Show("cryParmDef.ParameterValueKind" & strParmKind)

                ' The definition's DefaultValues collection object is taken here and cleared
                ' inside the Try block, so what is applied holds only the values built below.
                cryParmValues = cryParmDef.DefaultValues

                ' A parameter name whose first three characters, upper-cased, match the literal is
                ' only reported; no value is read, stored or applied for it.
                If UCase(Left(cryParmDef.ParameterFieldName, 3)) = UCase("") Then
                    gMessageBox_Show("")

                Else
                    ' --- get the value passed for this parameter
                    strThisValue = Trim(CStr(pParameterArray(i)))

                    ' The value was read just above at index i. If pParameterArray has fewer than
                    ' i+1 entries, that read throws outside the Try, so the exception leaves the
                    ' function instead of producing False. A match on either of the two literal
                    ' markers here triggers the settings-dependent handling below.
                    If UCase(strThisValue) = UCase("") Or UCase(strThisValue) = UCase("") Then
                        ' Only the first marker gets an extra message before the settings check.
                        If UCase(strThisValue) = UCase("") Then
                            gMessageBox_Show("")
                        End If
                        ' The gCrystalSP4OrLater setting decides what happens to a marker value.
                        ' When it is set, the value is replaced by a literal and processing
                        ' continues. When it is not set, the parameter is skipped.
                        If My.Settings.gCrystalSP4OrLater Then
                            strThisValue = ""
                            gMessageBox_Show("")
                        Else
                            gMessageBox_Show("")
                            ' Continue For moves to the next definition, so this parameter gets no
                            ' ReportRunner slot and keeps whatever current values it already had.
                            Continue For
                        End If
                    End If

                    ' These marker checks only show messages; the value passes through unchanged.
                    If UCase(strThisValue) = UCase("") Then
                        gMessageBox_Show("")
                    End If

                    If UCase(strThisValue) = UCase("") Then
                        gMessageBox_Show("")
                    End If

                    gMessageBox_Show("" & strThisValue)

                    ' --- keep the value for the task
                    Select Case i + 1
                        ' Slots are one-based: position i+1 selects vParm1 to vParm30, so only the
                        ' first 30 positions are recorded. The stored text is taken before token
                        ' replacement, so the slots keep the unexpanded tokens.
                        Case 1
                            ReportRunner.vParm1 = strThisValue
                        Case 2
                            ReportRunner.vParm2 = strThisValue
                        Case 3
                            ReportRunner.vParm3 = strThisValue
                        Case 4
                            ReportRunner.vParm4 = strThisValue
                        Case 5
                            ReportRunner.vParm5 = strThisValue
                        Case 6
                            ReportRunner.vParm6 = strThisValue
                        Case 7
                            ReportRunner.vParm7 = strThisValue
                        Case 8
                            ReportRunner.vParm8 = strThisValue
                        Case 9
                            ReportRunner.vParm9 = strThisValue
                        Case 10
                            ReportRunner.vParm10 = strThisValue
                        Case 11
                            ReportRunner.vParm11 = strThisValue
                        Case 12
                            ReportRunner.vParm12 = strThisValue
                        Case 13
                            ReportRunner.vParm13 = strThisValue
                        Case 14
                            ReportRunner.vParm14 = strThisValue
                        Case 15
                            ReportRunner.vParm15 = strThisValue
                        Case 16
                            ReportRunner.vParm16 = strThisValue
                        Case 17
                            ReportRunner.vParm17 = strThisValue
                        Case 18
                            ReportRunner.vParm18 = strThisValue
                        Case 19
                            ReportRunner.vParm19 = strThisValue
                        Case 20
                            ReportRunner.vParm20 = strThisValue
                        Case 21
                            ReportRunner.vParm21 = strThisValue
                        Case 22
                            ReportRunner.vParm22 = strThisValue
                        Case 23
                            ReportRunner.vParm23 = strThisValue
                        Case 24
                            ReportRunner.vParm24 = strThisValue
                        Case 25
                            ReportRunner.vParm25 = strThisValue
                        Case 26
                            ReportRunner.vParm26 = strThisValue
                        Case 27
                            ReportRunner.vParm27 = strThisValue
                        Case 28
                            ReportRunner.vParm28 = strThisValue
                        Case 29
                            ReportRunner.vParm29 = strThisValue
                        Case 30
                            ReportRunner.vParm30 = strThisValue
                    End Select

                    ' When the text contains the literal, jnReplaceParameterTokens expands it
                    ' before conversion; this call sits outside the Try, so its own exceptions are
                    ' not caught here.
                    If strThisValue.Contains("") Then
                        gMessageBox_Show("" & strThisValue)
                        strThisValue = jnReplaceParameterTokens(strThisValue)
                        ' A replaced result equal to the literal counts as failure: the function
                        ' returns False and later definitions are not processed.
                        If strThisValue = "" Then
                            gMessageBox_Show("")
                            Return False
                        End If
                        gMessageBox_Show("" & strThisValue)
                    End If

                    ' Any exception from CBool, CDbl, CDec, CDate, DateTime.Parse or
                    ' ApplyCurrentValues is caught below and turns into a False result with a
                    ' message.
                    Try
                        ' ---------- ADD THE VALUES TO THE PARAMETER FIELD
                        cryParmValues.Clear()

                        ' Each kind first compares the value against three literal markers, mapped
                        ' in order to the VariantType.Null enum member, DBNull.Value and Nothing;
                        ' the text is converted only when none of them match.
                        Select Case strParmKind
                            ' Boolean text goes through CBool, so text such as "True", "false" or
                            ' a number such as "0" is accepted, and other text throws
                            ' InvalidCastException.
                            Case "Boolean"
                                If UCase(strThisValue) = UCase("") Then
                                    ' VariantType.Null is an enum member, so the holder receives
                                    ' that enum value rather than a null reference.
                                    cryDiscreteValue.Value = VariantType.Null
                                    cryParmValues.Add(cryDiscreteValue)
                                ElseIf UCase(strThisValue) = UCase("") Then
                                    cryDiscreteValue.Value = System.DBNull.Value
                                    cryParmValues.Add(cryDiscreteValue)
                                ElseIf UCase(strThisValue) = UCase("") Then
                                    cryDiscreteValue.Value = Nothing
                                    cryParmValues.Add(cryDiscreteValue)
                                Else
                                    cryDiscreteValue.Value = CBool(strThisValue)
                                    cryParmValues.Add(cryDiscreteValue)
                                End If

                            Case "String"
                                If UCase(strThisValue) = UCase("") Then
                                    cryDiscreteValue.Value = VariantType.Null
                                    cryParmValues.Add(cryDiscreteValue)
                                ElseIf UCase(strThisValue) = UCase("") Then
                                    cryDiscreteValue.Value = System.DBNull.Value
                                    cryParmValues.Add(cryDiscreteValue)
                                ElseIf UCase(strThisValue) = UCase("") Then
                                    cryDiscreteValue.Value = Nothing
                                    cryParmValues.Add(cryDiscreteValue)
                                Else
                                    ' String values are cleaned by jnCleanValue and trimmed; then
                                    ' jnFormatValue's output replaces the cleaned text in the same
                                    ' holder.
                                    cryDiscreteValue.Value = Trim(jnCleanValue(strThisValue))
                                    cryDiscreteValue.Value = jnFormatValue(CStr(cryDiscreteValue.Value))
                                    cryParmValues.Add(cryDiscreteValue)
                                End If

                            Case "StringMulti"
                                If UCase(strThisValue) = UCase("") Then
                                    cryDiscreteValue.Value = VariantType.Null
                                    cryParmValues.Add(cryDiscreteValue)
                                ElseIf UCase(strThisValue) = UCase("") Then
                                    cryDiscreteValue.Value = System.DBNull.Value
                                    cryParmValues.Add(cryDiscreteValue)
                                ElseIf UCase(strThisValue) = UCase("") Then
                                    cryDiscreteValue.Value = Nothing
                                    cryParmValues.Add(cryDiscreteValue)
                                ElseIf jnFieldCount(strThisValue, "") <= 1 Then
                                    cryDiscreteValue.Value = Trim(jnCleanValue(strThisValue))
                                    cryDiscreteValue.Value = jnFormatValue(CStr(cryDiscreteValue.Value))
                                    cryParmValues.Add(cryDiscreteValue)
                                Else
                                    ' For example, text with three separated fields adds three
                                    ' discrete values for fields 1, 2 and 3 in that order, each
                                    ' cleaned, trimmed and formatted.
                                    For lngValue As Integer = 1 To jnFieldCount(strThisValue, "")
                                        cryDiscreteValue.Value = Trim(jnCleanValue(jnParseField(strThisValue, lngValue, "")))
                                        cryDiscreteValue.Value = jnFormatValue(CStr(cryDiscreteValue.Value))
                                        cryParmValues.Add(cryDiscreteValue)
                                        ' A new holder is created after each Add; otherwise the
                                        ' collection would hold the same object several times, all
                                        ' showing the last field's value.
                                        cryDiscreteValue = Nothing
                                        cryDiscreteValue = New CrystalDecisions.Shared.ParameterDiscreteValue
                                    Next
                                End If

                            Case "StringRange"
                                If UCase(strThisValue) = UCase("") Then
                                    ' Each marker sets both ends of the range to the same
                                    ' null-like value.
                                    cryRangeValue.StartValue = VariantType.Null
                                    cryRangeValue.EndValue = VariantType.Null
                                    cryParmValues.Add(cryRangeValue)
                                ElseIf UCase(strThisValue) = UCase("") Then
                                    cryRangeValue.StartValue = System.DBNull.Value
                                    cryRangeValue.EndValue = System.DBNull.Value
                                    cryParmValues.Add(cryRangeValue)
                                ElseIf UCase(strThisValue) = UCase("") Then
                                    cryRangeValue.StartValue = Nothing
                                    cryRangeValue.EndValue = Nothing
                                    cryParmValues.Add(cryRangeValue)
                                Else
                                    ' Field 1 becomes the range start and field 2 the end; any
                                    ' fields after the second are ignored.
                                    cryRangeValue.StartValue = Trim(jnCleanValue(jnParseField(strThisValue, 1, "")))
                                    cryRangeValue.StartValue = jnFormatValue(CStr(cryRangeValue.StartValue))
                                    cryRangeValue.EndValue = Trim(jnCleanValue(jnParseField(strThisValue, 2, "")))
                                    cryRangeValue.EndValue = jnFormatValue(CStr(cryRangeValue.EndValue))
                                    cryParmValues.Add(cryRangeValue)
                                End If

                            Case "Number"
                                If UCase(strThisValue) = UCase("") Then
                                    cryDiscreteValue.Value = VariantType.Null
                                    cryParmValues.Add(cryDiscreteValue)
                                ElseIf UCase(strThisValue) = UCase("") Then
                                    cryDiscreteValue.Value = System.DBNull.Value
                                    cryParmValues.Add(cryDiscreteValue)
                                ElseIf UCase(strThisValue) = UCase("") Then
                                    cryDiscreteValue.Value = Nothing
                                    cryParmValues.Add(cryDiscreteValue)
                                Else
                                    ' CDbl uses the current culture, so "12.5" gives 12.5 where
                                    ' the decimal separator is a period; text it cannot parse
                                    ' throws and is caught below.
                                    cryDiscreteValue.Value = CDbl(strThisValue)
                                    cryParmValues.Add(cryDiscreteValue)
                                End If

                            Case "NumberMulti"
                                If UCase(strThisValue) = UCase("") Then
                                    cryDiscreteValue.Value = VariantType.Null
                                    cryParmValues.Add(cryDiscreteValue)
                                ElseIf UCase(strThisValue) = UCase("") Then
                                    cryDiscreteValue.Value = System.DBNull.Value
                                    cryParmValues.Add(cryDiscreteValue)
                                ElseIf UCase(strThisValue) = UCase("") Then
                                    cryDiscreteValue.Value = Nothing
                                    cryParmValues.Add(cryDiscreteValue)
                                ElseIf jnFieldCount(strThisValue, "") <= 1 Then
                                    ' A single value here is cleaned before CDbl, unlike the plain
                                    ' Number kind, which converts the raw text.
                                    cryDiscreteValue.Value = CDbl(jnCleanValue(strThisValue))
                                    cryParmValues.Add(cryDiscreteValue)
                                Else
                                    For lngValue As Integer = 1 To jnFieldCount(strThisValue, "")
                                        ' Each field is cleaned and converted to Double, with a
                                        ' fresh holder after each Add for the same reason as the
                                        ' string loop.
                                        cryDiscreteValue.Value = CDbl(jnCleanValue(jnParseField(strThisValue, lngValue, "")))
                                        cryParmValues.Add(cryDiscreteValue)
                                        cryDiscreteValue = Nothing
                                        cryDiscreteValue = New CrystalDecisions.Shared.ParameterDiscreteValue
                                    Next
                                End If

                            Case "NumberRange"
                                If UCase(strThisValue) = UCase("") Then
                                    cryRangeValue.StartValue = VariantType.Null
                                    cryRangeValue.EndValue = VariantType.Null
                                    cryParmValues.Add(cryRangeValue)
                                ElseIf UCase(strThisValue) = UCase("") Then
                                    cryRangeValue.StartValue = System.DBNull.Value
                                    cryRangeValue.EndValue = System.DBNull.Value
                                    cryParmValues.Add(cryRangeValue)
                                ElseIf UCase(strThisValue) = UCase("") Then
                                    cryRangeValue.StartValue = Nothing
                                    cryRangeValue.EndValue = Nothing
                                    cryParmValues.Add(cryRangeValue)
                                Else
                                    ' Number range ends are converted from the raw fields without
                                    ' jnCleanValue or Trim.
                                    cryRangeValue.StartValue = CDbl(jnParseField(strThisValue, 1, ""))
                                    cryRangeValue.EndValue = CDbl(jnParseField(strThisValue, 2, ""))
                                    cryParmValues.Add(cryRangeValue)
                                End If

                            Case "Currency"
                                If UCase(strThisValue) = UCase("") Then
                                    cryDiscreteValue.Value = VariantType.Null
                                    cryParmValues.Add(cryDiscreteValue)
                                ElseIf UCase(strThisValue) = UCase("") Then
                                    cryDiscreteValue.Value = System.DBNull.Value
                                    cryParmValues.Add(cryDiscreteValue)
                                ElseIf UCase(strThisValue) = UCase("") Then
                                    cryDiscreteValue.Value = Nothing
                                    cryParmValues.Add(cryDiscreteValue)
                                Else
                                    ' Currency text is converted to Decimal with CDec; text it
                                    ' cannot parse throws and is caught below.
                                    cryDiscreteValue.Value = CDec(strThisValue)
                                    cryParmValues.Add(cryDiscreteValue)
                                End If

                            Case "Date"
                                If UCase(strThisValue) = UCase("") Then
                                    cryDiscreteValue.Value = VariantType.Null
                                    cryParmValues.Add(cryDiscreteValue)
                                ElseIf UCase(strThisValue) = UCase("") Then
                                    cryDiscreteValue.Value = System.DBNull.Value
                                    cryParmValues.Add(cryDiscreteValue)
                                ElseIf UCase(strThisValue) = UCase("") Then
                                    cryDiscreteValue.Value = Nothing
                                    cryParmValues.Add(cryDiscreteValue)
                                Else
                                    ' jnFormatDate normalises the text before CDate turns it into
                                    ' a Date.
                                    cryDiscreteValue.Value = CDate(jnFormatDate(strThisValue))
                                    cryParmValues.Add(cryDiscreteValue)
                                End If

                            Case "DateRange"
                                If UCase(strThisValue) = UCase("") Then
                                    cryRangeValue.StartValue = VariantType.Null
                                    cryRangeValue.EndValue = VariantType.Null
                                    cryParmValues.Add(cryRangeValue)
                                ElseIf UCase(strThisValue) = UCase("") Then
                                    cryRangeValue.StartValue = System.DBNull.Value
                                    cryRangeValue.EndValue = System.DBNull.Value
                                    cryParmValues.Add(cryRangeValue)
                                ElseIf UCase(strThisValue) = UCase("") Then
                                    cryRangeValue.StartValue = Nothing
                                    cryRangeValue.EndValue = Nothing
                                    cryParmValues.Add(cryRangeValue)
                                Else
                                    ' Both range ends go through jnFormatDate and then CDate,
                                    ' field 1 as the start and field 2 as the end.
                                    cryRangeValue.StartValue = CDate(jnFormatDate(jnParseField(strThisValue, 1, "")))
                                    cryRangeValue.EndValue = CDate(jnFormatDate(jnParseField(strThisValue, 2, "")))
                                    cryParmValues.Add(cryRangeValue)
                                End If

                            Case "DateTime"
                                If UCase(strThisValue) = UCase("") Then
                                    cryDiscreteValue.Value = VariantType.Null
                                    cryParmValues.Add(cryDiscreteValue)
                                ElseIf UCase(strThisValue) = UCase("") Then
                                    cryDiscreteValue.Value = System.DBNull.Value
                                    cryParmValues.Add(cryDiscreteValue)
                                ElseIf UCase(strThisValue) = UCase("") Then
                                    cryDiscreteValue.Value = Nothing
                                    cryParmValues.Add(cryDiscreteValue)
                                Else
                                    ' For DateTime, field 1 holds the date, and fields 2 and 3 are
                                    ' joined with a literal to form the time part.
                                    strValueX = jnFormatDate(jnParseField(strThisValue, 1, ""))
                                    ' If building the time part throws, a message is shown and the
                                    ' time part becomes a literal, so the parse below still runs
                                    ' on the date part.
                                    Try
                                        strOut_CRParm = jnParseField(strThisValue, 2, "") & "" & jnParseField(strThisValue, 3, "")
                                    Catch ex As Exception
                                        gMessageBox_Show("")
                                        strOut_CRParm = ""
                                    End Try
                                    ' The date is turned back into text with ToShortDateString,
                                    ' which uses the current culture, the same culture
                                    ' DateTime.Parse uses next.
                                    strValueX = CDate(strValueX).ToShortDateString()
                                    ' Date text, a literal and the time text are joined and parsed
                                    ' into one DateTime value.
                                    cryDiscreteValue.Value = DateTime.Parse(strValueX & "" & strOut_CRParm)
                                    cryParmValues.Add(cryDiscreteValue)
                                End If

                            Case "DateTimeRange"
                                If UCase(strThisValue) = UCase("") Then
                                    cryRangeValue.StartValue = VariantType.Null
                                    cryRangeValue.EndValue = VariantType.Null
                                    cryParmValues.Add(cryRangeValue)
                                ElseIf UCase(strThisValue) = UCase("") Then
                                    cryRangeValue.StartValue = System.DBNull.Value
                                    cryRangeValue.EndValue = System.DBNull.Value
                                    cryParmValues.Add(cryRangeValue)
                                ElseIf UCase(strThisValue) = UCase("") Then
                                    cryRangeValue.StartValue = Nothing
                                    cryRangeValue.EndValue = Nothing
                                    cryParmValues.Add(cryRangeValue)
                                Else
                                    ' --- range start
                                    strParmX = jnParseField(strThisValue, 1, "")
                                    ' The value is split twice. Field 1 of the whole value is the
                                    ' start segment and field 2 the end segment, and each segment
                                    ' is split again into date and time fields the same way as the
                                    ' DateTime kind.
                                    strValueX = jnFormatDate(jnParseField(strParmX, 1, ""))
                                    Try
                                        strOut_CRParm = jnParseField(strParmX, 2, "") & "" & jnParseField(strParmX, 3, "")
                                    Catch ex As Exception
                                        gMessageBox_Show("")
                                        strOut_CRParm = ""
                                    End Try
                                    strValueX = CDate(strValueX).ToShortDateString()
                                    ' The start is complete here, but the range is not added until
                                    ' the end is also built.
                                    cryRangeValue.StartValue = DateTime.Parse(strValueX & "" & strOut_CRParm)

                                    ' --- range end
                                    strParmX = jnParseField(strThisValue, 2, "")
                                    ' The end segment repeats the same steps; strValueX and
                                    ' strOut_CRParm are overwritten, so none of the start's parts
                                    ' are reused.
                                    strValueX = jnFormatDate(jnParseField(strParmX, 1, ""))
                                    Try
                                        strOut_CRParm = jnParseField(strParmX, 2, "") & "" & jnParseField(strParmX, 3, "")
                                    Catch ex As Exception
                                        gMessageBox_Show("")
                                        strOut_CRParm = ""
                                    End Try
                                    strValueX = CDate(strValueX).ToShortDateString()
                                    cryRangeValue.EndValue = DateTime.Parse(strValueX & "" & strOut_CRParm)
                                    ' The range is added only after both ends parse, so a failure
                                    ' in either end skips the Add and goes to the Catch.
                                    cryParmValues.Add(cryRangeValue)
                                End If

                            Case Else
                                ' An unknown kind only shows a message; the cleared collection is
                                ' still applied below, leaving the definition with no current
                                ' values.
                                gMessageBox_Show("" & strParmKind)

                        End Select

                        ' Writes the built collection as the definition's current values, which
                        ' the report uses when it runs.
                        cryParmDef.ApplyCurrentValues(cryParmValues)

                    Catch ex As Exception
                        ' Assigning to the function name sets the return value to False before
                        ' Exit Function.
                        jnSetReportParameters = False
                        ' The message includes the zero-based lngParm index and the exception
                        ' text.
                        gMessageBox_Show("" & lngParm & "" & ex.Message)
                        Exit Function
                    End Try

                End If

            End If

        Next

        ' Reached once every definition has been visited, including those skipped as not in use,
        ' by name prefix or by the marker setting.
        Return True

    End Function

#End Region

End Module
