' Keeps one SQL Server connection plus a separate set of documentation structures for a report and
' for a subreport, and removes the stored documentation records for a report file name. The
' connection string, database owner and INI settings are read when the instance is created.
' ConnectToServer must run before ExecuteCommand, which uses the shared connection. ExecuteCommand
' reports failures through _LastReturnCode and _LastErrorMessage instead of throwing, and it hands
' back a looked-up value through _LastReturnValue. The removal routine uses that value as a report
' key and loops until no key is left for the name.
Imports System.Data.SqlClient
Partial Public Class jnClassReportRunnerDocumentor

    ''' <summary>
    ''' Takes the user name and a SQL-formatted timestamp once, so every record this instance writes
    ''' carries the same values; both keys start at zero.
    ''' </summary>
    Public Sub New()
        jnCurrentUserID = ModCPUFunctions.GetCurrentUserName ' 8950
        jnCurrentDateTime = ToSQLDate(NowDateTime, False) ' 9351
        jnCurrentReportKey = 0 ' 5935
        jnCurrentSubReportKey = 0 ' 5935
    End Sub
#Region "SQLServer Properties"
    ''' <summary>
    ''' Decrypted from settings when the instance is built; ConnectToServer gives it to each new
    ''' connection.
    ''' </summary>
    Friend _ConnectionString As String = modGeneral.DecryptMe(My.Settings.jnREPORTRUNNERCONNECTIONSTRING) '852157 on 9-15-2011
    Friend _DatabaseOwner As String = modGeneral.DecryptMe(My.Settings.jnREPORTRUNNERDATABASEOWNER) '697858 3-15-2011
    Friend _TablePrefix As String = ""
    Private jnSQLServerConnection As SqlConnection ' 4691
    Friend _IsConnected As Boolean = False ' 2670
    Friend _LastReturnCode As Integer = 0 ' 2675
    Friend _LastErrorMessage As String = ""
    Friend _LastReturnValue As String = ""
    Friend _ReportExceptionList As String = "" ' 7641
    Friend _OpenSourceRPTDirectly As String = GetINI("GENERAL", "OpenSourceRPTDirectly") ' 241 ' 8235
    Private _DocumentFieldsNotOnReport As String = GetINI("GENERAL", "DocumentFieldsNotOnReport") ' 8436
    Friend _bDocumentFieldsNotOnReport As Boolean = False ' 8467
#End Region
#Region "ReportRunner Documentor Structures\Properties"
    ''' <summary>
    ''' The report and the subreport each get their own structures, so a subreport's details stay
    ''' apart from the main report's.
    ''' </summary>
    Private oReportMaster As oStructureReportMaster = New oStructureReportMaster
    Private oReportTables As oStructureReportTables = New oStructureReportTables
    Private oReportFormulas As oStructureReportFormulas = New oStructureReportFormulas
    Private oReportParameters As oStructureReportParameters = New oStructureReportParameters
    Private oReportSortFields As oStructureReportSortFields = New oStructureReportSortFields
    Private oReportLinks As oStructureReportLinks = New oStructureReportLinks
    Private oReportObjects As oStructureReportObjects = New oStructureReportObjects

    Private oSubReportMaster As oStructureReportMaster = New oStructureReportMaster
    Private oSubReportTables As oStructureReportTables = New oStructureReportTables
    Private oSubReportFormulas As oStructureReportFormulas = New oStructureReportFormulas
    Private oSubReportParameters As oStructureReportParameters = New oStructureReportParameters
    Private oSubReportSortFields As oStructureReportSortFields = New oStructureReportSortFields
    Private oSubReportLinks As oStructureReportLinks = New oStructureReportLinks
    Private oSubReportObjects As oStructureReportObjects = New oStructureReportObjects

    Private jnCurrentUserID As String ' 8950
    Private jnCurrentDateTime As String ' 9351
    Private jnCurrentReportKey As Integer ' 5935
    Private jnCurrentSubReportKey As Integer ' 5935

