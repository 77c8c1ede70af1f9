' Drops one table or creates the documentor's seven tables under the configured database owner,
' running each statement through ExecuteSQLNonQuery. DropTable builds its statement from
' SQL_DROP_TABLE fragments, while creation formats one shared template per table definition. Both
' return False on the first failed statement.
Imports System.Data.SqlClient
Partial Public Class jnClassReportRunnerDocumentor
	Friend Function DropTable(strTable As String) As Boolean
		' Nine parts joined by String.Concat, with fragments 0, 1, 2, 1 and 3 placed around the
		' owner and table name, which each appear twice.
		Dim sSQL(8) As String
		sSQL(0) = SQL_DROP_TABLE(0)
		sSQL(1) = _DatabaseOwner
		sSQL(2) = SQL_DROP_TABLE(1)
		sSQL(3) = strTable
		sSQL(4) = SQL_DROP_TABLE(2)
		sSQL(5) = _DatabaseOwner
		sSQL(6) = SQL_DROP_TABLE(1)
		sSQL(7) = strTable
		sSQL(8) = SQL_DROP_TABLE(3)
		If Not ExecuteSQLNonQuery(Me, String.Concat(sSQL), False) Then
			' Callers read _LastErrorMessage and _LastReturnCode after a False result.
			_LastErrorMessage = String.Format(jnMainForm.gResourceManager.GetString("DOCUMENTOR_ERROR_DROPPING_OBJECT"), _
																				_DatabaseOwner, _
																				jnMainForm.gResourceManager.GetString("DOCUMENTOR_TABLE"), _
																				strTable)
			_LastReturnCode = RETURN_ERROR_SQL_NONQUERY
			Return False
		End If
		Return True
	End Function
	Friend Function CreateReportRunnerDocumentorDatabaseAndTables() As Boolean
		' returns boolean
		Dim strSQL As String = ""
		strSQL = String.Format(SQL_CREATE_TABLE(0), _DatabaseOwner, CREATE_TABLE_NRD_FILE)
		' Any failure stops the sequence, so tables already created stay, and no error message is
		' set here.
		If Not ExecuteSQLNonQuery(Me, strSQL, False) Then Return False
		strSQL = String.Format(SQL_CREATE_TABLE(0), _DatabaseOwner, CREATE_TABLE_NRD_FIELD)
		If Not ExecuteSQLNonQuery(Me, strSQL, False) Then Return False
		strSQL = String.Format(SQL_CREATE_TABLE(0), _DatabaseOwner, CREATE_TABLE_NRD_PROCEDURE)
		If Not ExecuteSQLNonQuery(Me, strSQL, False) Then Return False
		strSQL = String.Format(SQL_CREATE_TABLE(0), _DatabaseOwner, CREATE_TABLE_NRD_PROCEDURE_PARAMETER)
		If Not ExecuteSQLNonQuery(Me, strSQL, False) Then Return False
		strSQL = String.Format(SQL_CREATE_TABLE(0), _DatabaseOwner, CREATE_TABLE_NRD_SUBREPORT)
		If Not ExecuteSQLNonQuery(Me, strSQL, False) Then Return False
		strSQL = String.Format(SQL_CREATE_TABLE(0), _DatabaseOwner, CREATE_TABLE_NRD_TABLE)
		If Not ExecuteSQLNonQuery(Me, strSQL, False) Then Return False
		strSQL = String.Format(SQL_CREATE_TABLE(0), _DatabaseOwner, CREATE_TABLE_NRD_VARIABLE)
		If Not ExecuteSQLNonQuery(Me, strSQL, False) Then Return False
		Return True
	End Function
End Class
