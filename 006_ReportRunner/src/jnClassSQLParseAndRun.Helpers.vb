' The names jnClassSQLParseAndRun.vb calls: its progress messages (written to the program's log), the value of a
' rule field, the paths it compares, the SQL command-line tool it starts, and the program globals it reads
' (jnCommon).
Partial Public Class jnClassSQLParseAndRun

    ''' <summary>The program's globals (My.Application), as this class reads them.</summary>
    Private ReadOnly Property jnCommon As My.MyApplication
        Get
            Return My.Application
        End Get
    End Property

    ''' <summary>Writes a progress message of the SQL check to the program's log.</summary>
    Private Function MessageShowDialog(ByVal strMessage As String) As Boolean
        Return jnLog(strMessage)
    End Function

    ''' <summary>The text of a rule field; an empty field (DBNull or Nothing) is "".</summary>
    Private Function NoNull(ByVal objValue As Object) As String
        If objValue Is Nothing OrElse IsDBNull(objValue) Then Return ""
        Return CStr(objValue)
    End Function

    ''' <summary>The full form of a path (a mapped drive stays as it is here).</summary>
    Private Function MapPathUNC(ByVal strPath As String) As String
        If strPath = "" Then Return ""
        Return IO.Path.GetFullPath(strPath)
    End Function

    ''' <summary>True when the two paths name the same folder.</summary>
    Private Function jnComparePaths(ByVal strFirst As String, ByVal strSecond As String) As Boolean
        Return String.Equals(strFirst.TrimEnd(IO.Path.DirectorySeparatorChar, "\"c), strSecond.TrimEnd(IO.Path.DirectorySeparatorChar, "\"c), StringComparison.OrdinalIgnoreCase)
    End Function

    ''' <summary>The SQL command-line tool that runs a rule's script: the program setting [SQL] CommandPath, by default
    ''' SQL Server's sqlcmd.</summary>
    Private Function GetSQLCommandPath() As String
        Dim strPath As String = GetSetting(Application.ProductName, "SQL", "CommandPath", "")
        Return If(strPath = "", "sqlcmd", strPath)
    End Function

    Private Sub NullifyObject(ByVal objValue As Object)
        Dim objDisposable As IDisposable = TryCast(objValue, IDisposable)
        If objDisposable IsNot Nothing Then objDisposable.Dispose()
    End Sub

End Class
