Imports System.Runtime.CompilerServices

' The names jnClassSQL.vb calls: its result codes, the program preference of the command timeout, the last-error
' helpers, its error log and the substring count of its query check.
Partial Public Class jnClassSQL

    ''' <summary>The results of a query: 0 is success; the timeouts are the command's seconds.</summary>
    Friend Enum ReturnCodes
        ecFunctionNotExecuted = -1
        ecError = 1
        ecDatabaseError = 2
        ecDatabaseNothingReturned = 3
        ecDatabaseQueryExecutionError = 4
        ecDatabaseUpdateError = 5
        ecDatabaseWriteNotSupportedForField = 6
        ecGetCodeTextResults = 7
        ecSQLQueryTimeout = 30
        ecSQLQueryTimeoutError = 30
    End Enum

    Friend NotInheritable Class PreferenceKeys
        Friend Const pkSQLDefaultCommandTimeout As String = "SQLDefaultCommandTimeout"
    End Class

    ''' <summary>The program's preferences, kept in its user settings.</summary>
    Private NotInheritable Class jnPreferences
        Friend Shared Function GetProgramPreference(ByVal strKey As String) As String
            Return GetSetting(Application.ProductName, "Preferences", strKey, "")
        End Function
    End Class

    Private NotInheritable Class jnImports
        Friend Shared Function IsStringLong(ByVal strValue As String) As Boolean
            Dim lngValue As Long
            Return Long.TryParse(strValue, lngValue)
        End Function
    End Class

    Private NotInheritable Class SQLErrorLog
        Friend Sub [Error](ByVal ex As Exception)
            jnLog("jnClassSQL: " & ex.Message)
        End Sub
    End Class

    Private Shared ReadOnly log As New SQLErrorLog

    ''' <summary>The last error of the program, as ErrSet leaves it.</summary>
    Friend Shared LastErrorCode As Integer
    Friend Shared LastErrorText As String = ""

    Private Shared Sub ErrClearLastError(ByVal objSQL As jnClassSQL)
        objSQL._LastReturnCode = 0
        objSQL._LastErrorMessage = ""
    End Sub

    Private Shared Sub ErrSet(ByVal intCode As Integer, ByVal ex As Exception)
        LastErrorCode = intCode
        LastErrorText = ex.Message
    End Sub

End Class

Friend Module jnClassSQLStringExtensions
    ''' <summary>How often a text holds another (not overlapping).</summary>
    <Extension()>
    Friend Function CountSubstring(ByVal strText As String, ByVal strFind As String) As Integer
        If strFind = "" Then Return 0
        Return (strText.Length - strText.Replace(strFind, "").Length) \ strFind.Length
    End Function
End Module
