' The rest of jnClassActiveDirectoryLDAP: the members its callers use under other names (the Viewer's Enterprise
' logon, frmMAINViewer.LdapLogin.vb; the admin reports list, frmMireNiaAdminReportsList.LoadAndLdap.vb), each on a member of
' jnClassActiveDirectoryLDAP.vb.
Partial Public Class jnClassActiveDirectoryLDAP

    Public Function GetListOfSecurityGroupNamesViaLDAP(hostIp As String, userName As String, password As String) As ArrayList
        Return GetGroupsAssignedToAuthenticatedUser(hostIp, userName, password)
    End Function

    ReadOnly Property VBErrorMessage() As String
        Get
            Return LastError
        End Get
    End Property

    Function GivenName() As String
        Return FirstName
    End Function

    Function Surname() As String
        Return LastName
    End Function

    Function Mail() As String
        Return EmailAddress
    End Function

End Class
