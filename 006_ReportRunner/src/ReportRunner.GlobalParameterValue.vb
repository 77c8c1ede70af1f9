' Resolves placeholder tokens embedded in a string by running it through five passes in a fixed
' order: plain variables, then file-style entries, then the global variable and global parameter
' tables with an auto SendTo fallback, then the INI parameter table, and finally one more plain
' resolution. Each pass takes the text up to the begin marker and resolves it with jnGetValue or a
' table lookup. It then puts the result in place of the variable token inside the text that starts
' at the marker. Passes hand their output to the next through strTemp, so a value produced by one
' pass can itself be resolved by a later one. The lookups read the shared settings folder and
' variable group held in gPRS. Option Compare Text makes every string comparison here
' case-insensitive.
Option Compare Text

Imports System.Data.OleDb
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports ADODB
Imports DevComponents.DotNetBar.Controls
Imports DevComponents.Editors
Imports System.Management
Imports Report_Runner.Class_Shared
Imports Report_Runner.jnMisc
Imports Report_Runner.jnDataFunctions
Imports Report_Runner.jnSQLFunctions
Imports Report_Runner.jnXMLFunctions
Imports Report_Runner.jnCrystalReportFunctions
Imports Report_Runner.jnFileUtil
Imports Report_Runner.jnFolderUtil
Imports Report_Runner.jnStringFunctions
Imports Report_Runner.jnDrawingFunctions
Imports Report_Runner.jnIOFunctions
Imports Report_Runner.jnARDBFunctions
Imports System.Security
Imports System.DirectoryServices
Imports Report_Runner.jnWinSecurity
Imports Report_Runner.jnPDF
Imports Report_Runner.jnRW

