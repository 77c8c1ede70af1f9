Option Compare Text

Imports System.Text.RegularExpressions
Imports Singletons


Partial Module jnFunctions
    ''' <summary>
    ''' Line feeds and carriage returns are removed, not spaced, so text on two lines is joined with
    ''' no gap. Nothing input throws at the first Replace.
    ''' </summary>
    Public Function jnCleanCrazyCharacters(ByVal strPhraseIn As String, bIsFileName As Boolean) As String
        strPhraseIn = strPhraseIn.Replace(Chr(10), "")
        strPhraseIn = strPhraseIn.Replace(Chr(13), "")
        
        If Not bIsFileName Then
            ' Tabs are replaced only in display mode; in file-name mode they are kept.
            strPhraseIn = strPhraseIn.Replace(Chr(9), Space(1))
            strPhraseIn = strPhraseIn.Replace("""", Space(1))
            strPhraseIn = strPhraseIn.Replace("?", Space(1))
            strPhraseIn = strPhraseIn.Replace("<", Space(1))
            strPhraseIn = strPhraseIn.Replace(">", Space(1))
            strPhraseIn = strPhraseIn.Replace("|", Space(1))
            strPhraseIn = strPhraseIn.Replace("/", Space(1))
            strPhraseIn = strPhraseIn.Replace(":", Space(1))
        Else
            strPhraseIn = strPhraseIn.Replace("""", "_")
            strPhraseIn = strPhraseIn.Replace("?", "_")
            strPhraseIn = strPhraseIn.Replace("<", "_")
            strPhraseIn = strPhraseIn.Replace(">", "_")
            strPhraseIn = strPhraseIn.Replace("|", "_")
            ' In file-name mode commas are dropped outright, not turned into underscores.
            strPhraseIn = strPhraseIn.Replace(",", "")
            strPhraseIn = strPhraseIn.Replace("/", "_")
            strPhraseIn = strPhraseIn.Replace(":", "_")
        End If
        
        strPhraseIn = strPhraseIn.Replace("&lt;", Space(1))
        strPhraseIn = strPhraseIn.Replace("&gt;", Space(1))
        strPhraseIn = strPhraseIn.Replace("&sect;", Space(1))
        strPhraseIn = strPhraseIn.Replace("#", Space(1))
        ' Only a period followed by a space is replaced, so "end. Next" becomes "end  Next" while
        ' "v1.2" keeps its dot. This block runs in both modes, so a file name can still gain
        ' spaces here.
        strPhraseIn = strPhraseIn.Replace(". ", Space(1))
        strPhraseIn = strPhraseIn.Replace(Chr(39), Space(1))
        strPhraseIn = strPhraseIn.Replace("{", Space(1))
        strPhraseIn = strPhraseIn.Replace("}", Space(1))
        strPhraseIn = strPhraseIn.Replace("*", Space(1))
        
        Return strPhraseIn
    End Function

    '*********** START OF ARRAYLIST FUNCTIONS ************
    '*****************************************************
    'This code added as a Module to support the assignment of array values to the trending table.
    'Putting the ArrayList into a Module allows us to use the "ByRef" method in the sub so the
    'values actually update so they can be added as part of the trend data at the end of reporting.
    'If a trending table is being used, do not instantiate the array within the Module or values 
    'will not be stored between many calls that ultimately produce one single report
    Public Sub jnSplitStringToArrayListPassed(ByVal strStringIn As String, ByVal chrDelimit As String, ByRef aArrayList As System.Collections.ArrayList)
        'strStringIn can be pretty much any string of characters that may be concatenated with a delimiter
        'chrDelimit needs to be one character like: comma (,), pipe (|), or tilde (~) for example
        'aArrayList is an ArrayList for example, Dim aArrayList As New System.Collections.ArrayList
        Dim strReturnString As String = strStringIn
        Dim strTempWorkArea() As String

        ' Contains is an ordinal, case-sensitive check. With no delimiter the whole string is
        ' added untrimmed.
        If Not strStringIn.contains(chrDelimit) Then
            'A delimited string has been passed but upon closer inspection no delimiters were found
            aArrayList.Add(strStringIn)
        Else
            'The normal use case where delimiters are found will result in individual delimited values
            'being added to the arraylist one at a time
            strTempWorkArea = Split(strStringIn, chrDelimit)

            If CBool(strTempWorkArea.Count) < True And CBool(Len(strReturnString)) > False Then
                'ARE WE CONFUSED YET???
                'STRING SPLIT RETURNS AN ARRAY OF ONE IF NO DELIMITER IS FOUND (.COUNT WOULD EQUAL ONE IN THAT CASE)
                'THEREFORE, THIS ROUTINE ACTS AS AN ERROR CHECK IN THAT IT DEMANDS AT LEAST TWO PIECES TO CONTINUE
            Else
                ' Each piece is trimmed and appended to whatever the list already holds. Empty
                ' pieces are kept, so "a, b,,c" split on "," adds "a", "b", "" and "c".
                For x = 0 To CInt(strTempWorkArea.Count - 1)
                    aArrayList.Add(Trim(strTempWorkArea(x)))
                Next
            End If
        End If
    End Sub


    Public Function jnGetDelimitedWord(strStringIn As String, lngIndex As Integer, chrDelimit As String) As String
        'strStringIn can be pretty much any string of characters that may be concatenated with a delimiter
        'chrDelimit needs to be one character like: comma (,), pipe (|), or tilde (~) for example
        'lngIndex is the position you want to return from within the delimited string
        'Calling this function requires a declaration like this: lngIndex = Cint(Textbox3.text)
        Dim strTempWorkArea() As String

        ' With no delimiter and index 1, the whole trimmed string is returned.
        If strStringIn.contains(chrDelimit) = False And lngIndex > 1 Then
            Return ""
        Else
            '* REMOVE 1 FROM THE INDEX SINCE VB ARRAYS START WITH ZERO
            lngIndex = lngIndex - 1

            strTempWorkArea = Split(strStringIn, chrDelimit)

            ' An index past the last piece returns "" instead of throwing.
            If strTempWorkArea.Count <= lngIndex Then
                Return ""
            Else
                Return Trim(strTempWorkArea(lngIndex))
            End If
        End If
    End Function


    Public Function jnGetDelimitedWordCaseIgnoreCase(strStringIn As String, lngIndex As Integer, chrDelimit As String) As String
        'strStringIn can be pretty much any string of characters that may be concatenated with a delimiter
        'chrDelimit needs to be one character like: comma (,), pipe (|), or tilde (~) for example
        'lngIndex is the position you want to return from within the delimited string
        'Calling this function requires a declaration like this: lngIndex = Cint(Textbox3.text)
        Dim strTempWorkArea() As String

        ' This check is ordinal and case-sensitive, so a delimiter present only in another case
        ' returns "" when the index is above 1.
        If strStringIn.contains(chrDelimit) = False And lngIndex > 1 Then
            Return ""
        Else
            '* REMOVE 1 FROM THE INDEX SINCE VB ARRAYS START WITH ZERO
            lngIndex = lngIndex - 1

            ' The delimiter is escaped before use, so characters such as | . * are matched
            ' literally. IgnoreCase lets a letter delimiter match either case.
            strTempWorkArea = Regex.Split(strStringIn, Regex.Escape(chrDelimit), RegexOptions.IgnoreCase)

            If strTempWorkArea.Count <= lngIndex Then
                Return ""
            Else
                Return Trim(strTempWorkArea(lngIndex))
            End If
        End If
    End Function


    'INSTR 
    Public Function jnStripEmailAddressFromLoginID(strLoginID As String) As String
        ' InStr is 1-based and returns 0 when not found. Under Option Compare Text it ignores
        ' case. With "user@host" the @ is at 5 and Mid(…, 1, 4) gives "user". An @ in first place
        ' gives "".
        Dim lngLocOfAtSym As Integer = InStr(strLoginID, "@")
        If lngLocOfAtSym > 0 Then
            Return Mid(strLoginID, 1, lngLocOfAtSym - 1)
        End If

        Return strLoginID
    End Function

    'INSTR   
    Public Function jnLocationOfStringFound(strStringToSearchWithin As String, strStringToSearchFor As String) As Integer
        'Useful for seeing if one string contains another one, used to input strings
        Return InStr(strStringToSearchWithin, strStringToSearchFor)
    End Function

    ''' <summary>
    ''' InStr ignores case here because of Option Compare Text. An empty search string matches at
    ''' position 1, so it returns True.
    ''' </summary>
    Public Function jnIsStringFoundInAnotherString(strStringToSearchWithin As String, strStringToSearchFor As String) As Boolean
        'Useful for seeing if one string contains another one, used to input strings
        If InStr(strStringToSearchWithin, strStringToSearchFor) > 0 Then
            Return True
        End If

        Return False
    End Function


    Public Function jnIsStringFoundInSearchedDataView(pDataView As DataView, pDataField As String, strStringToSearchFor As String) As Boolean
        'This will not work with a fielded data like date.  It will also not seem to return accurate TRUE for a number
        'for example "MosId = 1" matches all MosIds that have a "1" or a "21" or a "11"

        'inputs: DataView, DataField name and a string to search for within the DataField
        Dim bReturnBoolean = False

        ' Single quotes are doubled so the search text stays inside the LIKE literal. The field
        ' name is inserted as given.
        pDataView.RowFilter = pDataField + " like '%" & Replace(strStringToSearchFor, "'", "''") & "%'"
        If pDataView.Count = 0 Then
            bReturnBoolean = False
        Else
            bReturnBoolean = True
        End If

        ' Any filter the view had before is cleared, not restored, so the caller's view shows
        ' every row afterward.
        pDataView.RowFilter = Nothing

        Return bReturnBoolean
    End Function


    Public Function jnInputBox(strPrompt As String, strTitle As String, Optional strDefaultEntry As String = "") As String
        'ARE WE CONFUSED YET??? ----- THIS RUNS JUST FINE LIKE A NORMAL MSGBOX
        Return InputBox(strPrompt, strTitle, strDefaultEntry, 0, 0)
    End Function

    Public Sub jnMsgBoxOKInformation(strMessage As String)
        'putting a routine like this in a module could be considered overkill but if the standard
        'message box buttons need to be changed, it will work nicely but both the jnMsgBox function
        'and the standard VB msgbox would require changes possibly in numerous places.
        'By adding a general purpose one in a module, you can change each function selectively or 
        'generally or simply create a new one (say jnMsgBoxAbortRetryIgnore) if each case is different.

        'JUST MAKE A COPY OF THE FOREGOING FOR ADDITIONAL COMMON WIDELY USED FUNCTIONAL SCENARIOS 
        'LIKE OK,CANCEL (& JUST ABOUTTHAT'S IT AFAIK).  THEN CHANGE THE MSGBOX FUNCTION CALLS WHERE 
        'MSGBOXES ARE USED, I.E. -- REPLACE "MSGBOX" WITH "JNMSGBOX".

        'NOW WE CAN USE JNMSGBOXXXXXX BANKED FUNCTIONS OR WE CAN PASS A MSGBOXSTYLE AND A TITLE (OR NOT)
        'TO USE JNMSGBOX() ONLY.  EFFICIENT CODE (RELATIVELY SPEAKING).
        strMessage = SelfHolder1352.Format(strMessage, StringResources.GetString(592494), StringResources.GetString(242549))
        If LCase(strMessage).Contains(LCase(StringResources.GetString(592499))) Then
            strMessage = strMessage & StringResources.GetString(592532)
        End If
        ' The title is always the product name followed by " Information".
        Dim mResultMsgBox As MsgBoxResult = MsgBox(strMessage, CInt(MsgBoxStyle.Information), My.Application.gProductName & " Information")
    End Sub

    Public Sub jnMsgBoxOKInformationWithCustomHeader(strMessage As String, strHeader As String)
        If LCase(strMessage).Contains(LCase(StringResources.GetString(592499))) Then
            strMessage = strMessage & StringResources.GetString(592532)
        End If
        Dim mResultMsgBox As MsgBoxResult = MsgBox(strMessage, CInt(MsgBoxStyle.Information), strHeader)
    End Sub

    Public Sub jnMsgBoxOKWarningExclamation(strMessage As String)
        If LCase(strMessage).Contains(LCase(StringResources.GetString(592499))) Then
            strMessage = strMessage & StringResources.GetString(592532)
        End If
        Dim mResultMsgBox As MsgBoxResult = MsgBox(strMessage, CInt(MsgBoxStyle.Exclamation), My.Application.gProductName & " Warning")
    End Sub

    Public Function jnMsgBoxYesOrNoWarningExclamation(strMessage As String) As MsgBoxResult
        If LCase(strMessage).Contains(LCase(StringResources.GetString(592499))) Then
            strMessage = strMessage & StringResources.GetString(592532)
        End If
        ' Returns MsgBoxResult.Yes or MsgBoxResult.No for the caller to test.
        Return MsgBox(strMessage, CInt(MsgBoxStyle.YesNo Or MsgBoxStyle.Exclamation), My.Application.gProductName & " Warning")
    End Function

    Public Function jnMsgBoxYesOrNoOrCancelWarningExclamation(strMessage As String) As MsgBoxResult
        ' Unlike the other boxes, the message is shown without the check that may append to it.
        Return MsgBox(strMessage, CInt(MsgBoxStyle.YesNoCancel Or MsgBoxStyle.Exclamation), My.Application.gProductName & " Warning")
    End Function


End Module
