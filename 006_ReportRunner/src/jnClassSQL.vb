' Runs SQL text against either an ODBC data source or SQL Server and leaves the outcome in the
' class's Friend fields instead of returning it. A caller sets _ConnectionString and
' _CommandQuery, then calls CONNECT_ReturnSingleValue, CONNECT_ReturnMultipleValues or RUNQUERY.
' Each of these three picks the ODBC or SqlClient worker by looking for "DSN Connection" in the
' connection string, and runs only while _LastReturnCode is 0. Results go to _LastReturnValue, and
' failures go to _LastErrorMessage and _LastReturnCode. Every worker opens and closes its own
' connection per call, while ConnectSQL_ReturnDataTable takes its own connection string and
' statement and returns a DataTable.
Imports System.Data.Odbc
Imports System.Data.SqlClient

Public Class jnClassSQL

    Friend _ConnectionString As String = ""
    Friend _CommandQuery As String = ""
    Friend _LastReturnValue As String = ""
    Friend _LastErrorMessage As String = ""
    ''' <summary>
    ''' Starts as ecFunctionNotExecuted. The three dispatch methods test this value for 0 before
    ''' doing any work, so a failure code left here blocks later queries until it is cleared.
    ''' </summary>
    Friend _LastReturnCode As Integer = ReturnCodes.ecFunctionNotExecuted

    ''' <summary>
    ''' Default timeout, taken from ReturnCodes.ecSQLQueryTimeout unless the constructor replaces it
    ''' from preferences. It is copied to CommandTimeout in the five worker methods but not in
    ''' ConnectSQL_ReturnDataTable.
    ''' </summary>
    Friend _CommandTimeout As Integer = ReturnCodes.ecSQLQueryTimeout
    Sub New()
        ' The preference is only applied when IsStringLong accepts it; any other text leaves the
        ' default from the field initializer in place.
        Dim tmpValue As String = jnPreferences.GetProgramPreference(PreferenceKeys.pkSQLDefaultCommandTimeout)
        If jnImports.IsStringLong(tmpValue) Then
            Try
                ' CInt throws when the text cannot fit in an Integer, for example a very large
                ' number. The Catch then falls back to ecSQLQueryTimeoutError rather than the
                ' initial default.
                _CommandTimeout = CInt(tmpValue)
            Catch ex As Exception
                _CommandTimeout = ReturnCodes.ecSQLQueryTimeoutError
            End Try
        End If

    End Sub

#Region "CONNECT and RUN SQL QUERIES for Single Value or Multiple Values"
    Friend Sub CONNECT_ReturnSingleValue()
        ' The error state is cleared before the gate, so the query runs only if _LastReturnCode is
        ' 0 after ErrClearLastError.
        ErrClearLastError(Me)
        If _LastReturnCode = 0 Then
            ' Both sides are uppercased, so the match ignores case: "dsn connection=Reports" goes
            ' to ODBC, and any other string goes to SqlClient.
            If _ConnectionString.ToUpper.Contains("DSN Connection".ToUpper) Then
                ConnectODBC_ReturnSingleValue()
            Else
                ConnectSQL_ReturnSingleValue()
            End If
        End If

    End Sub

    Friend Sub CONNECT_ReturnMultipleValues()
        ErrClearLastError(Me)
        If _LastReturnCode = 0 Then
            If _ConnectionString.ToUpper.Contains("DSN Connection".ToUpper) Then
                ConnectODBC_ReturnMultipleValues()
            Else
                ConnectSQL_ReturnMultipleValues()
            End If
        End If

    End Sub

    Friend Sub RUNQUERY()
        ' Unlike the CONNECT methods, this does not call ErrClearLastError, so a code left over
        ' from an earlier call keeps the command from running without any new message.
        If _LastReturnCode = 0 Then
            If _ConnectionString.ToUpper.Contains("DSN Connection".ToUpper) Then
                ExecuteQueryODBC()
            Else
                ExecuteQuerySQL()
            End If
        End If
    End Sub


    ''' <summary>
    ''' A query containing "{CODETEXT(" is rejected with ecDatabaseWriteNotSupportedForField when it
    ''' contains INSERT, UPDATE or DELETE, or no SELECT. Checking stops at the first match.
    ''' </summary>
    Private Sub VerifySelectOnlyCommandQuery()
        If _CommandQuery.ToUpper.CountSubstring("INSERT") > 0 And _CommandQuery.Contains("{CODETEXT(") Then
            _LastErrorMessage = "SELECT ONLY Queries are supported for CODETEXT replacement. Please modify the query to a SELECT ONLY query with the {CODETEXT() ...} field in the Text value within the quotation marks."
            _LastReturnCode = ReturnCodes.ecDatabaseWriteNotSupportedForField
            Exit Sub
        End If

        If _CommandQuery.ToUpper.CountSubstring("UPDATE") > 0 And _CommandQuery.Contains("{CODETEXT(") Then
            _LastErrorMessage = "SELECT ONLY Queries are supported for CODETEXT replacement. Please modify the query to a SELECT ONLY query with the {CODETEXT() ...} field in the Text value within the quotation marks."
            _LastReturnCode = ReturnCodes.ecDatabaseWriteNotSupportedForField
            Exit Sub
        End If

        ' This check uppercases the query before looking for the CODETEXT marker, so "{codetext("
        ' in any case triggers it. The other three checks need the marker in exact uppercase.
        If _CommandQuery.ToUpper.CountSubstring("SELECT") = 0 And _CommandQuery.ToUpper.Contains("{CODETEXT(") Then
            _LastErrorMessage = "SELECT ONLY Queries are supported for CODETEXT replacement. Please modify the query to a SELECT ONLY query with the {CODETEXT() ...} field in the Text value within the quotation marks."
            _LastReturnCode = ReturnCodes.ecDatabaseWriteNotSupportedForField
            Exit Sub
        End If

        If _CommandQuery.ToUpper.CountSubstring("DELETE") > 0 And _CommandQuery.Contains("{CODETEXT(") Then
            _LastErrorMessage = "SELECT ONLY Queries are supported for CODETEXT replacement. Please modify the query to a SELECT ONLY query with the {CODETEXT() ...} field in the Text value within the quotation marks."
            _LastReturnCode = ReturnCodes.ecDatabaseWriteNotSupportedForField
            Exit Sub
        End If
    End Sub

    Private Sub ConnectODBC_ReturnSingleValue()
        Dim connection As New OdbcConnection
        Try

            connection.ConnectionString = _ConnectionString
            connection.Open()
            ' The query is trimmed here and in the ODBC multi-row reader, but not in
            ' ExecuteQueryODBC or any SqlClient method.
            Dim commandDatabase As OdbcCommand = New OdbcCommand(_CommandQuery.Trim, connection)
            commandDatabase.CommandTimeout = _CommandTimeout
            Dim reader As OdbcDataReader = commandDatabase.ExecuteReader
            If reader.HasRows = True Then
                If reader.Read Then
                    ' Only the first column of the first row is read, and it is not trimmed. With
                    ' no rows, _LastReturnValue keeps whatever it held before.
                    _LastReturnValue = reader(0).ToString()
                End If

            Else
                _LastErrorMessage = "Nothing was returned from this query."
                _LastReturnCode = ReturnCodes.ecDatabaseNothingReturned
            End If
            reader.Close()
            reader = Nothing
            commandDatabase.Dispose()
        Catch ex As Exception
            _LastErrorMessage = "ERROR in ConnectSQL_ReturnSingleValue()_ " & ex.Message
            _LastReturnCode = ReturnCodes.ecError

        Finally
            connection.Close()
            connection.Dispose()
            connection = Nothing
        End Try
    End Sub

    Private Sub ConnectODBC_ReturnMultipleValues()
        Dim connection As New OdbcConnection
        Try

            connection.ConnectionString = _ConnectionString
            connection.Open()
            Dim commandDatabase As OdbcCommand = New OdbcCommand(_CommandQuery.Trim, connection)
            commandDatabase.CommandTimeout = _CommandTimeout
            Dim reader As OdbcDataReader = commandDatabase.ExecuteReader
            If reader.HasRows = True Then
                Do While reader.Read
                    ' Values are appended to the existing _LastReturnValue, which is not reset
                    ' first. For rows "a " and "b" starting from empty, the result is "a" &
                    ' vbNewLine & "b" & vbNewLine.
                    _LastReturnValue = _LastReturnValue & reader(0).ToString().Trim & vbNewLine
                Loop
            Else
                _LastErrorMessage = "Nothing was returned from this query."
                _LastReturnCode = ReturnCodes.ecDatabaseNothingReturned
            End If
            reader.Close()
            reader = Nothing
            commandDatabase.Dispose()
            commandDatabase = Nothing
        Catch ex As Exception
            _LastErrorMessage = "ERROR in ConnectODBC_ReturnMultipleValues()_ " & ex.Message
            _LastReturnCode = ReturnCodes.ecError

        Finally
            connection.Close()
            connection.Dispose()
            connection = Nothing
        End Try
    End Sub

    Private Sub ExecuteQueryODBC()
        Dim connection As New OdbcConnection
        Try
            connection.ConnectionString = _ConnectionString
            connection.Open()
            Dim commandDatabase As OdbcCommand = New OdbcCommand(_CommandQuery, connection)
            commandDatabase.CommandTimeout = _CommandTimeout
            ' ExecuteNonQuery's Integer row count is stored in a String field. The comparisons
            ' below then convert it back to compare with the two return codes.
            _LastReturnValue = commandDatabase.ExecuteNonQuery

            ' A count equal to either return code is reported as 0 records. Otherwise the count is
            ' prefixed, so 3 affected rows gives "3 record(s) were affected by this SQL Command."
            If _LastReturnValue <> ReturnCodes.ecFunctionNotExecuted And _LastReturnValue <> ReturnCodes.ecDatabaseNothingReturned Then
                _LastReturnValue = _LastReturnValue & " record(s) were affected by this SQL Command."
            Else
                _LastReturnValue = "0 record(s) were affected by this SQL Command."
            End If
            ' The message always ends with a line break and the exact query text that was run.
            _LastReturnValue = _LastReturnValue & vbNewLine & _CommandQuery

            commandDatabase.Dispose()
            commandDatabase = Nothing

        Catch ex As Exception
            ' The failure is written three ways: logged, stored in the fields with
            ' ecDatabaseQueryExecutionError, and passed to ErrSet as ecError.
            log.Error(ex)
            _LastErrorMessage = "ERROR in ExecuteQueryODBC()_ " & ex.Message
            _LastReturnCode = ReturnCodes.ecDatabaseQueryExecutionError
            ErrSet(ReturnCodes.ecError, ex)

        Finally
            If connection IsNot Nothing Then
                connection.Close()
                connection.Dispose()
            End If
            connection = Nothing
        End Try
    End Sub
    Private Sub ConnectSQL_ReturnSingleValue()
        Dim connection As New SqlConnection
        Try

            connection.ConnectionString = _ConnectionString
            connection.Open()
            Dim commandDatabase As SqlCommand = New SqlCommand(_CommandQuery, connection)
            commandDatabase.CommandTimeout = _CommandTimeout
            Dim reader As SqlDataReader = commandDatabase.ExecuteReader
            If reader.HasRows = True Then
                Dim counter As Integer = ReturnCodes.ecFunctionNotExecuted
                ' The loop stops once counter changes after the first row. Because And evaluates
                ' both sides, reader.Read is called once more before the loop ends, so the trimmed
                ' first-column value of the first row is kept.
                Do While reader.Read And counter = ReturnCodes.ecFunctionNotExecuted
                    _LastReturnValue = reader(0).ToString().Trim
                    counter = ReturnCodes.ecGetCodeTextResults
                Loop
            Else
                _LastErrorMessage = "Nothing was returned from this query."
                _LastReturnCode = ReturnCodes.ecDatabaseNothingReturned
            End If
            reader.Close()
            reader = Nothing
            commandDatabase.Dispose()
            commandDatabase = Nothing
        Catch ex As Exception
            _LastErrorMessage = "ERROR in ConnectSQL_ReturnSingleValue()_ " & ex.Message
            ' Both a failed connection and a failed query end here, with ecDatabaseError in
            ' _LastReturnCode.
            _LastReturnCode = ReturnCodes.ecDatabaseError

        Finally
            connection.Close()
            connection.Dispose()
            connection = Nothing
        End Try
    End Sub
    Private Sub ConnectSQL_ReturnMultipleValues()
        Dim connection As New SqlConnection
        Try

            connection.ConnectionString = _ConnectionString
            connection.Open()
            Dim commandDatabase As SqlCommand = New SqlCommand(_CommandQuery, connection)
            commandDatabase.CommandTimeout = _CommandTimeout
            Dim reader As SqlDataReader = commandDatabase.ExecuteReader
            If reader.HasRows = True Then
                Do While reader.Read
                    _LastReturnValue = _LastReturnValue & reader(0).ToString().Trim & vbNewLine
                Loop
            Else
                _LastErrorMessage = "Nothing was returned from this query."
                ' An empty result sets ecDatabaseError, the same code used for exceptions. Callers
                ' can tell the two apart only by _LastErrorMessage.
                _LastReturnCode = ReturnCodes.ecDatabaseError
            End If
            reader.Close()
            reader = Nothing
            commandDatabase.Dispose()
            commandDatabase = Nothing
        Catch ex As Exception
            _LastErrorMessage = "ERROR in ConnectSQL_ReturnMultipleValues()_ " & ex.Message
            _LastReturnCode = ReturnCodes.ecDatabaseError

        Finally
            connection.Close()
            connection.Dispose()
            connection = Nothing
        End Try
    End Sub
    Private Sub ExecuteQuerySQL()
        Dim connection As New SqlConnection
        Try
            connection.ConnectionString = _ConnectionString
            connection.Open()
            Dim commandDatabase As SqlCommand = New SqlCommand(_CommandQuery, connection)
            commandDatabase.CommandTimeout = _CommandTimeout
            ' Same result handling as ExecuteQueryODBC, but a failure here sets
            ' ecDatabaseUpdateError instead of ecDatabaseQueryExecutionError.
            _LastReturnValue = commandDatabase.ExecuteNonQuery


            If _LastReturnValue <> ReturnCodes.ecFunctionNotExecuted And _LastReturnValue <> ReturnCodes.ecDatabaseNothingReturned Then
                _LastReturnValue = _LastReturnValue & " record(s) were affected by this SQL Command."
            Else
                _LastReturnValue = "0 record(s) were affected by this SQL Command."
            End If
            _LastReturnValue = _LastReturnValue & vbNewLine & _CommandQuery

            commandDatabase.Dispose()
            commandDatabase = Nothing

        Catch ex As Exception
            log.Error(ex)
            _LastErrorMessage = "ERROR in ExecuteQuerySQL()_ " & ex.Message
            _LastReturnCode = ReturnCodes.ecDatabaseUpdateError
            ErrSet(ReturnCodes.ecError, ex)

        Finally
            If connection IsNot Nothing Then
                connection.Close()
                connection.Dispose()
            End If
            connection = Nothing
        End Try
    End Sub
    ''' <summary>
    ''' Ignores _ConnectionString, _CommandQuery and _CommandTimeout, so the SqlCommand runs with
    ''' its default timeout. It does not check or clear _LastReturnCode before running.
    ''' </summary>
    Friend Function ConnectSQL_ReturnDataTable(ByVal strConnectionString As String, ByVal strSQLSelectStatement As String) As DataTable
        Dim dtable As New DataTable
        Dim connection As New SqlConnection
        Try
            connection.ConnectionString = strConnectionString
            connection.Open()

            Dim commandDatabase As SqlCommand = New SqlCommand(strSQLSelectStatement, connection)
            Dim adapterSQL As New SqlDataAdapter

            adapterSQL.SelectCommand = commandDatabase
            ' Fill loads every row and column of the result into dtable, which is created up front
            ' so that a DataTable is returned even on failure.
            adapterSQL.Fill(dtable)

            ' On success the connection is closed and set to Nothing here, so the Finally block's
            ' IsNot Nothing check skips it. On an exception, the Finally block closes and disposes
            ' it.
            connection.Close()
            connection = Nothing
        Catch ex As Exception
            _LastErrorMessage = "ERROR in ConnectSQL_ReturnDataTable()_ " & ex.Message
            _LastReturnCode = ReturnCodes.ecDatabaseError

        Finally
            If connection IsNot Nothing Then
                connection.Close()
                connection.Dispose()
            End If
            connection = Nothing
        End Try
        ' After a failure this may be an empty or partly filled table. Check _LastReturnCode to
        ' tell a failure from an empty result.
        Return dtable
    End Function

#End Region

End Class
