' Looks up users and groups in a directory over LDAP with SSL. Each public query method builds its
' own connection, binds with Basic authentication, runs one subtree search under the configured
' base DN and disposes the connection in a Finally block. The server certificate is accepted only
' if the platform's X509 chain check passes. GetGroupsAssignedToAuthenticatedUser also stores the
' user's first name, last name and email in fields that the read-only properties expose
' afterwards. Both group methods pass distinguished names through CleanUpCNs to get plain names,
' and both record failures in LastError. jnGetCurrentDomain only reads configuration and never
' contacts the server.
Imports System.DirectoryServices.Protocols
Imports System.Security.Cryptography.X509Certificates

Imports System.Net
Imports System.Text


Public Class kkClassActiveDirectoryLDAPS

    Private pLDAPS_Server As String = ""
    Private pLDAPS_BaseDN As String = ""
    ''' <summary>
    ''' Used by every connection this class opens, so it must match the server's SSL listener.
    ''' </summary>
    Private pLDAPS_Port As Int32 = 636       'Secure port is 636.  Choose based on server config
    Private pLDAPS_UserName As String = ""
    Private pLDAPS_Password As String = ""
    Private pLDAPS_UPN_Domain As String = ""
    ''' <summary>
    ''' Set to empty on success and to a message on failure by the two group methods;
    ''' jnGetActiveDirectoryEmail never touches it.
    ''' </summary>
    Dim _error As String = ""
    Private _filter As String = ""
    ''' <summary>
    ''' This and the next two fields are written only by GetGroupsAssignedToAuthenticatedUser, and
    ''' only when the user entry is found, so after a failed lookup they still hold values from an
    ''' earlier call.
    ''' </summary>
    Private _givenname As String = ""
    Private _surname As String = ""
    Private _emailaddress As String = ""

    Public Sub New(ByVal ldapsServer As String, ByVal ldapsBaseDN As String, ByVal ldapsPort As Int32, ByVal ldapsUserName As String, ByVal ldapsPassword As String, ByVal ldapsUPNDomain As String, Optional ByVal filter As String = "")
        pLDAPS_Server = ldapsServer
        pLDAPS_BaseDN = ldapsBaseDN
        pLDAPS_Port = ldapsPort
        pLDAPS_UserName = ldapsUserName
        pLDAPS_Password = ldapsPassword
        pLDAPS_UPN_Domain = ldapsUPNDomain

        _filter = filter
    End Sub

    ''' <summary>
    ''' Server, base DN and credentials stay empty here, so callers of this constructor must pass
    ''' hostIp to the group methods for them to reach a server.
    ''' </summary>
    Public Sub New(Optional ByVal filter As String = "")
        _filter = filter

        pLDAPS_Port = 636


    End Sub

    Public ReadOnly Property LastError() As String
        Get
            Return _error
        End Get
    End Property
    Public ReadOnly Property FirstName() As String
        Get
            Return _givenname
        End Get

    End Property
    Public ReadOnly Property LastName() As String
        Get
            Return _surname
        End Get

    End Property
    Public ReadOnly Property EmailAddress() As String
        Get
            Return _emailaddress
        End Get

    End Property

    ' Authenticates the user against the directory and returns the cleaned-up names of the groups the user is a member of
    Public Function GetGroupsAssignedToAuthenticatedUser(ByVal hostIp As String, ByVal userName As String, ByVal password As String) As ArrayList

        Dim groups As New List(Of String)
        Try
            LogProcessEvents("GetGroupsAssignedToAuthenticatedUser() User:" & userName & " Host:" & hostIp)

            ' An empty or Nothing hostIp falls back to the configured server.
            Dim getHostIp As String
            If Not String.IsNullOrEmpty(hostIp) Then
                getHostIp = hostIp
            Else
                getHostIp = pLDAPS_Server
            End If

            Dim getUserName As String
            getUserName = userName

            If Not getUserName.Contains("@") Then
                getUserName = getUserName & "@" & pLDAPS_UPN_Domain
            End If

            Dim getSearchString As String
            getSearchString = userName

            ' The search key is the text before the first "@" of the caller's input, so
            ' "jsmith@corp" searches sAMAccountName "jsmith". A Nothing userName fails at the
            ' Contains call above and ends in the outer Catch.
            getSearchString = getSearchString.Split(New Char() {"@"c})(0)
            ' True marks the host as a fully qualified DNS name and False selects a TCP connection
            ' rather than UDP.
            Dim current_connection_identifier As New LdapDirectoryIdentifier(getHostIp, pLDAPS_Port, True, False)
            Dim usercontextconn As LdapConnection = New LdapConnection(current_connection_identifier)

            Try
                usercontextconn.AuthType = AuthType.Basic
                usercontextconn.SessionOptions.SecureSocketLayer = True

                ' Binding with the user's own password is the authentication check: a rejected
                ' bind throws, the outer Catch sets LastError and the method returns Nothing.
                usercontextconn.Credential = New System.Net.NetworkCredential(getUserName, password)

                ' Returning False from this callback rejects the server certificate, so the bind
                ' fails when the chain cannot be built or validated.
                usercontextconn.SessionOptions.VerifyServerCertificate = New VerifyServerCertificateCallback(Function(conn, cert) New X509Certificate2(cert).Verify())

                LogProcessEvents("  Re-Binding to Verify Authentication Details from User Login Process" & getSearchString)
                usercontextconn.Bind()
                LogProcessEvents("  AD Context Bind Success")

                ' The escaped name keeps filter syntax intact; for example "a*b" becomes "a\2ab",
                ' which matches only that literal name.
                Dim pLDAPS_BaseDN_filter As String = "(&(objectClass=user)(sAMAccountName=" & EscapeLdapFilterValue(getSearchString) & "))"

                Dim root As String
                root = pLDAPS_BaseDN

                Const att1 As String = "memberof"
                Const att2 As String = "givenname"    'firstname
                Const att3 As String = "sn"    'lastname
                Const att4 As String = "mail"    'email
                Dim atts() As String
                ' ReDim with upper bound 4 gives five slots, 0 through 4, exactly filled below.
                ReDim atts(4)
                atts(0) = "cn"
                atts(1) = att1
                atts(2) = att2
                atts(3) = att3
                atts(4) = att4
                Dim scope As Int32 = SearchScope.Subtree


                Dim req As SearchRequest = New SearchRequest(root, pLDAPS_BaseDN_filter, scope, atts)

                Dim response As SearchResponse = CType(usercontextconn.SendRequest(req), SearchResponse)

                ' Only the first matching entry is used if several accounts match.
                If response.Entries.Count > 0 Then
                    Dim sResult As SearchResultEntry = response.Entries(0)

                    LogProcessEvents("  Getting user name attributes")
                    ' Cleared before reading so a missing attribute on this entry leaves an empty
                    ' property rather than the previous user's value.
                    _givenname = ""
                    _surname = ""
                    _emailaddress = ""
                    Try
                        ' A field is only set when its attribute is present. Otherwise
                        ' FirstName, LastName and EmailAddress stay empty for this
                        ' call.
                        If sResult.Attributes.Contains(att2) Then
                            ' Only the first value of a multi-valued attribute is kept.
                            _givenname = sResult.Attributes(att2)(0)
                        End If

                    Catch ex As Exception
                        ' Each attribute read has its own Try, so a failure on one still lets the
                        ' others and the group list be read.
                        LogProcessEvents("Cannot get att1: " & ex.Message)
                        _givenname = ""
                    End Try
                    Try
                        If sResult.Attributes.Contains(att3) Then
                            _surname = sResult.Attributes(att3)(0)
                        End If
                    Catch ex As Exception
                        LogProcessEvents("Cannot get att2: " & ex.Message)
                        _surname = ""
                    End Try
                    Try
                        If sResult.Attributes.Contains(att4) Then
                            _emailaddress = sResult.Attributes(att4)(0)
                        End If
                    Catch ex As Exception
                        LogProcessEvents("Cannot get att3: " & ex.Message)
                        _emailaddress = ""
                    End Try
                    LogProcessEvents("  Getting user membership attributes")

                    If sResult.Attributes.Contains(att1) Then
                        ' Each memberof value is a full group DN, read as a string.
                        For Each sMember As Object In sResult.Attributes(att1).GetValues(GetType(String))
                            Dim tempsMember As String
                            tempsMember = sMember
                            groups.Add(tempsMember)
                        Next
                    End If

                    LogProcessEvents("  isAutheniticated success:" & groups.Count.ToString())
                    _error = ""

                    LogProcessEvents("  Cleaning up group names")
                    ' A user with no groups yields an empty list, not Nothing; Nothing from this
                    ' method always means failure or no matching entry.
                    Return CleanUpCNs(New ArrayList(groups))
                Else
                    ' The bind succeeded but the search found no account, so the caller gets
                    ' Nothing with this message.
                    _error = "Error finding patron in LDAPS."
                    Return Nothing
                End If
            Finally
                ' this section is executed whether an exception is thrown or not
                If usercontextconn IsNot Nothing Then
                    ' Runs on the Return paths too, so the connection is closed before any result
                    ' reaches the caller.
                    usercontextconn.Dispose()
                End If
            End Try
        Catch ex As Exception
            _error = "Error checking user information: " & ex.Message
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Returns all the domain groups
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function GetAllDomainGroupsWithoutIDAndPasswordMethod3(ByVal hostIp As String) As ArrayList
        ' Unlike the user method, this binds with the service account held in the fields.
        Try
            Dim getHostIp As String
            If Not String.IsNullOrEmpty(hostIp) Then
                getHostIp = hostIp
            Else
                getHostIp = pLDAPS_Server
            End If

            Dim current_connection_identifier As New LdapDirectoryIdentifier(getHostIp, pLDAPS_Port, True, False)
            Dim usercontextconn As LdapConnection = New LdapConnection(current_connection_identifier)

            Try
                usercontextconn.AuthType = AuthType.Basic
                usercontextconn.SessionOptions.SecureSocketLayer = True

                usercontextconn.Credential = New System.Net.NetworkCredential(pLDAPS_UserName, pLDAPS_Password)
                usercontextconn.SessionOptions.VerifyServerCertificate = New VerifyServerCertificateCallback(Function(conn, cert) New X509Certificate2(cert).Verify())

                usercontextconn.Bind()

                Dim root As String
                root = pLDAPS_BaseDN
                ' Matches every group object under the base DN.
                Dim filter As String = "(&(objectClass=group))"
                Dim scope As Int32 = SearchScope.Subtree
                Dim atts() As String
                ReDim atts(1)
                atts(0) = "cn"

                Dim request2 As SearchRequest = New SearchRequest(root, filter, scope, atts)

                Dim response As SearchResponse = CType(usercontextconn.SendRequest(request2), SearchResponse)

                Dim groups_list As New List(Of String)

                For Each entry As SearchResultEntry In response.Entries
                    ' The entry's DN is used rather than the cn attribute, so CleanUpCNs derives
                    ' the name from the DN.
                    groups_list.Add(entry.DistinguishedName)
                Next

                _error = ""

                ' An empty directory result gives an empty list; Nothing is returned only through
                ' the Catch.
                Return CleanUpCNs(New ArrayList(groups_list))

            Finally
                ' this section is executed whether an exception is thrown or not
                If usercontextconn IsNot Nothing Then
                    usercontextconn.Dispose()
                End If
            End Try
        Catch ex As Exception
            _error = "Error checking user information: " & ex.Message
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Since DistinguishedName attributes returned in full DN format, i.e., CN=blah,OU=Domain Groups,DC=example,DC=local  , we need to strip off CN= and get between commas , i.e., Domain Groups
    ''' </summary>
    ''' <param name="aArrayListResult"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function CleanUpCNs(aArrayListResult As ArrayList) As ArrayList

        ' Changes the list in place and returns that same list; entries that do not begin with
        ' "CN=" pass through unchanged.
        For iCntr As Integer = 0 To aArrayListResult.Count - 1 Step +1

            If Left(CStr(aArrayListResult(iCntr)), 3) = "CN=" Then

                ' Drops the "CN=" prefix and any trailing spaces:
                ' "CN=Sales,OU=Groups,DC=example,DC=local" becomes
                ' "Sales,OU=Groups,DC=example,DC=local".
                aArrayListResult(iCntr) = CStr(aArrayListResult(iCntr)).Substring(3, Len(Trim(CStr(aArrayListResult(iCntr)))) - 3)

                ' InStr is 1-based and returns 0 when absent; replacing 0 with Int32.MaxValue
                ' keeps a missing marker from winning the comparisons below.
                Dim intFirstOccurenceStartComma As Integer = InStr(CStr(aArrayListResult(iCntr)), ",", CompareMethod.Text)

                If intFirstOccurenceStartComma = 0 Then
                    intFirstOccurenceStartComma = Int32.MaxValue
                End If

                Dim intFirstOccurenceOUComma As Integer = InStr(CStr(aArrayListResult(iCntr)), "OU=", CompareMethod.Text)
                If intFirstOccurenceOUComma = 0 Then
                    intFirstOccurenceOUComma = Int32.MaxValue
                End If

                Dim intFirstOccurenceDomainComma As Integer = InStr(CStr(aArrayListResult(iCntr)), "DC=", CompareMethod.Text)
                If intFirstOccurenceDomainComma = 0 Then
                    intFirstOccurenceDomainComma = Int32.MaxValue
                End If

                ' The value is cut before whichever comes first: a comma, "OU=" or "DC=". In the
                ' example the comma is at 6, so Left keeps 5 characters, "Sales". When none is
                ' found all three are MaxValue, the Else branch runs, and Left returns the whole
                ' string, so "CN=Sales" yields "Sales".
                If intFirstOccurenceStartComma < intFirstOccurenceOUComma And intFirstOccurenceStartComma < intFirstOccurenceDomainComma Then
                    aArrayListResult(iCntr) = Left(Trim(CStr(aArrayListResult(iCntr))), intFirstOccurenceStartComma - 1)
                ElseIf intFirstOccurenceOUComma < intFirstOccurenceStartComma And intFirstOccurenceOUComma < intFirstOccurenceDomainComma Then
                    aArrayListResult(iCntr) = Left(Trim(CStr(aArrayListResult(iCntr))), intFirstOccurenceOUComma - 1)
                Else
                    aArrayListResult(iCntr) = Left(Trim(CStr(aArrayListResult(iCntr))), intFirstOccurenceDomainComma - 1)
                End If

            End If

        Next

        Return aArrayListResult
    End Function

    ''' <summary>
    ''' Escapes the characters that have meaning in an LDAP search filter as a backslash plus two
    ''' hex digits; all other characters are copied. Nothing or empty is returned unchanged.
    ''' </summary>
    Private Shared Function EscapeLdapFilterValue(ByVal value As String) As String
        If String.IsNullOrEmpty(value) Then Return value
        Dim sb As New StringBuilder()
        For Each ch As Char In value
            Select Case ch
                Case "\"c
                    sb.Append("\5c")
                Case "*"c
                    sb.Append("\2a")
                Case "("c
                    sb.Append("\28")
                Case ")"c
                    sb.Append("\29")
                Case ChrW(0)
                    sb.Append("\00")
                Case Else
                    sb.Append(ch)
            End Select
        Next
        Return sb.ToString()
    End Function

    ''' <summary>
    ''' Builds a dotted domain from the DC parts of the base DN, ignoring case and spaces:
    ''' "OU=Staff, DC=example ,DC=local" gives "example.local". If there are no DC parts, the UPN
    ''' domain is used, and then "Report Runner".
    ''' </summary>
    Public Function jnGetCurrentDomain() As String
        'note: pLDAPS_UPN_Domain, this is a datarow value in dac spreadsheet 
        Dim strDomainToReturn As String = ""
        Try
            If Not String.IsNullOrEmpty(pLDAPS_BaseDN) Then
                Dim array() As String = pLDAPS_BaseDN.Split(New Char() {","c})

                Dim sForList As New List(Of String)
                For Each s As String In array
                    If Trim(s).StartsWith("DC=", StringComparison.OrdinalIgnoreCase) Then   'we want to find "DC="
                        sForList.Add(Trim(s).Substring(3))
                    End If
                Next

                If sForList.Count > 0 Then
                    strDomainToReturn = String.Join(".", sForList)
                End If
            End If
            ' domain can be different from ldap base DN. pLDAPS_UPN_Domain is currently being used for tag search purpose
            ' we need to change the tags business logic to use the base DN but it is too risky right now.
            If String.IsNullOrEmpty(strDomainToReturn) AndAlso Not String.IsNullOrEmpty(pLDAPS_UPN_Domain) Then
                strDomainToReturn = pLDAPS_UPN_Domain
            End If
            ' Reached when both the base DN and the UPN domain are empty.
            If String.IsNullOrEmpty(strDomainToReturn) Then strDomainToReturn = "Report Runner"
        Catch ex As Exception
            'default return value is set
            strDomainToReturn = "Report Runner"
        End Try
        Return strDomainToReturn
    End Function

    ''' <summary>
    ''' Looks up the mail attribute of the account running the process. Errors are swallowed and
    ''' yield an empty string without setting LastError.
    ''' </summary>
    Public Function jnGetActiveDirectoryEmail() As String

        Try
            Dim array() As String = My.User.Name.Split(New Char() {"\"c})

            If array.Length < 2 Then
                Return ""
            End If
            'set ldap integration values
            Dim search_username As String = array(1)
            ' Always uses the configured server, since there is no host override here, and binds
            ' with the service account below.
            Dim current_connection_identifier As New LdapDirectoryIdentifier(pLDAPS_Server, pLDAPS_Port, True, False)
            Dim usercontextconn As LdapConnection = New LdapConnection(current_connection_identifier)

            Try
                usercontextconn.AuthType = AuthType.Basic
                usercontextconn.SessionOptions.SecureSocketLayer = True

                usercontextconn.Credential = New System.Net.NetworkCredential(pLDAPS_UserName, pLDAPS_Password)
                usercontextconn.SessionOptions.VerifyServerCertificate = New VerifyServerCertificateCallback(Function(conn, cert) New X509Certificate2(cert).Verify())

                usercontextconn.Bind()

                Dim pLDAPS_BaseDN_filter As String


                pLDAPS_BaseDN_filter = "(&(objectClass=user)(sAMAccountName=" & EscapeLdapFilterValue(search_username) & "))"


                Dim root As String
                root = pLDAPS_BaseDN


                Dim atts() As String
                ReDim atts(1)
                atts(0) = "mail"

                Dim scope As Int32 = SearchScope.Subtree

                Dim req As SearchRequest = New SearchRequest(root, pLDAPS_BaseDN_filter, scope, atts)

                Dim response As SearchResponse = CType(usercontextconn.SendRequest(req), SearchResponse)

                If response.Entries.Count > 0 Then
                    Dim sResult As SearchResultEntry = response.Entries(0)

                    Const tmpAttributeName As String = "mail"

                    If sResult.Attributes.Contains(tmpAttributeName) Then
                        ' Returns the first mail value; an entry without mail falls through to the
                        ' empty string.
                        Return sResult.Attributes(tmpAttributeName)(0)

                    End If

                End If
                Return ""

            Finally
                ' this section is executed whether an exception is thrown or not
                If usercontextconn IsNot Nothing Then
                    usercontextconn.Dispose()
                End If
            End Try

        Catch ex As Exception

            Return ""

        End Try
    End Function


End Class
