' The helpers that the parameter input controls (ctrlParm*) call: the date a pick-list entry stands for, the log of
' their key presses, and the mark that a value was changed.

''' <summary>The date of a parameter's pick-list entry: a date as typed, or today, yesterday or tomorrow by name; any other
''' entry is the base date.</summary>
Friend NotInheritable Class FX

    Friend Shared Function CalculateDate(ByVal strEntry As String, ByVal dtBase As Date) As Date
        Select Case LCase(Trim(strEntry))
            Case "today"
                Return dtBase.Date
            Case "yesterday"
                Return dtBase.Date.AddDays(-1)
            Case "tomorrow"
                Return dtBase.Date.AddDays(1)
        End Select
        If IsDate(strEntry) Then Return CDate(strEntry)
        Return dtBase
    End Function

End Class

Friend Module modGeneral

    Friend Sub WriteToLogFileNewLineExtra(ByVal strMessage As String)
        If ReportRunner.bDebugLogOn Then ReportRunner.jnJNRRLogFileUpdate(strMessage)
    End Sub

End Module

Partial Public Class ctrlParmDateTime

    ''' <summary>True once the user changed the parameter's value.</summary>
    Friend bChangesMade As Boolean = False

    Private Sub SetChangesMade(ByVal sender As Object, ByVal e As EventArgs)
        bChangesMade = True
    End Sub

    Private Shared Function GetSpecialDayFromDate(ByVal strEntry As String) As Date
        Return FX.CalculateDate(strEntry, Now)
    End Function

End Class
