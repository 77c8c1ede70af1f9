' Signs in to a SharePoint site and then adds lists, uploads files and deletes files over HTTP.
' Authorize fetches a security token from the online login service, posts it to the site's
' authentication service so that the FedAuth and rtFa cookies land in the shared cookie container,
' and hands both cookies to the callback. AddList, Upload and Delete reuse that container when it
' holds any cookie, and otherwise fall back to NTLM with Username and Password. Address must end
' with a slash, because the service paths are appended directly to it.
#If 1 Then

Imports System.Net
Imports System.Text.RegularExpressions
Imports System.Xml

Public Class jnClassSharepointOnlineAnd2013


    Dim _address As String
    Public Property Address As String
        Get
            Return _address
        End Get
        Set(ByVal value As String)
            Me._address= value
        End Set
    End Property

    Dim _username As String
    Public Property Username As String
        Get
            Return _username
        End Get
        Set(ByVal value As String)
            Me._username= value
        End Set
    End Property

    Dim _password As String
    Public Property Password As String
        Get
            Return _password
        End Get
        Set(ByVal value As String)
            Me._password= value
        End Set
    End Property

    ''' <summary>
    ''' The FedAuth and RtFaCookie setters also add a cookie for Address to the current container,
    ''' so Address must be set first (New Uri on Nothing throws). Assigning CookieContainer
    ''' afterwards drops those cookies.
    ''' </summary>
    Dim _FedAuth As String
    Public Property FedAuth As String
        Get
            Return _FedAuth
        End Get
        Set(ByVal value As String)
            Me._FedAuth = value
            _cookieContainer.Add(New Uri(_address), New Cookie("FedAuth", _FedAuth))
        End Set
    End Property

    Dim _rtFa As String
    Public Property RtFaCookie As String
        Get
            Return _rtFa
        End Get
        Set(ByVal value As String)
            Me._rtFa = value
            _cookieContainer.Add(New Uri(_address), New Cookie("rtFa", _rtFa))
        End Set
    End Property

    Dim objCallback As AuthorizedHandler
    Public Property Callback As AuthorizedHandler
        Get
            Return objCallback
        End Get
        Set(ByVal value As AuthorizedHandler)
            Me.objCallback = value
        End Set
    End Property
    ''' <summary>
    ''' Holds the token from the last Authorize call; only Authorize writes it.
    ''' </summary>
    Private token As String
    ''' <summary>
    ''' Shared by every request in this class; the Count check in AddList, Upload and Delete decides
    ''' between cookie and NTLM authentication.
    ''' </summary>
    Private _cookieContainer As System.Net.CookieContainer = New Net.CookieContainer

    Public Property CookieContainer As Net.CookieContainer
        Get
            Return _cookieContainer
        End Get
        Set(ByVal value As Net.CookieContainer)
            _cookieContainer = value
        End Set
    End Property

    Public Sub Authorize()

        ' The token is fetched first because it is the whole body of the authentication post
        ' below.
        token = GetSecurityToken()

        Dim HttpToUse = DirectCast(WebRequest.Create(_address & "_vti_bin/Authentication.asmx"), HttpWebRequest)
        HttpToUse.Method = "POST"
        HttpToUse.CookieContainer = _cookieContainer
        Dim data As Byte() = System.Text.Encoding.UTF8.GetBytes(token)
        Using reqStream As IO.Stream = HttpToUse.GetRequestStream()
            reqStream.Write(data, 0, data.Length)
        End Using

        ' The response body is discarded; the request is only made so that the response cookies
        ' are stored into _cookieContainer.
        Using resp As WebResponse = HttpToUse.GetResponse()
            Using reader As New IO.StreamReader(resp.GetResponseStream())
                Dim strResult As String = reader.ReadToEnd()
            End Using
        End Using

        Dim tokenCookies As CookieCollection = _cookieContainer.GetCookies(New Uri(_address))

        ' If the service set no FedAuth or rtFa cookie, Item returns Nothing and reading Value
        ' throws. The same happens with a Nothing callback, before any value is passed on.
        Dim FedAuth = tokenCookies.Item("FedAuth").Value
        Dim rtFa = tokenCookies.Item("rtFa").Value
        Me.objCallback(FedAuth, rtFa)

    End Sub

    ''' <summary>
    ''' Posts the user name, password and site address to the external token service and returns the
    ''' text of the node picked by the XPath. The wsse prefix must be registered for that XPath to
    ''' resolve, and a missing node makes InnerText throw.
    ''' </summary>
    Private Function GetSecurityToken() As String

        Dim HttpToUse = WebRequest.Create("https://login.microsoftonline.com/extSTS.srf")
        HttpToUse.Method = "POST"
        Dim data As Byte() = System.Text.Encoding.UTF8.GetBytes(String.Format(<string><![CDATA[SECURITY_TOKEN_REQUEST {0} {1} {2}]]></string>.Value, _username, _password, _address))
        Using postStream As IO.Stream = HttpToUse.GetRequestStream()
            postStream.Write(data, 0, data.Length)
        End Using
        Dim strResult As String
        Using resp = HttpToUse.GetResponse()
            Using reader As New IO.StreamReader(resp.GetResponseStream())
                strResult = reader.ReadToEnd()
            End Using
        End Using

        Dim doc As New XmlDocument()
        doc.LoadXml(strResult)

        Dim nsMgr As New XmlNamespaceManager(doc.NameTable)
        nsMgr.AddNamespace("wsse", "http://docs.oasis-open.org/wss/2004/01/oasis-200401-wss-wssecurity-secext-1.0.xsd")

        Return doc.DocumentElement.SelectSingleNode("SECURITY_TOKEN_XPATH", nsMgr).InnerText

    End Function

    Function AddList(listName As String)

        Dim request = DirectCast(WebRequest.Create(_address & "_vti_bin/lists.asmx"), HttpWebRequest)
        request.Method = "POST"
        request.ContentType = "text/xml"
        ' Any cookie at all, even one not from Authorize, switches to cookie authentication and
        ' skips NTLM.
        If _cookieContainer.Count > 0 Then
            request.CookieContainer = _cookieContainer
        Else
            Dim credentials As CredentialCache = New CredentialCache()
            credentials.Add(New Uri(_address & "_vti_bin/lists.asmx"), "NTLM", New System.Net.NetworkCredential(_username, _password))
            request.Credentials = credentials
        End If
        'send the request
        Dim data As Byte() = System.Text.Encoding.UTF8.GetBytes(String.Format(<string><![CDATA[ADD_LIST_REQUEST {0}]]></string>.Value, listName))
        Using reqStream As IO.Stream = request.GetRequestStream()
            reqStream.Write(data, 0, data.Length)
        End Using

        'check the response
        Using resp As WebResponse = request.GetResponse()
            Using reader As New IO.StreamReader(resp.GetResponseStream())
                Dim strResult As String = reader.ReadToEnd()
            End Using
        End Using
        ' True only means no exception occurred. GetResponse throws a WebException for error
        ' statuses, so a failure never reaches this line.
        Return True
    End Function

Function Upload(listName As String, fileName As String,optional title As String="") 

    ' Only the file's own name goes into the form, so "C:\out\r.pdf" is sent as "r.pdf". An
    ' omitted title yields "TITLE=" with nothing after it.
    Dim formData As String = String.Format("UPLOAD_REQUEST {0} {1} {2}", "", String.Format("UPLOAD_DOCUMENT {0} {1} {2}", Replace(listName, "LIST_PREFIX", ""), New IO.FileInfo(fileName).Name, "TITLE=" & title), Uri.EscapeDataString("UPLOAD_OPTIONS"))
    Dim request = DirectCast(WebRequest.Create(_address & "_vti_bin/owssvr.dll?Cmd=Display&Page=Upload_2.aspx"), HttpWebRequest)
    request.Method = "POST"
    ' set request headers
    request.Headers.Add("Content-Type", "multipart/form-data; boundary=----DataBoundary")
    If _cookieContainer.Count > 0 Then
        request.CookieContainer = _cookieContainer
    Else
        Dim credentials As CredentialCache = New CredentialCache()
        credentials.Add(New Uri(_address), "NTLM", New System.Net.NetworkCredential(_username, _password))
        request.Credentials = credentials
    End If
    ' The body is the form text, a line feed, then the raw file bytes copied straight after it in
    ' the same stream.
    Dim data As Byte() = System.Text.Encoding.UTF8.GetBytes(formData & vbLf)
    Using reqStream As IO.Stream = request.GetRequestStream()
        reqStream.Write(data, 0, data.Length)

        ' FileShare.ReadWrite lets the upload proceed while another process still has the file
        ' open for writing.
        Using str As New IO.FileStream(fileName, IO.FileMode.Open, IO.FileAccess.Read, IO.FileShare.ReadWrite)
            str.CopyTo(reqStream)
        End Using
    End Using

    ' check the response for the results
    Using reader As New IO.StreamReader(request.GetResponse().GetResponseStream())
        ' Replaces each hidden _charset_ input with its value, so '<input type="hidden"
        ' name="_charset_" value="utf-8" />' becomes 'utf-8'. The rest of the response page is
        ' returned unchanged.
        Return Regex.Replace(reader.ReadToEnd(), "<input type=""hidden"" name=""_charset_"" value=""(?<value>[\w\-]+)"" />", "${value}", RegexOptions.Compiled)
    End Using

End Function

''' <summary>
''' The escaped list name fills both Page and List. For example, list "Docs" and file "C:\a\b.pdf"
''' give "...Cmd=delete&amp;Page=Docs/Forms/AllItems.aspx&amp;List=Docs&amp;BaseName=b.pdf".
''' </summary>
Function Delete(listName As String, fileName As String)
    'create the request
    Dim objRequest As HttpWebRequest = DirectCast(WebRequest.Create(String.Format("{0}_vti_bin/owssvr.dll?Cmd=delete&Page={1}/Forms/AllItems.aspx&List={1}&BaseName={2}", _address, Uri.EscapeDataString(Replace(listName, "LIST_PREFIX", "")), Uri.EscapeDataString(New IO.FileInfo(fileName).Name))), HttpWebRequest)

    objRequest.Method = "POST"
    If _cookieContainer.Count > 0 Then
        objRequest.CookieContainer = _cookieContainer
    Else
        Dim credentials As CredentialCache = New CredentialCache()
        credentials.Add(New Uri(_address), "NTLM", New System.Net.NetworkCredential(_username, _password))
        objRequest.Credentials = credentials
    End If

    'check the response
    Using objResponse = objRequest.GetResponse()
        Using objReader As New System.IO.StreamReader(objResponse.GetResponseStream())
            Dim strResult As String = objReader.ReadToEnd()

        End Using
    End Using
    ' As in AddList, True is returned whenever GetResponse did not throw, and the response text is
    ' ignored.
    Return True
End Function

    ''' <summary>
    ''' Signature of the callback that Authorize invokes with the FedAuth and rtFa cookie values.
    ''' Those values can be stored and assigned back through the FedAuth and RtFaCookie properties
    ''' later.
    ''' </summary>
    Public Delegate Sub AuthorizedHandler(FedAuth As String, rtFa As String)

End Class

#End If
