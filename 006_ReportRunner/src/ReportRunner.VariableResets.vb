' Clears the per-report global state between reports in a batch, pulls a named switch's value out
' of a command-line string, and sets the process exit code. jnClear_jnRRBatchOutputVariables is
' the main reset: its flag decides whether bursting values are cleared too, and it calls
' jnResetVUserVars for the vUser variables.
Partial Module ReportRunner

    Friend Function jnParseCommandLineParm(ByVal strCommandLineIn As String, ByVal strJNParmName As String) As String
        Dim strJNParmNameValue, strWork As String

        strJNParmNameValue = "" 'default to empty string.
        ' InStr returns 0 when the name appears nowhere in the command line, so the value stays
        ' "".
        If InStr(strCommandLineIn, strJNParmName) <> 0 Then
            ' The text is first chopped on a double quote plus "/" together with the switch name.
            strWork = StrChopOnString(strCommandLineIn, C_dq & Chr(Asc("/")), strJNParmName)
            ' If that piece holds a colon, it is chopped again on the colon; otherwise the whole
            ' piece is returned as the value.
            If InStr(strWork, Chr(Asc(":"))) <> 0 Then
                strJNParmNameValue = StrChopOnString(strWork, C_dq, Chr(Asc(":")))
            Else
                strJNParmNameValue = strWork
            End If
        End If
        'If the parm is not found, leave with an empty value
        Return strJNParmNameValue
    End Function

    Friend Sub jnClear_jnRRBatchOutputVariables(bClearBurstingGroupValuesArray As Boolean)

        'set all incoming global variables to null.
        Dim i As Integer

        i = gb.jnSetCommandLineSwitches(1, "")
        ' Only a True flag clears the bursting list, vBurstValue and command-line switch 2. This
        ' keeps bursting values intact across reports otherwise.
        If bClearBurstingGroupValuesArray = True Then
            i = gb.jnSetCommandLineSwitches(2, "")
            jnRRBatchBurstingGroupValuesArrayList.Clear()
            vBurstValue = ""
            jnResetVUserVars()
        End If
        ' The user variables are also reset unless the batch keeps them global, so a True flag in
        ' the first test resets them even then.
        If Not bMakeJNUserXVarsGlobalInThisBatch = True Then
            jnResetVUserVars()
        End If

        vPDFPageCount = 0
        vPDFImageCount = 0
        vPDFDocumentCount = 0

        vOutputFile = ""

        'Reset report options per report.
        vBurstUserValue = ""

        vBurstEmail = ""

        'Whether or not an email address was found in the routing due to a data-driven rule.
        vBurstEmailFound = False

        i = gb.jnSetCommandLineSwitches(8, "") 'jnDateVar
        i = gb.jnSetCommandLineSwitches(9, "") 'jnTimeVar

    End Sub

    Public Sub jnResetVUserVars()
        ' Each of the 30 variables vUser1 to vUser30 gets C_sQuote written twice, rather than an
        ' empty string.
        vUser1 = C_sQuote & C_sQuote
        vUser2 = C_sQuote & C_sQuote
        vUser3 = C_sQuote & C_sQuote
        vUser4 = C_sQuote & C_sQuote
        vUser5 = C_sQuote & C_sQuote
        vUser6 = C_sQuote & C_sQuote
        vUser7 = C_sQuote & C_sQuote
        vUser8 = C_sQuote & C_sQuote
        vUser9 = C_sQuote & C_sQuote
        vUser10 = C_sQuote & C_sQuote
        vUser11 = C_sQuote & C_sQuote
        vUser12 = C_sQuote & C_sQuote
        vUser13 = C_sQuote & C_sQuote
        vUser14 = C_sQuote & C_sQuote
        vUser15 = C_sQuote & C_sQuote
        vUser16 = C_sQuote & C_sQuote
        vUser17 = C_sQuote & C_sQuote
        vUser18 = C_sQuote & C_sQuote
        vUser19 = C_sQuote & C_sQuote
        vUser20 = C_sQuote & C_sQuote
        vUser21 = C_sQuote & C_sQuote
        vUser22 = C_sQuote & C_sQuote
        vUser23 = C_sQuote & C_sQuote
        vUser24 = C_sQuote & C_sQuote
        vUser25 = C_sQuote & C_sQuote
        vUser26 = C_sQuote & C_sQuote
        vUser27 = C_sQuote & C_sQuote
        vUser28 = C_sQuote & C_sQuote
        vUser29 = C_sQuote & C_sQuote
        vUser30 = C_sQuote & C_sQuote
    End Sub

    Public Sub jnSetExitCodeTo1()
        gb.iExitCode = GC_EXIT_CODE_RAN_OK_WITH_NO_OUTPUT_CREATED_NO_LOCAL_ERRORS
        If gb.gProductShortName.Equals(C_sGlobalProductShortName) = False OrElse gbCommandLine = True Then
            Exit Sub
        End If
    End Sub

    Public Sub jnSetExitCodeTo2()
        gb.iExitCode = GC_EXIT_CODE_RAN_OK_WITH_OUTPUT_CREATED_NO_LOCAL_ERRORS
    End Sub

End Module
