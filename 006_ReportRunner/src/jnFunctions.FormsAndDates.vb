' Converts date strings between month-first and day-first layouts, and manages the application's
' open forms and timed pauses. The date converter reads a method code from the registry and tries
' that layout first. If parsing fails, it switches once to the other layout and saves the new code
' to the registry only when that retry succeeds. The window helpers walk My.Application.OpenForms
' and skip frmMain and frmLogin. The pause helper keeps pumping the message loop while it waits.
Partial Module jnFunctions
    Public Function jnConvertStringToDateBasedOnSetting(ByVal strDate As String) As String
        Dim returnDate As String = ""
        Dim blnHasFlippedFormatstring As Boolean = False
        ' A blank stored value is replaced with "m01" and written back, so later calls find a
        ' method already set.
        Dim aJNm01 As String = jnRegistry_Get("r_Software\midConverted\midConvert\m01", My.Computer.Name)
        If UCase(Trim(aJNm01)) = "" Then
            aJNm01 = "m01"
            jnRegistry_Save("r_Software\midConverted\midConvert\m01", My.Computer.Name, aJNm01)
        End If
        ' The loop runs at most twice: the first attempt, then one retry after the method is
        ' flipped in the Catch block.
        Do
            If strDate = "" Then Return returnDate
            jnLogEvent("Converting Date - Using Method " & aJNm01)
            Try
                Select Case aJNm01
                    Case "m01"

                        ' Input containing a slash or one of the other markers is parsed by
                        ' Convert.ToDateTime in the current culture and rewritten as eight digits,
                        ' so the slicing below works. For example, "5/5/2024" becomes "05052024",
                        ' which is rebuilt as "05/05/2024".
                        If (strDate.Contains("/") Or strDate.Contains(Convert.ToChar(&H2E4)) Or strDate.Contains("I4")) = True Then strDate = Convert.ToDateTime(strDate).ToString("MMddyyyy")

                        '5/5/2024
                        'This is Month + Day + Year Format
                        returnDate = Convert.ToDateTime(strDate.Substring(0, 2) & "/" & strDate.Substring(2, 2) & "/" & strDate.Substring(4)).ToString

                    ' The first two digit pairs are swapped, so "05122024" is parsed as
                    ' "12/05/2024".
                    Case "m02"
                        If (strDate.Contains("/") Or strDate.Contains(Convert.ToChar(&H2E4)) Or strDate.Contains("I4")) = True Then strDate = Convert.ToDateTime(strDate).ToString("MMddyyyy")

                        '5/5/2024
                        ' This is Day + Month + Year Format
                        returnDate = Convert.ToDateTime(strDate.Substring(2, 2) & "/" & strDate.Substring(0, 2) & "/" & strDate.Substring(4)).ToString
                    ' An unrecognised code is handled like m02. If it fails, neither Catch branch
                    ' flips it, so the loop exits with an empty result.
                    Case Else
                        If (strDate.Contains("/") Or strDate.Contains(Convert.ToChar(&H2E4)) Or strDate.Contains("I4")) = True Then strDate = Convert.ToDateTime(strDate).ToString("MMddyyyy")

                        '5/5/2024
                        ' This is Day + Month + Year Format
                        returnDate = Convert.ToDateTime(strDate.Substring(2, 2) & "/" & strDate.Substring(0, 2) & "/" & strDate.Substring(4)).ToString
                End Select

                ' The switched method is saved only after it has parsed successfully, so later
                ' calls start with the layout that worked.
                If blnHasFlippedFormatstring Then
                    Dim aJNm91 As Boolean = jnLogEvent("Date Format Method " & aJNm01 & " saved")
                    jnRegistry_Save("r_Software\midConverted\midConvert\m01", My.Computer.Name, aJNm01)

                End If
            Catch ex As Exception
                Dim aJNm99 As Boolean = jnLogEvent("Converting Date Error - " & ex.Message)

                ' A second failure returns strDate as it now stands, which may already have been
                ' rewritten to eight digits.
                If blnHasFlippedFormatstring = False Then
                    If aJNm01 = "m01" Then
                        aJNm01 = "m02"
                        blnHasFlippedFormatstring = True
                        Dim aJNm03 As Boolean = jnLogEvent("Switching Date Format Method to m02")
                        Continue Do
                    ElseIf aJNm01 = "m02" Then
                        aJNm01 = "m01"
                        blnHasFlippedFormatstring = True
                        Dim aJNm02 As Boolean = jnLogEvent("Switching Date Format Method to m01")
                        Continue Do
                    End If
                Else
                    Dim aJNm04 As Boolean = jnLogEvent("Converting Date Failed - using the original date string")
                    'use the original date string
                    returnDate = strDate
                End If
            End Try
            Exit Do
        Loop
        jnLogEvent("Converting Date Successfully - Convert date to System Default Format " & returnDate)
        Return returnDate

    End Function

    Friend Function jnCheckForOpenWindowsBoolean() As Boolean
        Dim blnWindowsOpen As Boolean = False
        ' Type names are compared case-insensitively, and the first form that is not frmMain or
        ' frmLogin makes the result True.
        For Each frm As Form In My.Application.OpenForms
            If UCase(frm.GetType.Name) <> UCase("frmMain") And UCase(frm.GetType.Name) <> UCase("frmLogin") Then
                blnWindowsOpen = True
                Exit For
            End If
        Next
        Return blnWindowsOpen
    End Function

    Friend Sub jnCheckForOpenWindowsAndClose()
        Dim intAttempts As Integer = 0
StartOver:
        intAttempts += 1
        ' Closing a form changes OpenForms during enumeration, so after each close the scan
        ' restarts from the top, with at most 100 restarts.
        For Each frm As Form In My.Application.OpenForms
            If UCase(frm.GetType.Name) <> UCase("frmMain") And UCase(frm.GetType.Name) <> UCase("frmLogin") Then
                Try
                    frm.Close()
                    frm.Dispose()
                Catch ex As Exception
                End Try
                If intAttempts < 100 Then GoTo StartOver
            End If
        Next
    End Sub

    Public Sub jnCheckForLoadedFormAndDispose(ByVal strFormName As String)
        ' The forms are copied to a list first so that disposing does not disturb the enumeration.
        ' Names are compared exactly after trimming.
        For Each frm As Form In My.Application.OpenForms.Cast(Of Form)().ToList()
            If Trim(frm.GetType.Name) = Trim(strFormName) Then
                jnLogEvent(frm.GetType.Name & " is loaded - disposing")
                frm.Dispose()
            End If
        Next
    End Sub

    Public Sub jnPauseXNumberOfSeconds(ByVal intSecondsToWait As Single)
        My.Application.DoEvents()
        ' A zero or negative wait becomes one second, and multiplying by 1 leaves a positive wait
        ' unchanged.
        If intSecondsToWait > 0 Then
            intSecondsToWait *= 1
        Else
            intSecondsToWait = 1
        End If
        Dim sngStart As Single = DateAndTime.Timer
        Dim sngEnd As Single = DateAndTime.Timer
        Do Until sngEnd - sngStart >= intSecondsToWait
            sngEnd = DateAndTime.Timer
            ' Timer counts seconds since midnight, so 86400 is added when it wraps past midnight.
            If sngEnd < sngStart Then sngEnd = sngEnd + 86400.0F
            My.Application.DoEvents()
            ' Waits of one second or more sleep 100 ms per pass, and shorter waits sleep 10 ms.
            If intSecondsToWait >= 1 Then
                Threading.Thread.Sleep(100)
            Else
                Threading.Thread.Sleep(10)
            End If
            My.Application.DoEvents()
        Loop
    End Sub
End Module