#End Region
#Region "SQLServer Procedures"
    ''' <summary>
    ''' Uses today's date with no time part, month first, with a two-digit month and day and a
    ''' four-digit year.
    ''' </summary>
    Public Function GetLongDateSQLFormat() As String
        Return Format(Today, "MM/dd/yyyy") ' 1320
    End Function
    ''' <summary>
    ''' Each call makes a new connection and replaces the field. Any exception is caught, the flag
    ''' goes False and the code goes to -1, so the Boolean result is the only sign of failure.
    ''' </summary>
    Friend Function ConnectToServer() As Boolean
        Try
            jnSQLServerConnection = New SqlConnection 'Has to be at the beginning of the Sub
            SetConnectionString(jnSQLServerConnection, _ConnectionString) '2080
            OpenDatabase(jnSQLServerConnection) '2253
            _IsConnected = True
            _LastReturnCode = 0
            _LastErrorMessage = "jnDatabaseOpen successful."
        Catch ex As Exception
            _IsConnected = False
            _LastErrorMessage = "SQLServer_Connect - " & ex.Message
            _LastReturnCode = -1
        End Try
        Return _IsConnected
    End Function
    ''' <summary>
    ''' If closing throws, _IsConnected keeps its old value, so the result is True only when the
    ''' flag ended False.
    ''' </summary>
    Friend Function DisconnectFromServer() As Boolean
        Try
            CloseConnection(jnSQLServerConnection)
            DestroyConnection(jnSQLServerConnection)
            jnSQLServerConnection = Nothing
            _IsConnected = False
            _LastReturnCode = 0
            _LastErrorMessage = "jnDatabaseClose successful."
        Catch ex As Exception
            _LastErrorMessage = "SQLServer_Disconnect - " & ex.Message
            _LastReturnCode = -1
        End Try
        Return _IsConnected = False
    End Function
    ''' <summary>
    ''' With bReturnIdentity, the first column of the first row goes into _LastReturnValue; if there
    ''' is no row, the old value stays, so callers clear it first. Otherwise the affected-row count
    ''' is dropped. A success does not clear _LastErrorMessage.
    ''' </summary>
    Private Function ExecuteCommand(ByVal strCommand As String, Optional ByVal bReturnIdentity As Boolean = False) As Boolean
        Dim jnSQLServerCommand As SqlCommand = Nothing
        Dim jnSQLServerDataReader As SqlDataReader = Nothing
        Try
            jnSQLServerCommand = SetCommandString(strCommand, jnSQLServerConnection) '1085
            If bReturnIdentity Then
                jnSQLServerDataReader = SQLServerCommandExecuteReader(jnSQLServerCommand)
                If jnProcessRecordAvailable(jnSQLServerDataReader) Then '1455
                    Dim jnSQLServerDataReaderResult As Boolean = ReadRecord(jnSQLServerDataReader) '1619
                    _LastReturnValue = CStr(GetRecordItem(jnSQLServerDataReader, 0)) ' 1823
                End If
                CloseDataReader(jnSQLServerDataReader) '2218
                jnSQLServerDataReader = Nothing
            Else
                Dim iRecordCount As Integer = ExecuteNonQuery(jnSQLServerCommand) '2841
            End If
            DestroyCommand(jnSQLServerCommand)
            _LastReturnCode = 0
        Catch ex As Exception
            ' The normal cleanup was skipped when the exception hit, so the reader and the command
            ' are released here.
            If jnSQLServerDataReader IsNot Nothing Then jnSQLServerDataReader.Close()
            If jnSQLServerCommand IsNot Nothing Then jnSQLServerCommand.Dispose()
            _LastErrorMessage = "SQLServer_ExecuteCommand - " & ex.Message
            _LastReturnCode = -1
        End Try
        jnSQLServerCommand = Nothing
        ' The code is set on both paths, so the result reflects only this call.
        Return (_LastReturnCode <> 0) = False ' True for no errors
    End Function
    ''' <summary>
    ''' Each pass looks up one key for the name and runs a series of commands with that key. A
    ''' failed lookup leaves the code at -1 and makes the result False.
    ''' </summary>
    Friend Function RemoveReportRunnerDocumentorRecordsByReportName(ByVal strReportFileNameLong As String) As Boolean
        Dim iLastReportKey As Integer = 0
        Do
            _LastReturnValue = ""
            ' Single quotes are doubled so a name such as O'Brien stays inside the SQL string
            ' literal.
            If Not ExecuteCommand("" & _DatabaseOwner & "" & Replace(strReportFileNameLong, "'", "''") & "", True) Then
                Exit Do
            End If
            ' No row (the value stays empty) or a key of zero or less means no record is left for
            ' this name, which is the normal way out of the loop.
            If Val(_LastReturnValue) <= 0 Then
                Exit Do
            End If
            ' For example, a lookup value of "42" becomes key 42, and every command below is run
            ' with "42".
            Dim iReportKey As Integer = CInt(_LastReturnValue)
            ' The same key coming back means the previous pass could not remove it.
            If iReportKey = iLastReportKey Then
                Exit Do
            End If
            iLastReportKey = iReportKey
            ' The results of these commands are not checked. A failure here only shows as the same
            ' key coming back on the next pass.
            ExecuteCommand("" & _DatabaseOwner & "" & iReportKey.ToString() & "")
            ExecuteCommand("" & _DatabaseOwner & "" & iReportKey.ToString() & "")
            Dim bResult1 As Boolean = ExecuteCommand("" & _DatabaseOwner & "" & iReportKey.ToString() & "")
            ExecuteCommand("" & _DatabaseOwner & "" & iReportKey.ToString() & "")
            Dim bResult2 As Boolean = ExecuteCommand("" & _DatabaseOwner & "" & iReportKey.ToString() & "")
            Dim bResult3 As Boolean = ExecuteCommand("" & _DatabaseOwner & "" & iReportKey.ToString() & "")
            Dim bResult4 As Boolean = ExecuteCommand("" & _DatabaseOwner & "" & iReportKey.ToString() & "")
            ' Resets the code so a failed command in this pass cannot make the method return
            ' False.
            _LastReturnCode = 0
        Loop
        ' False only when the loop ended because a lookup failed.
        Return (_LastReturnCode <> 0) = False
    End Function
#End Region
End Class