Partial Module ReportRunner
    Public Function jnGetGlobalParameterValue(ByVal strStringIn As String) As String
        ' replaces the GlobalParameter place holder with actual global parameter value set by the application

        Dim strB As String          ' results
        Dim strC As String
        Dim strD As String
        Dim lePos As Integer
        Dim leINIPos As Integer
        Dim leDelimPos As Integer
        Dim strTemp As String

        strC = ""
        strD = ""
        lePos = 0
        leINIPos = 0
        leDelimPos = 0
        strTemp = ""

        ' Variable
        '<<var gp.red>>...[<<var gp.red>>]
        '<<gp.red> blue>

        ' CFile
        '<<cfile gp.red ini>>...[<<cfile gp.red ini>>]
        '<<cfile gp.red b red>>[<<cfile gp.red b red>>]

        ' DB
        '<<db gp.red ini>>...[<<db gp.red ini>>]

        ' GlobalParameter
        '<<gp setting>>

        If jnHas(strStringIn, CStr(cINIBeginMarker & ZqFILE & " ")) Then
            ' Dropping the file keyword leaves the bare begin marker, so later passes find these
            ' placeholders with the same marker search as the other forms.
            strStringIn = jnReplace(strStringIn, CStr(cINIBeginMarker & ZqFILE & " "), cINIBeginMarker)
        End If

        strB = strStringIn
        lePos = 0
        ' The loop rebuilds strB one character at a time. It counts only the positions where the
        ' two-character window is not the begin marker, and it stops once that count reaches the
        ' marker position. For example, if jnPos returns 5, copying stops after five such
        ' positions have been counted.
        leINIPos = jnPos(strStringIn, cINIBeginMarker)
        If leINIPos > 0 Then
            strB = ""
            For llPos2 As Integer = 0 To jnLen(jnTrimIsNothing(strStringIn)) Step 1
                strB = jnCat(strB, jnMid(strStringIn, llPos2, 1))
                If jnTrimIsNothing(jnMid(strStringIn, llPos2, 2)) <> cINIBeginMarker Then
                    lePos = lePos + 1
                End If
                If lePos = leINIPos Then
                    Exit For
                End If
            Next
        End If

        leINIPos = jnPos(strB, cINIBeginMarker)  'INI BeginMarker

        If leINIPos > 0 Then
            ' strD holds the text from the marker onward and acts as the template for this pass.
            ' The resolved value is substituted into it below.
            strD = jnMid(strB, leINIPos)
            leDelimPos = 0
        End If
        If leDelimPos = 0 Then
            strC = strB
        Else
            strC = jnLeft(strB, leDelimPos - 1)
        End If

        strC = jnTrim(strC)
        ' jnGetValue turns the trimmed prefix into its current value. What it returns for unknown
        ' names is decided inside that function.
        strC = jnGetValue(strC)

        If leINIPos > 0 Then
            ' Only the exact token formed from the markers, the variable keyword, cVarName and the
            ' current gPRS.VarGroup is replaced. Other placeholders in strD remain for the
            ' following passes, and a change to VarGroup changes which token matches.
            strC = jnReplace(strD, cINIBeginMarker & ZqVARIABLE & " " & cVarName & gPRS.VarGroup & cINIEndMarker, strC)
        End If
        ' strTemp hands this pass's output to the next one. Reordering the passes changes which
        ' values can feed into later lookups.
        strTemp = strC

        strC = ""
        strD = ""
        lePos = 0
        leINIPos = 0
        leDelimPos = 0

        strB = strTemp

        lePos = 0
        leINIPos = jnPos(strB, cINIBeginMarker)
        If leINIPos > 0 Then
            strB = ""
            For llPos2 As Integer = 0 To jnLen(jnTrimIsNothing(strTemp)) Step 1
                strB = jnCat(strB, jnMid(strTemp, llPos2, 1))
                If jnTrimIsNothing(jnMid(strTemp, llPos2, 2)) <> cINIBeginMarker Then
                    lePos = lePos + 1
                End If
                If lePos = leINIPos Then
                    Exit For
                End If
            Next
        End If

        leINIPos = jnPos(strB, cINIBeginMarker)  'INI BeginMarker

        If leINIPos > 0 Then
            strD = jnMid(strB, leINIPos)
            leDelimPos = 0
        End If
        If leDelimPos = 0 Then
            strC = strB
        Else
            strC = jnLeft(strB, leDelimPos - 1)
        End If

        If jnInStr(strC, cINIBeginMarker & ZqCFILE & " ") Then
            ' The cfile keyword is removed from strC only, not from strD, so the name is resolved
            ' without the keyword.
            strC = jnReplace(strC, cINIBeginMarker & ZqCFILE & " ", cINIBeginMarker)
        End If

        strC = jnTrim(strC)
        strC = jnGetValue(strC)

        If leINIPos > 0 Then
            strC = jnReplace(strD, cINIBeginMarker & ZqVARIABLE & " " & cVarName & gPRS.VarGroup & cINIEndMarker, strC)
        End If

        strTemp = strC

        strC = ""
        strD = ""
        lePos = 0
        leINIPos = 0
        leDelimPos = 0

        strB = strTemp

        lePos = 0
        leINIPos = jnPos(strB, cINIBeginMarker)
        If leINIPos > 0 Then
            strB = ""
            For llPos2 As Integer = 0 To jnLen(jnTrimIsNothing(strTemp)) Step 1
                strB = jnCat(strB, jnMid(strTemp, llPos2, 1))
                If jnTrimIsNothing(jnMid(strTemp, llPos2, 2)) <> cINIBeginMarker Then
                    lePos = lePos + 1
                End If
                If lePos = leINIPos Then
                    Exit For
                End If
            Next
        End If

        leINIPos = jnPos(strB, cINIBeginMarker)  'INI BeginMarker

        If leINIPos > 0 Then
            strD = jnMid(strB, leINIPos)
            leDelimPos = 0
        End If
        If leDelimPos = 0 Then
            strC = strB
        Else
            strC = jnLeft(strB, leDelimPos - 1)
        End If
        strC = jnTrim(strC)
        strC = jnGetValue(strC)

        Dim qq As New System.Data.DataTable
        Dim dvtableToImport As New System.Data.DataView
        qq = Nothing
        qq = gCFGDataTable()
        ' The global variable table is fetched again from the Access config file in the settings
        ' folder on every call. The gCFGDataTable result assigned just before it is replaced at
        ' once.
        qq = pdGetTableFromAccess(CStr(gPRS.gAppSettingsFolder & ZqDBPA & " \ " & cCFGFile), cDBGlobalVariable)

        dvtableToImport = New DataView(qq)
        ' The filter matches the name column against the resolved name in single quotes, so the
        ' lookup only succeeds on a match with that exact name.
        pdDataView_RowFilter(dvtableToImport, jnCat(jnCat(cName, ZqEQUALS), jnQuoteString(strC, cSingleQuote)))
        ' Not binds more loosely than =, so the test reads "the trimmed value differs from ZqZ".
        ' Under Option Compare Text that check ignores case.
        If Not jnTrimIsNothing(jnDataView_Item(dvtableToImport, cValueCANSPC)) = ZqZ Then
            strC = jnRep(jnDataView_Item(dvtableToImport, cValueCANSPC))
        Else
            ' When no usable global variable is found, the same name is looked up in the global
            ' parameter table, which is checked against the same column and the same ZqZ sentinel.
            qq = gCFGDataTable()
            qq = pdGetTableFromAccess(CStr(gPRS.gAppSettingsFolder & ZqDBPA & " \ " & cCFGFile), cDBGlobalParameter)
            dvtableToImport = New DataView(qq)
            pdDataView_RowFilter(dvtableToImport, jnCat(jnCat(cName, ZqEQUALS), jnQuoteString(strC, cSingleQuote)))
            If Not jnTrimIsNothing(jnDataView_Item(dvtableToImport, cValueCANSPC)) = ZqZ Then
                strC = jnRep(jnDataView_Item(dvtableToImport, cValueCANSPC))
            Else
                ' The auto SendTo lookup is the last resort and runs only when both tables give
                ' nothing usable. Its result is used as it is returned.
                strC = autGetSendtoValue(strC) ' Get Variable from Auto SendTo if exists
            End If
        End If

        If leINIPos > 0 Then
            strC = jnReplace(strD, cINIBeginMarker & ZqVARIABLE & " " & cVarName & gPRS.VarGroup & cINIEndMarker, strC)
        End If

        strTemp = strC

        strC = ""
        strD = ""
        lePos = 0
        leINIPos = 0
        leDelimPos = 0

        strB = strTemp

        lePos = 0
        leINIPos = jnPos(strB, cINIBeginMarker)
        If leINIPos > 0 Then
            strB = ""
            For llPos2 As Integer = 0 To jnLen(jnTrimIsNothing(strTemp)) Step 1
                strB = jnCat(strB, jnMid(strTemp, llPos2, 1))
                If jnTrimIsNothing(jnMid(strTemp, llPos2, 2)) <> cINIBeginMarker Then
                    lePos = lePos + 1
                End If
                If lePos = leINIPos Then
                    Exit For
                End If
            Next
        End If

        leINIPos = jnPos(strB, cINIBeginMarker)  'INI BeginMarker

        If leINIPos > 0 Then
            strD = jnMid(strB, leINIPos)
            leDelimPos = 0
        End If
        If leDelimPos = 0 Then
            strC = strB
        Else
            strC = jnLeft(strB, leDelimPos - 1)
        End If
        strC = jnTrim(strC)
        strC = jnGetValue(strC)

        Dim xx As New System.Data.DataTable
        Dim dvtableToImport2 As New System.Data.DataView
        xx = Nothing
        xx = gCFGDataTable()
        ' The INI parameter table is read from the same config file, but its value comes from
        ' cValueCANSP, which is a different column from the one used by the two tables above.
        xx = pdGetTableFromAccess(CStr(gPRS.gAppSettingsFolder & ZqDBPA & " \ " & cCFGFile), cDBINIParameter)

        dvtableToImport2 = New DataView(xx)
        pdDataView_RowFilter(dvtableToImport2, jnCat(jnCat(cName, ZqEQUALS), jnQuoteString(strC, cSingleQuote)))
        ' There is no fallback here: if the name is missing, strC keeps the jnGetValue result from
        ' this pass.
        If Not jnTrimIsNothing(jnDataView_Item(dvtableToImport2, cValueCANSP)) = ZqZ Then
            strC = jnRep(jnDataView_Item(dvtableToImport2, cValueCANSP))
        End If

        If leINIPos > 0 Then
            strC = jnReplace(strD, cINIBeginMarker & ZqVARIABLE & " " & cVarName & gPRS.VarGroup & cINIEndMarker, strC)
        End If

        strB = strC

        strC = ""
        strD = ""
        lePos = 0
        leINIPos = 0
        leDelimPos = 0

        ' The final pass skips the character-copy loop and searches the whole string from the
        ' previous pass. Any marker still present is therefore resolved against the full remaining
        ' text.
        leINIPos = jnPos(strB, cINIBeginMarker)
        If leINIPos > 0 Then
            strD = jnMid(strB, leINIPos)
            leDelimPos = 0
        End If
        If leDelimPos = 0 Then
            strC = strB
        Else
            strC = jnLeft(strB, leDelimPos - 1)
        End If
        strC = jnTrim(strC)
        strC = jnGetValue(strC)

        If leINIPos > 0 Then
            strC = jnReplace(strD, cINIBeginMarker & ZqVARIABLE & " " & cVarName & gPRS.VarGroup & cINIEndMarker, strC)
        End If

        ' If no begin marker was ever found, the result is the input after every pass has trimmed
        ' it, run it through jnGetValue and tried the table lookups on it.
        Return strC
    End Function

End Module
