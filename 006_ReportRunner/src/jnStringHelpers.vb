' The project's string and list helpers that jnFunctions calls.
Imports System.Runtime.CompilerServices

Partial Module jnFunctions

    Friend Const jnEmptyStr As String = ""
    Friend Const jnNullStr As String = vbNullString

    ''' <summary>Lookups of hidden texts by id (jnGT("207922"), jnA("..."), the crash report's text catalog). Their
    ''' table is not in the repository: an id gives the stable token "s" and the id, never the hidden text.</summary>
    Friend Function jnGT(strId As String) As String
        Return "s" & strId
    End Function

    Friend Function jnA(strId As String) As String
        Return "s" & strId
    End Function

    Friend Function jnLength(strIn As String) As Integer
        Return Strings.Len(strIn)
    End Function

    Friend Function jnStr_length(strIn As String) As Integer
        Return Strings.Len(strIn)
    End Function

    Friend Function jnUCase(value As Object) As String
        Return Strings.UCase(Convert.ToString(value))
    End Function

    Friend Function jnLTrim(strIn As String) As String
        Return Strings.LTrim(strIn)
    End Function

    ''' <summary>Trims spaces, tabs and line breaks from both ends.</summary>
    Friend Function jnTrimAll(strIn As String) As String
        If strIn Is Nothing Then Return ""
        Return strIn.Trim()
    End Function

    Friend Function jnIsNotEmpty(strIn As String) As Boolean
        Return Strings.Trim(strIn) <> ""
    End Function

    Friend Function cwIsNullOrEmpty(strIn As String) As Boolean
        Return String.IsNullOrEmpty(strIn)
    End Function

    Friend Function jnEndsWith(strIn As String, strEnd As String) As Boolean
        If strIn Is Nothing OrElse strEnd Is Nothing Then Return False
        Return strIn.EndsWith(strEnd, StringComparison.OrdinalIgnoreCase)
    End Function

    ''' <summary>True when strItem occurs in strIn.</summary>
    Friend Function jnIsItemInItem(strIn As String, strItem As String) As Boolean
        Return Strings.InStr(strIn, strItem) > 0
    End Function

    Friend Function jnInstr(strIn As String, strFind As String) As Integer
        Return Strings.InStr(strIn, strFind)
    End Function

    Friend Function jnInstrRev(strIn As String, strFind As String) As Integer
        Return Strings.InStrRev(strIn, strFind)
    End Function

    Friend Function jnAreTheyEqual(strOne As String, strTwo As String) As Boolean
        Return String.Equals(strOne & "", strTwo & "")
    End Function

    ''' <summary>a, then the separator and b; just b while a is empty.</summary>
    Friend Function jnConcatenateStrings(strFirst As String, strSecond As String, strSeparator As String) As String
        If strFirst = "" Then Return strSecond
        Return strFirst & strSeparator & strSecond
    End Function

    ''' <summary>The intIndex-th (1-based) field of strIn split at strDelimiter; the whole text for an empty delimiter.</summary>
    Friend Function jnGetDelimitedValue(strIn As String, intIndex As Integer, strDelimiter As String) As String
        If strDelimiter = "" Then Return strIn
        Return jnParseField(strIn, intIndex, strDelimiter)
    End Function

    Friend Function jnString_Parse(strIn As String, intIndex As Integer, strDelimiter As String) As String
        Return jnParseField(strIn, intIndex, strDelimiter)
    End Function

    ''' <summary>strIn without its last character when that character is strChar.</summary>
    Friend Function jnRemoveIfCharIsLast(strIn As String, strChar As String) As String
        If strIn <> "" AndAlso strChar <> "" AndAlso strIn.EndsWith(strChar) Then Return strIn.Substring(0, strIn.Length - strChar.Length)
        Return strIn
    End Function

    Friend Function jnArrayList_Contains(aList As ArrayList, item As Object) As Boolean
        Return aList.Contains(item)
    End Function

    Friend Function jnArrayList_Add(aList As ArrayList, item As Object) As Integer
        Return aList.Add(item)
    End Function

    Friend Function jnFormatErrorString(ex As Exception) As String
        Return ex.GetType().Name & ": " & ex.Message
    End Function

    ''' <summary>The text with the time stamp of the log lines in front.</summary>
    Friend Function fTSI(strIn As String) As String
        Return Format(Now, gDateTimeSecondsFormat) & gSpace & strIn
    End Function

    ''' <summary>The next date (after today) that falls on the given day of the week, as a short date.</summary>
    Friend Function jnGetNextWeekDay(dayWanted As CustomDayOfWeek) As String
        Dim dtDay As Date = Today.AddDays(1)
        Do While CInt(dtDay.DayOfWeek) <> CInt(dayWanted)
            dtDay = dtDay.AddDays(1)
        Loop
        Return dtDay.ToShortDateString()
    End Function

    ''' <summary>Orders files newest first (files.Sort(AddressOf SortByDate)).</summary>
    Friend Function SortByDate(fileOne As IO.FileInfo, fileTwo As IO.FileInfo) As Integer
        Return fileTwo.LastWriteTime.CompareTo(fileOne.LastWriteTime)
    End Function

End Module

''' <summary>The string extensions the helpers call on text (dir.jnCreateDirectory(), name.jnContains(x) ...).</summary>
Friend Module jnStringExtensions

    <Extension()>
    Friend Function jnContains(strIn As String, strPart As String) As Boolean
        Return Strings.InStr(strIn, strPart, CompareMethod.Text) > 0
    End Function

    <Extension()>
    Friend Function Left(strIn As String, intLength As Integer) As String
        Return Strings.Left(strIn, intLength)
    End Function

    <Extension()>
    Friend Function [In](strIn As String, ParamArray strItems As String()) As Boolean
        For Each strItem As String In strItems
            If String.Equals(strIn, strItem, StringComparison.OrdinalIgnoreCase) Then Return True
        Next
        Return False
    End Function

    <Extension()>
    Friend Sub jnCreateDirectory(strDirectory As String)
        IO.Directory.CreateDirectory(strDirectory)
    End Sub

    ''' <summary>Opens the folder in the desktop's file browser; where there is none, the failure is logged.</summary>
    <Extension()>
    Friend Sub jnOpenFolder(strDirectory As String)
        Try
            Process.Start(strDirectory)
        Catch ex As Exception
            jnLog("jnOpenFolder " & strDirectory & ": " & ex.Message)
        End Try
    End Sub

    <Extension()>
    Friend Function IsNullOrWhitespace(strIn As String) As Boolean
        Return String.IsNullOrWhiteSpace(strIn)
    End Function

    ''' <summary>The texts of the list in sorted order, as an ArrayList.</summary>
    Friend Function ToSortBy(list As List(Of String)) As ArrayList
        Dim sorted As New ArrayList(list)
        sorted.Sort()
        Return sorted
    End Function

End Module
