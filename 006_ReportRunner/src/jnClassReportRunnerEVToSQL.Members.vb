' The members of the Enterprise Viewer SQL class that the admin screens call under other names
' (frmMireNiaAdminConfigureSQL, frmMireNiaAdminGroupsAndUsersList, frmMireNiaAdminReportsList): each forwards to the
' class's own connection, table, insert and fetch code.
Partial Public Class jnClassReportRunnerEVToSQL

    ''' <summary>The user the rows are written for: the logged-on user.</summary>
    Private NotInheritable Class clsUserLogin
        Friend Shared ReadOnly Property MailID As String
            Get
                Return Environment.UserName
            End Get
        End Property
    End Class

    ''' <summary>Opens the connection; True when it is open.</summary>
    Friend Function IsConnected() As Boolean
        Return ConnectToServer()
    End Function

    Friend Function Connect() As Boolean
        Return ConnectToServer()
    End Function

    Friend Function Disconnect() As Boolean
        Return DisconnectFromServer()
    End Function

    Friend Function CloseConnection() As Boolean
        Return DisconnectFromServer()
    End Function

    Friend Function BuildSQLSchemaMainEVTables() As Boolean
        Return CreateReportRunnerEnterpriseViewerTables()
    End Function

    Friend Function SaveEnterpriseViewerXMLDocument(ByVal strType As String) As Boolean
        Return InsertAReportRunnerEnterpriseViewerRecord(strType)
    End Function

    Friend Function UpdateJnConfigureToSQL(ByVal strType As String) As Boolean
        Return InsertAReportRunnerEnterpriseViewerRecord(strType)
    End Function

    ''' <summary>The XML the Enterprise Viewer keeps in SQL Server: the groups and users, or the reports.</summary>
    Friend Function GetTableXML(ByVal strTable As String) As String
        Return FetchReportRunnerEnterpriseViewerXML(If(strTable = "GroupsAndUsers", ".rva", ".xml"))
    End Function

    ''' <summary>Connects and looks for the groups and users XML in SQL Server: return code 2 when it is there.</summary>
    Friend Function CheckIfMireNiaConfigFileExistsInSQL() As Boolean
        If Not ConnectToServer() Then Return False
        If GetTableXML("GroupsAndUsers") <> "" Then _LastReturnCode = 2
        Return _LastReturnCode = 2
    End Function

    ' The same under the names the viewer's enterprise logon uses (frmSplashScreenViewer).
    Friend Function _Open() As Boolean
        Return ConnectToServer()
    End Function

    Friend Function _Close() As Boolean
        Return DisconnectFromServer()
    End Function

    Friend Function _GetXMLFileData(ByVal strType As String) As String
        Return FetchReportRunnerEnterpriseViewerXML(strType)
    End Function

    Friend Function UpdateXMLFileData(ByVal strType As String) As Boolean
        Return InsertAReportRunnerEnterpriseViewerRecord(strType)
    End Function

End Class
