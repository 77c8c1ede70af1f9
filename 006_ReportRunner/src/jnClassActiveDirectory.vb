' Reads Active Directory group names and the signed-in user's details through the
' AccountManagement and DirectoryServices libraries. Each group method gathers names and narrows
' them with the constructor's semicolon-separated filter through ApplyFilter. Methods 1 to 3 also
' pass the names through CleanUpCNs, which keeps only the value of the first name component. A
' failing group method returns Nothing and leaves a message in LastError. Only
' GetGroupsAssignedToAuthenticatedUser fills FirstName, LastName and EmailAddress, so they read
' empty until that call has run.
Imports System.DirectoryServices.AccountManagement
Imports System.DirectoryServices

Public Class jnClassActiveDirectory


#Region "class variables"
    ''' <summary>
    ''' Methods 1 to 4 clear this once their search is set up and prefix it with their own name on
    ''' failure. Method5 writes it only when it fails. The domain and email helpers never touch it.
    ''' </summary>
    Private _error As String = ""
    ''' <summary>
    ''' Holds semicolon-separated terms, and ApplyFilter keeps a name only when every term appears
    ''' in it.
    ''' </summary>
    Private _filter As String = ""
    Private _givenname As String = ""
    Private _surname As String = ""

    Private _emailaddress As String = ""
#End Region

#Region "class properties"
    Public ReadOnly Property LastError As String
        Get
            Return _error
        End Get
    End Property
    Public ReadOnly Property FirstName As String
        Get
            Return _givenname
        End Get
    End Property
    Public ReadOnly Property LastName As String
        Get
            Return _surname
        End Get
    End Property
    Public ReadOnly Property EmailAddress As String
        Get
            Return _emailaddress
        End Get
    End Property

#End Region

