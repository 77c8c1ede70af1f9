' Looks up Active Directory group names, either the groups one user belongs to (read from that
' user's memberOf attribute) or every group in the domain. The names are narrowed with the
' semicolon-separated filter given to the constructor, passed through ToSortBy, and then cut down
' to their leading CN value. Failures are caught, the message is stored in LastError, and Nothing
' is returned. The user lookup also stores the first name, surname and email behind the read-only
' properties, so those only have values after GetGroupsAssignedToAuthenticatedUser has run.
Imports Report_Runner.jnDataTableExtensions
Imports Report_Runner.jnStringExtensions
Imports System.DirectoryServices
Imports System.DirectoryServices.AccountManagement
Imports System.DirectoryServices.ActiveDirectory
Imports System.Linq

Public Class jnClassActiveDirectoryLDAP

#Region "   Variables"

  Private _error As String = ""
  ''' <summary>
  ''' Semicolon-separated substrings that every kept group name must contain; empty or whitespace
  ''' turns filtering off.
  ''' </summary>
  Private _filter As String = ""
  Private _givenname As String = ""
  Private _surname As String = ""
  Private _emailaddress As String = ""

#End Region

#Region "   Constructors"

  Sub New(Optional filter As String = "")
    _filter = filter
  End Sub

#End Region

#Region "   Properties"

  ReadOnly Property LastError() As String
    Get
      Return _error
    End Get
  End Property

  ReadOnly Property FirstName() As String
    Get
      Return _givenname
    End Get
  End Property

  ReadOnly Property LastName() As String
    Get
      Return _surname
    End Get
  End Property

  ReadOnly Property EmailAddress() As String
    Get
      Return _emailaddress
    End Get
  End Property

#End Region

