' Turns a report expression into display text for a requested data type, returning the error
' prefix plus the exception message if any step throws. An expression that starts with the
' database start marker is split into a connection string and a query, run through jnClassSQL with
' retries, and the returned value is formatted by data type. Any other expression may first have
' tokens and then functions substituted, and is then evaluated by the shared scripting engine and
' formatted the same way. Option Compare Text makes the = and Select Case string comparisons below
' case-insensitive, but not the .NET StartsWith calls.
Option Compare Text

Partial Module jnFunctions


#Region "   Generic Routines"

    ''' <summary>
    ''' strDataType picks the output format; strName decides two things: names starting with the
    ''' group or page script prefix run the query as a non-query and return Number results
    ''' unconverted.
    ''' </summary>
    Public Function jnGetVBScriptEvaluationFromExpression(ByVal strDataType As String, ByVal strExpression As String, ByVal strName As String) As String

        Try

            Dim strValue As String = ""

            Dim iLoopCount As Integer = 0

            ' The counter is raised before each database attempt and retrying stops once it
            ' reaches 3. Starting at 0 on the command line gives three attempts (1, 2, 3);
            ' starting at 1 otherwise gives two (2, 3).
            If gbRunningCommandLine = False Then

                iLoopCount = 1

            End If

            If (strExpression & "").StartsWith(gcsCDatabaseStart) = True Then

                ' Connection string and query are pieces 1 and 2 of the expression as returned by
                ' jnString_Parse, using the end marker as delimiter, with the leftover markers
                ' removed and the text trimmed.
                Dim strConnectionString As String = Trim(jnString_Parse(strExpression & "", 1, gcsCDatabaseEnd).Replace(gcsCDatabaseStart, ""))
                Dim strQuery As String = Trim(jnString_Parse(strExpression & "", 2, gcsCDatabaseEnd).Replace(gcsCDatabaseEnd, ""))

' Retry target: each pass builds a fresh jnClassSQL from the same connection string and query.
handle_result:

                iLoopCount += 1

                Dim oSQL As New jnClassSQL

                oSQL._CommandQuery = strQuery
                oSQL._ConnectionString = strConnectionString

                If LCase(strName).StartsWith(LCase(gcsGroupScript)) = True Or LCase(strName).StartsWith(LCase(gcsPageScript)) = True Then

                    Call jnSQLExecuteNonQuery(oSQL)

                Else
                    Call jnSQLExecuteScalar(oSQL)

                End If

                ' Cleared here so the query text cannot be mistaken for a result after this point.
                strExpression = ""

                If oSQL._LastReturnCode = 0 Then

                    strExpression = oSQL._LastReturnValue

                    oSQL = Nothing

                    GoTo handle_return_value

                End If

                ' On failure the logged error text also becomes the value. If retries run out,
                ' that text goes on to formatting; a Date, Boolean or Number conversion of it
                ' would normally throw and come back through the Catch.
                Call jnLog_Write(gcsSuppressSQLErrors & oSQL._LastErrorMessage)

                strExpression = gcsSuppressSQLErrors & oSQL._LastErrorMessage

                oSQL = Nothing

                If iLoopCount >= 3 Then

                    GoTo handle_retry_failed

                Else

                    ' The pause before the next attempt is 3000 ms when SQL event rules are
                    ' active, otherwise 500 ms.
                    If gSQLEventRulesActive = True Then

                        Call jnLog_Write(gcsLogSQLRetrySlow)
                        Call jnTask_Pause(3000)

                    Else

                        Call jnLog_Write(gcsLogSQLRetryFast)
                        Call jnTask_Pause(500)

                    End If

                End If

                GoTo handle_result

handle_retry_failed:

                Call jnLog_Write(gcsLogSQLRetryFailed)

handle_return_value:

                ' A data type matching no case here falls through to the empty-string return after
                ' the Select.
                Select Case strDataType

                    Case gcsCString

                        Return jnCast_NotNull(strExpression)

                    Case gcsCDate

                        Return jnCast_NotNull(jnCast_xnDate_String(CDate(jnCast_NotNull(strExpression))))

                    Case gcsCDateTime

                        ' The time style is read from settings and compared in lower case. Any
                        ' unrecognised or empty value takes the default long-time branch.
                        Dim strTimeStyle As String = LCase(jnSettings_Read(gcsSettingsSection, gcsSettingsTimeStyle))

                        If strTimeStyle = LCase(gcsTimeStyleShort) Then

                            Call jnLog_Write(gcsLogTimeStyleShort)

                            strValue = jnCast_NotNull(jnCast_xnDate_String(CDate(jnCast_NotNull(strExpression)))) & gcsDateTimeSeparator & jnCast_NotNull(jnCast_xnTime_String(CDate(jnCast_NotNull(strExpression))))

                        ElseIf strTimeStyle = LCase(gcsTimeStyleCustom1) Then

                            Call jnLog_Write(gcsLogTimeStyleCustom1)

                            strValue = jnCast_NotNull(jnCast_xnDate_String(CDate(jnCast_NotNull(strExpression)))) & gcsDateTimeSeparator & jnCast_xnTime_Format(CDate(jnCast_NotNull(strExpression)), gcsTimeFormatCustom1)

                        ElseIf strTimeStyle = LCase(gcsTimeStyleCustom2) Then

                            Call jnLog_Write(gcsLogTimeStyleCustom2)

                            strValue = jnCast_NotNull(jnCast_xnDate_String(CDate(jnCast_NotNull(strExpression)))) & gcsDateTimeSeparator & jnCast_xnTime_Format(CDate(jnCast_NotNull(strExpression)), gcsTimeFormatCustom2)

                        Else

                            Call jnLog_Write(gcsLogTimeStyleDefault)

                            strValue = jnCast_NotNull(jnCast_xnDate_String(CDate(jnCast_NotNull(strExpression)))) & gcsDateTimeSeparator & jnCast_NotNull(jnCast_xnTime_LongString(CDate(jnCast_NotNull(strExpression))))

                        End If

                        Call jnLog_Write(gcsLogDateTimeResult & strValue)

                        Return strValue

                    Case gcsCBoolean

                        Return jnCast_xnBoolean_String(CBool(jnCast_NotNull(strExpression)))

                    Case gcsCNumber

                        ' Group and page script queries were run as non-queries, so their return
                        ' value is passed back as-is instead of through CLng.
                        If LCase(strName).StartsWith(LCase(gcsGroupScript)) = True Or LCase(strName).StartsWith(LCase(gcsPageScript)) = True Then

                            Return strExpression

                        End If

                        Return jnCast_xnNumber_String(CLng(jnCast_NotNull(strExpression)))

                    Case gcsCReference

                        ' An empty reference yields the empty marker. A non-empty one must begin
                        ' with the reference prefix (case-sensitive StartsWith) or it is replaced
                        ' by the invalid marker.
                        If strExpression <> "" Then

                            If strExpression.StartsWith(gcsReferencePrefix) = True Then

                                If Left(LCase(strExpression), Len(gcsReferencePrefix)) = LCase(gcsReferencePrefix) Then

                                    strExpression = strExpression

                                Else

                                    strExpression = gcsReferenceInvalid

                                End If

                            Else

                                strExpression = gcsReferenceInvalid

                            End If

                        Else

                            strExpression = gcsReferenceEmpty

                        End If

                        Return strExpression

                End Select

                Return ""

            End If

            ' Substitution happens only when the expression opens with the script token marker.
            ' Tokens are replaced before functions, so function text produced by a token is also
            ' processed.
            If LCase(strExpression).StartsWith(LCase(gcsScriptTokenStart)) = True Then

                strExpression = jnExpression_ReplaceTokens(strExpression)
                strExpression = jnExpression_ReplaceFunctions(strExpression)

            End If

            ' This Select has no Reference case, so on the scripting path a Reference or unknown
            ' type returns the empty string.
            Select Case strDataType

                Case gcsCString

                    Return CStr(jnScriptEngineEvaluate(gScriptingEngine, strExpression))

                Case gcsCDate

                    Return jnCast_NotNull(jnCast_xnDate_String(CDate(jnScriptEngineEvaluate(gScriptingEngine, strExpression))))

                Case gcsCDateTime

                    Dim strTimeStyle As String = LCase(jnSettings_Read(gcsSettingsSection, gcsSettingsTimeStyle))

                    If strTimeStyle = LCase(gcsTimeStyleShort) Then

                        Call jnLog_Write(gcsLogTimeStyleShort)

                        ' The expression is evaluated twice, once for the date part and once for
                        ' the time part, and the two results are joined with the date-time
                        ' separator.
                        strValue = jnCast_NotNull(jnCast_xnDate_String(CDate(jnScriptEngineEvaluate(gScriptingEngine, strExpression)))) & gcsDateTimeSeparator & jnCast_NotNull(jnCast_xnTime_String(CDate(jnScriptEngineEvaluate(gScriptingEngine, strExpression))))

                    ElseIf strTimeStyle = LCase(gcsTimeStyleCustom1) Then

                        Call jnLog_Write(gcsLogTimeStyleCustom1)

                        strValue = jnCast_NotNull(jnCast_xnDate_String(CDate(jnScriptEngineEvaluate(gScriptingEngine, strExpression)))) & gcsDateTimeSeparator & jnCast_xnTime_Format(CDate(jnScriptEngineEvaluate(gScriptingEngine, strExpression)), gcsTimeFormatCustom1)

                    ElseIf strTimeStyle = LCase(gcsTimeStyleCustom2) Then

                        Call jnLog_Write(gcsLogTimeStyleCustom2)

                        strValue = jnCast_NotNull(jnCast_xnDate_String(CDate(jnScriptEngineEvaluate(gScriptingEngine, strExpression)))) & gcsDateTimeSeparator & jnCast_xnTime_Format(CDate(jnScriptEngineEvaluate(gScriptingEngine, strExpression)), gcsTimeFormatCustom2)

                    Else

                        Call jnLog_Write(gcsLogTimeStyleDefault)

                        strValue = jnCast_NotNull(jnCast_xnDate_String(CDate(jnScriptEngineEvaluate(gScriptingEngine, strExpression)))) & gcsDateTimeSeparator & jnCast_NotNull(jnCast_xnTime_LongString(CDate(jnScriptEngineEvaluate(gScriptingEngine, strExpression))))

                    End If

                    Call jnLog_Write(gcsLogDateTimeResult & strValue)

                    Return strValue

                Case gcsCBoolean

                    ' The engine result is turned into text first, so CBool parses its string
                    ' form.
                    Return jnCast_xnBoolean_String(CBool(CStr(jnScriptEngineEvaluate(gScriptingEngine, strExpression))))

                Case gcsCNumber

                    ' CLng rounds any fractional text result to a whole number and throws if it is
                    ' out of Long range or not numeric.
                    Return jnCast_xnNumber_String(CLng(CStr(jnScriptEngineEvaluate(gScriptingEngine, strExpression))))

            End Select

            Return ""

        Catch ex As Exception

            ' Every failure, including failed casts and engine errors, is returned as text instead
            ' of being raised to the caller.
            Return gcsErrorPrefix & ex.Message

        End Try
    End Function

#End Region

End Module