#Region "class constructors and finalizers"
    ''' <summary>
    ''' The empty default turns ApplyFilter into a no-op, so every name found is returned.
    ''' </summary>
    Public Sub New(Optional filter As String = "")
        _filter = filter
    End Sub
#End Region

    ''' <summary>
    ''' Removes entries in place using a case-insensitive, current-culture substring test, applied
    ''' once per term. Example: the filter "Report;Admin" keeps "ReportAdmins" and drops
    ''' "ReportUsers". A trailing ";" produces an empty term, for which IndexOf returns 0, so that
    ''' term removes nothing.
    ''' </summary>
    Private Sub ApplyFilter(list As List(Of String))
        If jnGlobalFramework.jnString_IsNullOrEmpty(_filter) = False Then
            If list.Any Then
                Dim delimit As Char() = New Char(0) {}
                delimit(0) = ";"c
                Dim filters As String() = _filter.Split(delimit)
                For Each one As String In filters
                    list.RemoveAll(Function(s) s.IndexOf(one, StringComparison.CurrentCultureIgnoreCase) < 0)
                Next
            End If
        End If
    End Sub

    ''' <summary>
    ''' Binds with the given credentials, looks the user up by the same userName, and returns that
    ''' user's memberOf groups as short names. The user's name and email properties are refreshed as
    ''' a side effect.
    ''' </summary>
    Public Function GetGroupsAssignedToAuthenticatedUser(hostIp As String, userName As String, password As String) As ArrayList
        Dim list As New List(Of String)
        Dim result As ArrayList
        Try
            jnGlobalFramework.jnMsgBox("GetGroupsAssignedToAuthenticatedUser " & userName & " - " & hostIp)
            Using domainContext As PrincipalContext = New PrincipalContext(ContextType.Domain, hostIp, userName, password)
            jnGlobalFramework.jnMsgBox("domain context created for " & userName)

            ' FindByIdentity returns Nothing when no principal matches. The next line then throws,
            ' and the outer Catch turns this into a Nothing result.
            Dim domainUser As UserPrincipal = UserPrincipal.FindByIdentity(domainContext, userName)
            jnGlobalFramework.jnMsgBox("domain user found")

            Dim de As DirectoryEntry = CType(domainUser.GetUnderlyingObject(), DirectoryEntry)
            jnGlobalFramework.jnMsgBox("directory entry found")

            ' memberOf values are distinguished names such as "CN=Sales,OU=Groups,DC=corp".
            ' Because ApplyFilter runs before CleanUpCNs, filter terms can also match the OU and
            ' DC parts.
            For Each groupPath As String In de.Properties("memberOf")
                list.Add(groupPath)
            Next

            Dim tkey As String = "groupswithgroupsassignedtodomainuser - "
            jnGlobalFramework.jnMsgBox(tkey & list.Count.ToString)

            _error = ""
            jnGlobalFramework.jnMsgBox("adclassgrouplist")
            ApplyFilter(list)

            Dim tkeyFiltered As String = "adclassgrouplist a - "
            jnGlobalFramework.jnMsgBox(tkeyFiltered & list.Count.ToString)
            jnGlobalFramework.jnMsgBox("reading given name, surname and email address")
            ' Each attribute is read in its own Try. A missing value makes ToString throw, which
            ' only blanks that one field and does not lose the group list.
            Try
                _givenname = domainUser.GivenName.ToString
            Catch ex As Exception
                jnGlobalFramework.jnMsgBox("givenname " & ex.Message)
                _givenname = ""
            End Try
            Try
                _surname = domainUser.Surname.ToString
            Catch ex As Exception
                jnGlobalFramework.jnMsgBox("surname " & ex.Message)
                _surname = ""
            End Try
            Try
                _emailaddress = domainUser.EmailAddress.ToString
            Catch ex As Exception
                jnGlobalFramework.jnMsgBox("emailaddress " & ex.Message)
                _emailaddress = ""
            End Try

            jnGlobalFramework.jnMsgBox("adclassgrouplist b")
            Dim temp As ArrayList = jnGlobalFramework.jnSysConvert_ListToArrayList(list)
            ' This is the only place result is set on success, so any earlier exception yields
            ' Nothing.
            result = CleanUpCNs(temp)
            End Using
        Catch ex As Exception
            _error = "GetGroupsAssignedToAuthenticatedUser " & ex.Message
            result = Nothing
        End Try
        Return result
    End Function

    ''' <summary>
    ''' A GroupPrincipal with no properties set is used as a query-by-example, so the searcher
    ''' returns every group in the domain. Principal.Name gives plain names, which CleanUpCNs leaves
    ''' alone unless a name contains "=". In that case the name is cut after its first "=".
    ''' </summary>
    Public Function GetAllDomainGroupsUsingIDAndPasswordMethod2(hostIp As String, userName As String, password As String) As ArrayList
        Dim result As ArrayList
        Try
            Using domainContext As PrincipalContext = New PrincipalContext(ContextType.Domain, hostIp, userName, password)
            Dim grpPrin As New GroupPrincipal(domainContext)
            Dim srch As New PrincipalSearcher(grpPrin)
            _error = ""
            Dim srchResult As PrincipalSearchResult(Of Principal) = srch.FindAll()
            Dim list As List(Of String) = srchResult.[Select](Function(f) f.Name).ToList()

            ApplyFilter(list)
            Dim temp As ArrayList = jnGlobalFramework.jnSysConvert_ListToArrayList(list)
            result = CleanUpCNs(temp)
            End Using
        Catch ex As Exception
            _error = "GetAllDomainGroupsUsingIDAndPasswordMethod2 " & ex.Message
            result = Nothing
        End Try
        Return result
    End Function

    ''' <summary>
    ''' Same as Method2, except that the context binds with the running process's own credentials.
    ''' </summary>
    Public Function GetAllDomainGroupsWithoutIDAndPasswordMethod3(hostIp As String) As ArrayList
        Dim result As ArrayList
        Try
            Using domainContext As PrincipalContext = New PrincipalContext(ContextType.Domain, hostIp)
            Dim grpPrin As New GroupPrincipal(domainContext)
            Dim srch As New PrincipalSearcher(grpPrin)
            _error = ""
            Dim srchResult As PrincipalSearchResult(Of Principal) = srch.FindAll()
            Dim list As List(Of String) = srchResult.[Select](Function(f) f.Name).ToList()

            ApplyFilter(list)
            Dim temp As ArrayList = jnGlobalFramework.jnSysConvert_ListToArrayList(list)
            result = CleanUpCNs(temp)
            End Using
        Catch ex As Exception
            _error = "GetAllDomainGroupsWithoutIDAndPasswordMethod3 " & ex.Message
            result = Nothing
        End Try
        Return result
    End Function

    ''' <summary>
    ''' Mutates the entries in place and returns the same ArrayList. Trace for
    ''' "CN=Sales,OU=Groups,DC=corp": dropping the text through the first "=" leaves
    ''' "Sales,OU=Groups,DC=corp", which is 23 characters long. The 1-based, case-insensitive InStr
    ''' then gives no ",CN=", so that position becomes 24; ",OU=" is found at 6 and ",DC=" at 16.
    ''' The smallest position is 6, and Left(…, 5) gives "Sales".
    ''' </summary>
    Private Function CleanUpCNs(aArrayListResult As ArrayList) As ArrayList
        For i As Integer = 0 To aArrayListResult.Count - 1 Step 1
            If aArrayListResult(i).ToString.Contains("=") Then
                Dim valueStart As Integer = aArrayListResult(i).ToString.IndexOf("=") + 1
                aArrayListResult(i) = aArrayListResult(i).ToString.Substring(valueStart)
                Dim posEquals As Integer = InStr(aArrayListResult(i).ToString, ",CN=", CompareMethod.Text)
                ' Setting a missing marker to length+1 keeps it from winning the comparison. If
                ' all three markers are absent they tie, the Else branch runs, and Left keeps the
                ' whole string.
                If (posEquals = 0) Then posEquals = aArrayListResult(i).ToString.Length + 1
                Dim posOU As Integer = InStr(aArrayListResult(i).ToString, ",OU=", CompareMethod.Text)
                If (posOU = 0) Then posOU = aArrayListResult(i).ToString.Length + 1
                Dim posDC As Integer = InStr(aArrayListResult(i).ToString, ",DC=", CompareMethod.Text)
                If (posDC = 0) Then posDC = aArrayListResult(i).ToString.Length + 1
                If (posEquals < posOU And posEquals < posDC) Then
                    aArrayListResult(i) = Left(aArrayListResult(i).ToString, posEquals - 1)
                ElseIf (posOU < posEquals And posOU < posDC) Then
                    aArrayListResult(i) = Left(aArrayListResult(i).ToString, posOU - 1)
                Else
                    aArrayListResult(i) = Left(aArrayListResult(i).ToString, posDC - 1)
                End If
            End If
        Next

        Return aArrayListResult
    End Function

    ''' <summary>
    ''' ContextType.Machine binds to the local account store of the computer at hostIp, not to the
    ''' domain. The names are returned without CleanUpCNs.
    ''' </summary>
    Public Function GetAllDomainGroupsUsingIDAndPasswordDEBUGInformationMethod4(hostIp As String, userName As String, password As String) As ArrayList
        Dim result As ArrayList
        Try
            Using domainContext As PrincipalContext = New PrincipalContext(ContextType.Machine, hostIp, userName, password)
            Dim grpPrin As New GroupPrincipal(domainContext)
            Dim srch As New PrincipalSearcher(grpPrin)
            _error = ""
            Dim srchResult As PrincipalSearchResult(Of Principal) = srch.FindAll()
            Dim list As List(Of String) = srchResult.[Select](Function(f) f.Name).ToList()

            ApplyFilter(list)
            result = jnGlobalFramework.jnSysConvert_ListToArrayList(list)
            End Using
        Catch ex As Exception
            _error = "GetAllDomainGroupsUsingIDAndPasswordDEBUGInformationMethod4 " & ex.Message
            result = Nothing
        End Try
        Return result
    End Function

    Public Function GetALLDomainGroupsForLDAPWithoutIDAndPasswordMethod5(strAddress As String) As ArrayList

        Dim results As ArrayList = jnGlobalFramework.jnArrayListNew()

        Dim strConnection As String = strAddress
        If (strConnection.IndexOf("LDAP://", 0, StringComparison.CurrentCultureIgnoreCase) <> 0) Then
            strConnection = "LDAP://" & strConnection
        End If

        Dim objADEntry As DirectoryEntry
        Dim objSearcher As DirectorySearcher

        Dim objResults As SearchResultCollection

        Try
            objADEntry = New DirectoryEntry(strConnection)
            ' RefreshCache forces the bind now, so bad paths or connection failures are caught by
            ' this first Try.
            objADEntry.RefreshCache()
        Catch ex As Exception
            _error = "GetALLDomainGroupsForLDAPWithoutIDAndPasswordMethod5 " & ex.Message
            Return Nothing
        End Try

        Try

            objSearcher = New DirectorySearcher(objADEntry)
            objSearcher.Filter = "(objectCategory=group)"
            objSearcher.SearchScope = SearchScope.Subtree
            objResults = objSearcher.FindAll

        Catch ex As Exception
            _error = "GetALLDomainGroupsForLDAPWithoutIDAndPasswordMethod5 " & ex.Message
            Return Nothing
        End Try
        Try

            ' An empty search result counts as a failure and returns Nothing rather than an empty
            ' list.
            If objResults.Count <> 0 Then
                Dim srchResult As SearchResult
                For Each srchResult In objResults
                    If (srchResult IsNot Nothing) Then

                        Dim CNNameOfGroup As String = ""
                        Dim CommonNameOfGroup As String = ""

                        If (srchResult.GetDirectoryEntry.Properties("name").Value IsNot Nothing) Then CNNameOfGroup = srchResult.GetDirectoryEntry.Properties("name").Value.ToString
                        If (srchResult.GetDirectoryEntry.Properties("cn").Value IsNot Nothing) Then CommonNameOfGroup = srchResult.GetDirectoryEntry.Properties("cn").Value.ToString

                        ' Each entry has the form "name/cn", for example "Sales/Sales". A missing
                        ' attribute leaves its side empty, as in "/Sales".
                        results.Add(CNNameOfGroup & "/" & CommonNameOfGroup)

                    End If
                Next
            Else
                _error = "No Groups Found"
                Return Nothing
            End If

        Catch ex As Exception
            _error = "GetALLDomainGroupsForLDAPWithoutIDAndPasswordMethod5 " & ex.Message
            Return Nothing
        Finally
            ' The Finally block also runs on the Return Nothing paths inside this Try, so all
            ' three directory objects are released however the method exits.
            objResults.Dispose()
            objSearcher.Dispose()
            objADEntry.Dispose()
        End Try

        Return results

    End Function

    ''' <summary>
    ''' First asks for the domain of the current user. A second lookup through GetComputerDomain is
    ''' made depending on the jnString_Equals test of that result against "". If the second lookup
    ''' throws, the method returns the literal "Domain Not Found" instead of an empty string.
    ''' </summary>
    Public Function jnGetCurrentDomain() As String
        Dim result As String = ""
        Try
            result = jnGlobalFramework.jnSysConvert_ToString(System.DirectoryServices.ActiveDirectory.Domain.GetCurrentDomain())
        Catch ex As Exception
            jnGlobalFramework.jnMsgBox(ex.Message)
            result = ""
        End Try
        If (jnGlobalFramework.jnString_Equals(result, "") <> 0) Then
            Try
                result = jnGlobalFramework.jnSysConvert_ToString(System.DirectoryServices.ActiveDirectory.Domain.GetComputerDomain())
            Catch ex As Exception
                result = "Domain Not Found"
                jnGlobalFramework.jnMsgBox(ex.Message)
            End Try
        End If

        Return result
    End Function

    Public Function jnGetActiveDirectoryEmail() As String
        Dim currentUser As String = System.Security.Principal.WindowsIdentity.GetCurrent().Name
        Dim delimit As Char() = New Char(0) {}
        delimit(0) = "\"c
        ' Only the text after the last "\" of the Windows identity name is used. A name without
        ' "\" is used whole.
        Dim nameParts As String() = currentUser.Split(delimit)
        ' Nothing here is caught, so lookup failures reach the caller, and an unmatched identity
        ' makes FindByIdentity return Nothing, which throws on the property access. The context
        ' uses whatever jnGetCurrentDomain returns, including "Domain Not Found".
        Return UserPrincipal.FindByIdentity(New PrincipalContext(ContextType.Domain, jnGetCurrentDomain()), nameParts(nameParts.Length - 1)).EmailAddress
    End Function

End Class
