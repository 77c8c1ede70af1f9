' The rest of kkClassActiveDirectoryLDAPS: the members its callers use under other names (the Viewer's Enterprise
' logon, frmMAINViewer.LdapLogin.vb; the admin reports list, frmMireNiaAdminReportsList.LoadAndLdap.vb), each on a member of
' kkClassActiveDirectoryLDAPS.vb, and its log.
Partial Public Class kkClassActiveDirectoryLDAPS

    Public Function GetListOfSecurityGroupNamesViaLDAP(hostIp As String, userName As String, password As String) As ArrayList
        Return GetGroupsAssignedToAuthenticatedUser(hostIp, userName, password)
    End Function

    Public ReadOnly Property VBErrorMessage() As String
        Get
            Return LastError
        End Get
    End Property

    Public Function GivenName() As String
        Return FirstName
    End Function

    Public Function Surname() As String
        Return LastName
    End Function

    Public Function Mail() As String
        Return EmailAddress
    End Function

    Private Sub LogProcessEvents(strMessage As String)
        jnLog("kkClassActiveDirectoryLDAPS: " & strMessage)
    End Sub

End Class
