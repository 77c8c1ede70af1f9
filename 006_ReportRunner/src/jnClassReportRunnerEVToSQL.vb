''' <summary>
''' Stores XML text in SQL Server tables and reads it back, and creates or drops those tables, all
''' through one connection held in the instance. ConnectToServer opens that connection from
''' _ConnectionString, each command method then reuses it, and DisconnectFromServer closes it.
''' Failures are caught and reported through _LastReturnCode and _LastErrorMessage rather than
''' thrown, so callers check the Boolean result or those fields. Inserts take their values from
''' oXMLFile, turning line breaks in the XML into a &lt;NEWXMLROW/&gt; marker, and
''' FetchReportRunnerEnterpriseViewerXML turns the markers back into line breaks. Table names are
''' prefixed with _DatabaseOwner as the schema.
''' </summary>
Public Class jnClassReportRunnerEVToSQL

    ''' <summary>
    ''' Holds one row's three column values; callers fill oXMLFile before calling
    ''' InsertAReportRunnerEnterpriseViewerRecord.
    ''' </summary>
    Structure oStructureXMLFile
        Friend XMLData As String
        Friend XMLUserID As String
        Friend XMLDateTimeUpdated As String
    End Structure

    Friend oXMLFile As oStructureXMLFile


    Friend jnCurrentUserID As String = clsUserLogin.MailID
    Friend _ConnectionString As String = ""
    Friend _DatabaseOwner As String = ""

    ''' <summary>
    ''' Created by ConnectToServer and set to Nothing by DisconnectFromServer; the command methods
    ''' use it as it stands, so they must run between those two calls.
    ''' </summary>
    Dim jnSQLServerConnection As SqlClient.SqlConnection
    Friend _IsConnected As Boolean = False
    ''' <summary>
    ''' Codes set here: 0 success, -3 connect, -4 disconnect, -5 ExecuteCommand, -6
    ''' ExecuteCommandWithParms, -9 DropTable.
    ''' </summary>
    Friend _LastReturnCode As Integer = 0
    Friend _LastErrorMessage As String = ""
    ''' <summary>
    ''' Written only by ExecuteCommand when bReturnIdentity is True.
    ''' </summary>
    Friend _LastReturnValue As String = ""

    Friend Function ConnectToServer() As Boolean

        Try

            jnSQLServerConnection = New SqlClient.SqlConnection
            jnSQLServerConnection.ConnectionString = _ConnectionString
            jnSQLServerConnection.Open()

            _IsConnected = True
            _LastReturnCode = 0
            _LastErrorMessage = "Mail Server Connected"

        Catch ex As Exception

            _IsConnected = False
            _LastErrorMessage = String.Format("ConnectToMailServer returned error: {0}", ex.Message)

            ' The method returns False instead of throwing; the exception text stays in
            ' _LastErrorMessage.
            _LastReturnCode = -3

        End Try

        Return _IsConnected

    End Function

    Friend Function DisconnectFromServer() As Boolean

        Try

            ' If no connection was ever opened, Close throws, the catch records -4, and
            ' _IsConnected keeps its earlier value.
            jnSQLServerConnection.Close()
            jnSQLServerConnection.Dispose()
            jnSQLServerConnection = Nothing

            _IsConnected = False
            _LastReturnCode = 0
            _LastErrorMessage = "Mail Server Disconnected"

        Catch ex As Exception
            _LastErrorMessage = String.Format("DisconnectFromMailServer returned error: {0}", ex.Message)

            _LastReturnCode = -4

        End Try

        ' True only when the connection is now marked closed; a failed close from a connected
        ' state returns False.
        Return _IsConnected = False

    End Function

    Private Function ExecuteCommand(ByVal strCommand As String,
                                    Optional ByVal bReturnIdentity As Boolean = False) As Boolean

        Dim jnSqlCommand As SqlClient.SqlCommand = Nothing

        Try

            jnSqlCommand = New SqlClient.SqlCommand(strCommand, jnSQLServerConnection)

            ' True runs the command as a reader so a selected value can be captured; False runs it
            ' only for its effect.
            If bReturnIdentity = True Then


                '*** Return the "last Inserted Primary Key Identity field as a ReturnValue
                _LastReturnValue = ""
                ' The reader returns whatever the command selects;
                ' FetchReportRunnerEnterpriseViewerXML uses this path to read an XMLData value.
                Dim jnReader As SqlClient.SqlDataReader = jnSqlCommand.ExecuteReader

                Try
                    If jnReader.HasRows Then

                        jnReader.Read()
                        ' Only the first column of the first row is kept. With no rows,
                        ' _LastReturnValue is left empty.
                        _LastReturnValue = CStr(jnReader.GetValue(0))
                    End If

                Finally
                    ' Closing in Finally releases the connection for the next command even if Read
                    ' or GetValue throws, since a SqlConnection allows one open reader by default.
                    jnReader.Close()
                End Try
                jnReader = Nothing

            Else

                Dim intRecords As Integer = jnSqlCommand.ExecuteNonQuery

            End If

            jnSqlCommand.Dispose()
            _LastReturnCode = 0

        Catch ex As Exception

            _LastErrorMessage = String.Format("ExecuteCommand returned error: {0}", ex.Message)

            _LastReturnCode = -5

        End Try

        ' Disposing a SqlCommand a second time has no further effect, so this covers the exception
        ' path without harming the success path.
        If jnSqlCommand IsNot Nothing Then jnSqlCommand.Dispose()
        jnSqlCommand = Nothing

        ' Success is judged by _LastReturnCode, which is reset to 0 on every successful command.
        Return _LastReturnCode = 0

    End Function

    Private Function ExecuteCommandWithParms(ByVal strCommand As String,
                                             ByVal ParmC1 As String,
                                             ByVal ParmC2 As String,
                                             ByVal ParmC3 As String) As Boolean

        Try
            Dim SqlCommand As New SqlClient.SqlCommand(strCommand, jnSQLServerConnection)

            ' The names Name, ToName and ToValue bind to @Name, @ToName and @ToValue in the insert
            ' text; only the first value has line breaks replaced, e.g. "<a>" & vbCrLf & "<b/>" is
            ' stored as "<a><NEWXMLROW/><b/>".
            Dim pParameter1 As SqlClient.SqlParameter = SqlCommand.Parameters.Add("Name", Replace(ParmC1, vbCrLf, "<NEWXMLROW/>"))

            Dim pParameter2 As SqlClient.SqlParameter = SqlCommand.Parameters.Add("ToName", ParmC2)

            SqlCommand.Parameters.Add("ToValue", ParmC3)

            SqlCommand.ExecuteNonQuery()
            SqlCommand.Dispose()

            '*** Any failure will throw an exception
            _LastReturnCode = 0

        Catch ex As Exception

            _LastErrorMessage = String.Format("ExecuteCommand returned error: {0}", ex.Message)

            _LastReturnCode = -6


        End Try

        Return _LastReturnCode = 0

    End Function


    Friend Function InsertAReportRunnerEnterpriseViewerRecord(strType As String) As Boolean


        Dim strCommand As String = ""

        ' With _DatabaseOwner "dbo" and strType "Designer_XmlFiles" the pieces join into "INSERT
        ' INTO dbo.Designer_XmlFiles (XMLData, XMLUserID, XMLDateTimeUpdated) VALUES (@Name,
        ' @ToName, @ToValue)", so strType is the table name.
        Dim stringItems(6) As String
        stringItems(0) = "INSERT INTO "
        stringItems(1) = _DatabaseOwner
        stringItems(2) = "."
        stringItems(3) = strType
        stringItems(4) = " ("
        stringItems(5) = "XMLData, XMLUserID, XMLDateTimeUpdated) VALUES "
        stringItems(6) = "(@Name, @ToName, @ToValue)"
        strCommand = String.Concat(stringItems)

        ' The message box shows the SQL text; the database error stays in _LastErrorMessage.
        If ExecuteCommandWithParms(strCommand, oXMLFile.XMLData, oXMLFile.XMLUserID, oXMLFile.XMLDateTimeUpdated) = False Then
            MsgBox(String.Format("InsertAMailRecord: {0}", strCommand))
        End If

        Return _LastReturnCode = 0

    End Function

    Friend Function CreateReportRunnerEnterpriseViewerTables() As Boolean

        Dim strCommand As String = ""

        ' The other two tables are attempted only if Designer_XmlFiles is created.
        strCommand = String.Format("CREATE TABLE {0}.{1} " & vbCrLf &
                                    "(" & vbCrLf &
                                    "XMLData NVARCHAR(MAX) NULL," & vbCrLf &
                                    "XMLUserID VARCHAR(50) NULL," & vbCrLf &
                                    "XMLDateTimeUpdated VARCHAR(50) NULL" & vbCrLf &
                                    ")", _DatabaseOwner, "Designer_XmlFiles")

        If ExecuteCommand(strCommand) Then
            strCommand = String.Format("CREATE TABLE {0}.{1} " & vbCrLf &
                                                                "(" & vbCrLf &
                                                                 "REVUserName VARCHAR(50) NOT NULL," & vbCrLf &
                                                                "REVUserPassword VARCHAR(50) NULL," & vbCrLf &
                                                                "REVLastAuthenticationDateTime VARCHAR(50) NULL," & vbCrLf &
                                                                "REVLastWebLinkUsed VARCHAR(255) NULL," & vbCrLf &
                                                                "REVLastUsedDateTime VARCHAR(50) NULL" & vbCrLf &
                                                                 ")", _DatabaseOwner, "Report_Runner_EV_Users")

            ' The result for Report_Runner_EV_Users is ignored; the method's result depends on
            ' Action_XmlFiles alone.
            If ExecuteCommand(strCommand) = False Then
                '*** Don't Error if already there
            End If

            strCommand = String.Format("CREATE TABLE {0}.{1} " & vbCrLf &
                                        "(" & vbCrLf &
                                        "XMLData NVARCHAR(MAX) NULL," & vbCrLf &
                                        "XMLUserID VARCHAR(50) NULL," & vbCrLf &
                                        "XMLDateTimeUpdated VARCHAR(50) NULL" & vbCrLf &
                                        ")", _DatabaseOwner, "Action_XmlFiles")

            Return ExecuteCommand(strCommand)

        End If

        Return False

    End Function

    Friend Function DropTable(strTable As String) As Boolean

        ' IF EXISTS lets a missing table count as success; any failure replaces ExecuteCommand's
        ' message and -5 with this method's own message and -9.
        If ExecuteCommand(String.Format("IF EXISTS(SELECT * FROM information_schema.tables WHERE table_schema = '{0}' AND table_name = '{1}') DROP TABLE {0}.{1}", _DatabaseOwner, strTable)) Then
            Return True
        Else
            _LastErrorMessage = String.Format("DropTable() Failed: {0}.{1} - Most Usually Caused by Table in use by another User", _DatabaseOwner, strTable)
            _LastReturnCode = -9
            Return False
        End If

    End Function

    Friend Function FetchReportRunnerEnterpriseViewerXML(strType As String) As String

        Dim strCommand As String = ""
        Dim strReply As String = ""
        ' The extension is compared in lower case, so ".XML" selects Designer_XmlFiles and ".RVA"
        ' selects Action_XmlFiles; any other value leaves strCommand empty, ExecuteCommand fails,
        ' and an empty string is returned.
        Dim strXMLFileType As String = strType.ToLower

        If strXMLFileType = LCase(".xml") Then
            strCommand = String.Format("SELECT XMLData FROM {0}.{1}", _DatabaseOwner, "Designer_XmlFiles")
        ElseIf strXMLFileType = LCase(".rva") Then
            strCommand = String.Format("SELECT XMLData FROM {0}.{1}", _DatabaseOwner, "Action_XmlFiles")
        End If

        ' Only the first row's XMLData is read, whatever number of rows the table holds.
        If ExecuteCommand(strCommand, True) Then
            ' Raw line breaks are removed first and each marker then becomes a line break, so
            ' "<a><NEWXMLROW/><b/>" comes back as "<a>" & vbCrLf & "<b/>".
            strReply = Replace(Replace(_LastReturnValue, vbCrLf, ""), "<NEWXMLROW/>", vbCrLf)
        End If

        Return strReply

    End Function

End Class