#Region "   Public methods"

  ''' <summary>
  ''' Trims each term and removes every entry that does not contain it, ignoring case, so all terms
  ''' must match. With "Sales;EU", "CN=Sales EU,OU=x" stays and "CN=Sales US,OU=x" is removed. An
  ''' empty term, as in "Sales;", removes nothing because IndexOf("") is 0.
  ''' </summary>
  Private Sub ApplyFilter(list As List(Of [String]))
    If Not _filter.IsNullOrWhitespace() Then
      If list.Any() Then
        Dim filters As [String]() = _filter.Split(";")

        ' create a filter each domain groups/user list
        For Each Item As [String] In filters
          Dim itemTest As [String] = Item
          Dim found As [Int32] = list.RemoveAll(Function(s) s.IndexOf(itemTest.Trim(), System.StringComparison.OrdinalIgnoreCase) < 0)
        Next
      End If
    End If
  End Sub

  Public Function GetGroupsAssignedToAuthenticatedUser(hostIp As String, userName As String, password As String) As ArrayList
    Dim alGroupsWhereTheUserResides As New List(Of String)()
    Try
      jnWriteLog("Looking up user " & userName & " on " & hostIp)
      ' Binds with the supplied credentials; a failed bind or lookup throws into the outer Catch.
      Using pcActiveDirectory = New PrincipalContext(ContextType.Domain, hostIp, userName, password)
      jnWriteLog("Finding identity: " & userName)
      Using adUser = UserPrincipal.FindByIdentity(pcActiveDirectory, userName)
      jnWriteLog("User found")
      ' If the user is not found, adUser is Nothing and this line throws, which also lands in the
      ' outer Catch.
      Dim entry As DirectoryEntry = adUser.GetUnderlyingObject()
      jnWriteLog("Reading group membership")

      ' memberOf holds each group's distinguished name, such as
      ' "CN=Sales,OU=Groups,DC=corp,DC=local", which CleanUpCNs later shortens to "Sales".
      For Each r As Object In entry.Properties("memberof")
        Dim szGroup As String = CStr(r)
        alGroupsWhereTheUserResides.Add(szGroup)
      Next

      jnWriteLog("Groups found: " & alGroupsWhereTheUserResides.Count.ToString())
      _error = ""
      jnWriteLog("Applying filter")
      ApplyFilter(alGroupsWhereTheUserResides)
      jnWriteLog("Groups after filter: " & alGroupsWhereTheUserResides.Count.ToString())
      jnWriteLog("Reading user details")

      ' Each attribute is read in its own Try because an unset value is Nothing and ToString
      ' throws. A missing value becomes "" without losing the other values or the groups.
      Try
        _givenname = adUser.GivenName.ToString() 'First name
      Catch ex As Exception
        jnWriteLog("Error reading first name: " & ex.Message)
        _givenname = ""
      End Try
      Try
        _surname = adUser.Surname.ToString() 'Last name
      Catch ex As Exception
        jnWriteLog("Error reading last name: " & ex.Message)
        _surname = ""
      End Try
      Try
        _emailaddress = adUser.EmailAddress.ToString() 'e-mail addres
      Catch ex As Exception
        jnWriteLog("Error reading e-mail address: " & ex.Message)
        _emailaddress = ""
      End Try
      jnWriteLog("Cleaning up group names")
      Return CleanUpCNs(ToSortBy(alGroupsWhereTheUserResides))
      End Using
      End Using
    Catch ex As Exception
      ' If the failure happens before the name reads, the name fields keep whatever values an
      ' earlier call left in them.
      _error = "Error encountered while collection groups: " & ex.Message
      Return Nothing
    End Try
  End Function

  Public Function GetAllDomainGroupsWithoutIDAndPasswordMethod3(hostIp As String, hostID As String, hostPW As String) As ArrayList

    Try
      ' Empty strings become Nothing so the context binds with the current process's credentials
      ' rather than with an empty user name.
      If hostID = "" Then
        hostID = Nothing
      End If
      If hostPW = "" Then
        hostPW = Nothing
      End If
      Using pcActiveDirectory = New PrincipalContext(ContextType.Domain, hostIp, hostID, hostPW)
      Dim grPrincipal = New GroupPrincipal(pcActiveDirectory)
      Using srch = New PrincipalSearcher(grPrincipal)
      _error = ""
      Using pcActiveDirectoryMembers As PrincipalSearchResult(Of Principal) = srch.FindAll()
      ' Principal.Name is the plain group name, so CleanUpCNs changes these only when a name
      ' itself begins with "CN=".
      Dim domainGroups As List(Of [String]) = pcActiveDirectoryMembers.[Select](Function(f) f.Name).ToList()
      ApplyFilter(domainGroups)
      Dim alDomainGroups As ArrayList = ToSortBy(domainGroups)
      Return CleanUpCNs(alDomainGroups)
      End Using
      End Using
      End Using

    Catch ex As Exception
      _error = "Error encountered while collection groups: " & ex.Message
      Return Nothing
    End Try
  End Function

  ''' <summary>
  ''' Changes the list in place and returns the same instance. The "CN=" check is case-sensitive, so
  ''' entries without that prefix pass through unchanged.
  ''' </summary>
  Private Function CleanUpCNs(aArrayListResult As ArrayList) As ArrayList
    For i = 0 To aArrayListResult.Count - 1 Step +1
      'If it starts with CN=
      '"CN=CDN Contacts,CN=Microsoft Exchange System Objects,"
      If Left(aArrayListResult(i).ToString, 3) = "CN=" Then

        ' Drops "CN=". "CN=CDN Contacts,CN=Microsoft Exchange System Objects," becomes "CDN
        ' Contacts,CN=Microsoft...", where ",CN=" is found at 13, so Left keeps 12 characters:
        ' "CDN Contacts".
        aArrayListResult(i) = Mid(aArrayListResult(i).ToString, 4, Len(Trim(aArrayListResult(i).ToString)) - 3)

        Dim lOU As Int32 = InStr(aArrayListResult(i).ToString, ",OU=")
        ' 9999 stands for "not found" so that a real position always compares lower.
        If lOU = 0 Then
          lOU = 9999
        End If
        Dim lCN As Int32 = InStr(aArrayListResult(i).ToString, ",CN=")
        If lCN = 0 Then
          lCN = 9999
        End If
        Dim lDC As Int32 = InStr(aArrayListResult(i).ToString, ",DC=")
        If lDC = 0 Then
          lDC = 9999
        End If

        If lOU < lCN And lOU < lDC Then
          aArrayListResult(i) = Left(Trim(aArrayListResult(i).ToString), lOU - 1)
        ElseIf lCN < lOU And lCN < lDC Then
          aArrayListResult(i) = Left(Trim(aArrayListResult(i).ToString), lCN - 1)
        Else
          aArrayListResult(i) = Left(Trim(aArrayListResult(i).ToString), lDC - 1)
        End If
      End If
    Next

    Return aArrayListResult

  End Function

  ''' <summary>
  ''' Tries twice; if both attempts fail, the result is "N/A".
  ''' </summary>
  Function jnGetCurrentDomain() As String
    Dim sCurrentDomain = ""
    Try
      sCurrentDomain = Domain.GetCurrentDomain().Name
    Catch ex As Exception
      sCurrentDomain = ""
    End Try
    If sCurrentDomain = "" Then
      Try
        sCurrentDomain = Domain.GetCurrentDomain().Name
      Catch ex As Exception
        sCurrentDomain = "N/A"
      End Try
    End If
    Return sCurrentDomain

  End Function

  ''' <summary>
  ''' Looks up the part of the current user's UPN before "@" in the current domain and returns that
  ''' account's EmailAddress. Exceptions are not caught here and reach the caller.
  ''' </summary>
  Function jnGetActiveDirectoryEmail() As String
    Dim adEmailQF As String
    adEmailQF = UserPrincipal.Current.UserPrincipalName()
    Dim arrEmailQF() As String = adEmailQF.Split("@")
    Using pcDomain = New PrincipalContext(ContextType.Domain, Me.jnGetCurrentDomain())
      Using upUser = UserPrincipal.FindByIdentity(pcDomain, arrEmailQF(0))
        Return upUser.EmailAddress()
      End Using
    End Using

  End Function

#End Region

End Class
