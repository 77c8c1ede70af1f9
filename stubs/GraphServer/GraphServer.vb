' Stand-in for Microsoft Graph v1.0 as the SharePoint utility's back end (005 kkClassMSALTokenSharepoint) calls it:
' sites, their document libraries (drives and lists), folders, files and the list-item fields of the files. It serves
' HTTP on 127.0.0.1 under /v1.0, from a data folder:
'   <data>/<host>/<site path>/                   a site, e.g. data/contoso.sharepoint.com/sites/Reports
'   <data>/<host>/<site path>/<library>/         a document library of that site, with its folders and files
'   <data>/<host>/<site path>/<library>.fields.json   the list-item fields of that library's files, by path
' Every request needs "Authorization: Bearer <access_token>", the access_token of the token file that the server was
' started with (read on each request, as the back end reads it).
'   mono GraphServer.exe <port> <data folder> <token file>
Imports System.IO
Imports System.Net
Imports System.Text
Imports Newtonsoft.Json
Imports Newtonsoft.Json.Linq

Public Class GraphServer

    Private ReadOnly _dataFolder As String
    Private ReadOnly _tokenFile As String
    Private ReadOnly _listener As New HttpListener()
    Private ReadOnly _fieldsLock As New Object()

    Public ReadOnly Property BaseUrl As String

    Public Sub New(ByVal port As Integer, ByVal dataFolder As String, ByVal tokenFile As String)
        _dataFolder = Path.GetFullPath(dataFolder)
        _tokenFile = tokenFile
        BaseUrl = "http://127.0.0.1:" & port & "/v1.0"
        _listener.Prefixes.Add("http://127.0.0.1:" & port & "/")
    End Sub

    Public Shared Sub Main(ByVal args As String())
        If args.Length < 3 Then
            Console.Error.WriteLine("usage: GraphServer.exe <port> <data folder> <token file>")
            Environment.Exit(1)
        End If
        Dim server As New GraphServer(CInt(args(0)), args(1), args(2))
        server.Start()
        Console.WriteLine("Graph stand-in: " & server.BaseUrl & " serving " & server._dataFolder)
        Threading.Thread.Sleep(Threading.Timeout.Infinite)
    End Sub

    Public Sub Start()
        _listener.Start()
        _listener.BeginGetContext(AddressOf OnRequest, Nothing)
    End Sub

    Public Sub [Stop]()
        _listener.Close()
    End Sub

    ' An error of Graph's form: {"error":{"code":..., "message":...}}.
    Private Class GraphError
        Inherits Exception
        Public ReadOnly Status As Integer
        Public ReadOnly Code As String
        Public Sub New(ByVal status As Integer, ByVal code As String, ByVal message As String)
            MyBase.New(message)
            Me.Status = status
            Me.Code = code
        End Sub
    End Class

    Private Sub OnRequest(ByVal result As IAsyncResult)
        Dim context As HttpListenerContext
        Try
            context = _listener.EndGetContext(result)
            _listener.BeginGetContext(AddressOf OnRequest, Nothing)
        Catch ex As Exception
            Return
        End Try
        Try
            Dim authorization As String = If(context.Request.Headers("Authorization"), "")
            If Not authorization.StartsWith("Bearer ", StringComparison.OrdinalIgnoreCase) OrElse authorization.Substring(7).Trim() <> AccessToken() Then
                Throw New GraphError(401, "InvalidAuthenticationToken", "Access token is empty or invalid.")
            End If
            Dim requestPath As String = Uri.UnescapeDataString(context.Request.Url.AbsolutePath)
            If Not requestPath.StartsWith("/v1.0/") Then Throw New GraphError(400, "BadRequest", "Invalid version.")
            Dim content As Byte() = ReadAll(context.Request.InputStream)
            Answer(context, Route(context, requestPath.Substring(5), content, Encoding.UTF8.GetString(content)))
        Catch ex As GraphError
            Answer(context, ex.Status, New JObject(New JProperty("error", New JObject(New JProperty("code", ex.Code), New JProperty("message", ex.Message)))))
        Catch ex As Exception
            Answer(context, 500, New JObject(New JProperty("error", New JObject(New JProperty("code", "generalException"), New JProperty("message", ex.Message)))))
        End Try
    End Sub

    Private Function AccessToken() As String
        Dim token As JToken = JObject.Parse(File.ReadAllText(_tokenFile))("access_token")
        Return If(token Is Nothing, "", token.ToString())
    End Function

    Private Shared Function ReadAll(ByVal stream As Stream) As Byte()
        Using copy As New MemoryStream()
            stream.CopyTo(copy)
            Return copy.ToArray()
        End Using
    End Function

    ' /sites/..., /drives/...: the status and the JSON answer.
    Private Function Route(ByVal context As HttpListenerContext, ByVal requestPath As String, ByVal content As Byte(), ByVal body As String) As KeyValuePair(Of Integer, JObject)
        Dim method As String = context.Request.HttpMethod
        Dim parts As String() = requestPath.Trim("/"c).Split("/"c)
        ' Asking for a site by its own id alone (GET /sites/site!… with nothing after it) matches
        ' no branch here and ends in the 404 at the bottom, whereas Graph returns the site; only
        ' the host-and-path form gets an answer.
        If parts(0) = "sites" AndAlso parts.Length >= 2 AndAlso Not parts(1).StartsWith("site!") AndAlso method = "GET" Then
            ' /sites/{host} or /sites/{host}:/{site path}
            Dim siteRef As String = requestPath.Substring("/sites/".Length)
            Return Ok(Site(siteRef.Replace(":", "").TrimEnd("/"c)))
        End If
        If parts(0) = "sites" AndAlso parts.Length >= 3 Then
            Dim siteFolder As String = FolderOf(parts(1), "site!")
            If Not Directory.Exists(siteFolder) Then Throw NotFound()
            If parts(2) = "drives" AndAlso parts.Length = 3 AndAlso method = "GET" Then
                Return Ok(New JObject(New JProperty("value", New JArray(Directory.GetDirectories(siteFolder).OrderBy(Function(d) d).Select(Function(d) Drive(d))))))
            End If
            If parts(2) = "lists" AndAlso parts.Length = 3 AndAlso method = "GET" Then
                ' Lists come only from the site's subfolders, so every list here is a document
                ' library with the same folder as its drive. Graph also returns other kinds of
                ' list and more properties on each.
                Return Ok(New JObject(New JProperty("value", New JArray(Directory.GetDirectories(siteFolder).OrderBy(Function(d) d).Select(Function(d) List(d))))))
            End If
            If parts(2) = "lists" AndAlso parts.Length >= 5 Then
                Dim driveFolder As String = FolderOf(parts(3), "list!")
                If Not Directory.Exists(driveFolder) Then Throw NotFound()
                If parts(4) = "columns" AndAlso method = "GET" Then Return Ok(New JObject(New JProperty("value", Columns(driveFolder))))
                If parts(4) = "items" AndAlso parts.Length = 6 AndAlso method = "PATCH" Then
                    Dim itemPath As String = Encoding.UTF8.GetString(FromId(parts(5), "li!"))
                    If Not File.Exists(ItemFolder(driveFolder, itemPath)) AndAlso Not Directory.Exists(ItemFolder(driveFolder, itemPath)) Then Throw NotFound()
                    Dim fields As JObject = TryCast(JObject.Parse(body)("fields"), JObject)
                    If fields Is Nothing Then Throw New GraphError(400, "invalidRequest", "The request has no fields.")
                    Return Ok(ListItem(driveFolder, itemPath, SetFields(driveFolder, itemPath, fields)))
                End If
            End If
            Throw NotFound()
        End If
        If parts(0) = "drives" AndAlso parts.Length >= 2 Then
            Dim driveFolder As String = FolderOf(parts(1), "b!")
            If Not Directory.Exists(driveFolder) Then Throw NotFound()
            If parts.Length = 2 AndAlso method = "GET" Then Return Ok(Drive(driveFolder))
            ' root, root/children, root:/{path}, root:/{path}:/children, root:/{path}:/content
            Dim rest As String = requestPath.Substring(requestPath.IndexOf(parts(1)) + parts(1).Length + 1)
            Dim action As String = ""
            Dim itemPath As String
            If rest = "root" OrElse rest = "root/children" Then
                itemPath = ""
                If rest.EndsWith("/children") Then action = "children"
            ElseIf rest.StartsWith("root:/") Then
                itemPath = rest.Substring("root:/".Length)
                For Each suffix As String In {":/children", ":/content"}
                    If itemPath.EndsWith(suffix) Then
                        action = suffix.Substring(2)
                        itemPath = itemPath.Substring(0, itemPath.Length - suffix.Length)
                    End If
                Next
                itemPath = itemPath.TrimEnd(":"c).Trim("/"c)
            Else
                Throw NotFound()
            End If
            Dim fullPath As String = ItemFolder(driveFolder, itemPath)
            ' A GET of root:/{path}:/content matches no case and falls to the 404 at the end,
            ' whereas Graph answers it with the file's bytes through a redirect. Children also
            ' come back in one answer with no @odata.nextLink, where Graph pages large folders.
            Select Case method & " " & action
                Case "GET "
                    If Not File.Exists(fullPath) AndAlso Not Directory.Exists(fullPath) Then Throw NotFound()
                    Dim item As JObject = DriveItem(driveFolder, itemPath)
                    If If(context.Request.QueryString("$expand"), "").Contains("listItem") Then item.Add("listItem", ListItem(driveFolder, itemPath, Fields(driveFolder, itemPath)))
                    Return Ok(item)
                Case "GET children"
                    If Not Directory.Exists(fullPath) Then Throw NotFound()
                    Return Ok(New JObject(New JProperty("value", New JArray(Directory.GetFileSystemEntries(fullPath).OrderBy(Function(e) e).Select(Function(e) DriveItem(driveFolder, Child(itemPath, Path.GetFileName(e))))))))
                Case "POST children"
                    If Not Directory.Exists(fullPath) Then Throw NotFound()
                    Dim request As JObject = JObject.Parse(body)
                    Dim name As String = If(request("name"), "").ToString()
                    If name = "" OrElse request("folder") Is Nothing Then Throw New GraphError(400, "invalidRequest", "Only folders are created here.")
                    Dim folderPath As String = Child(itemPath, name)
                    ' With conflictBehavior "rename" or "replace", an existing folder is just
                    ' returned again with 201. Graph would make a new, numbered name for "rename".
                    If Directory.Exists(ItemFolder(driveFolder, folderPath)) AndAlso If(request("@microsoft.graph.conflictBehavior"), "fail").ToString() = "fail" Then
                        Throw New GraphError(409, "nameAlreadyExists", "The specified item name already exists.")
                    End If
                    Directory.CreateDirectory(ItemFolder(driveFolder, folderPath))
                    Return New KeyValuePair(Of Integer, JObject)(201, DriveItem(driveFolder, folderPath))
                Case "PUT content"
                    If itemPath = "" OrElse Not Directory.Exists(Path.GetDirectoryName(fullPath)) Then Throw NotFound()
                    Dim created As Boolean = Not File.Exists(fullPath)
                    ' Only "fail" is refused; "rename" overwrites the existing file here, while
                    ' Graph would store the upload under a new name.
                    If Not created AndAlso If(context.Request.QueryString("@microsoft.graph.conflictBehavior"), "replace") = "fail" Then
                        Throw New GraphError(409, "nameAlreadyExists", "The specified item name already exists.")
                    End If
                    File.WriteAllBytes(fullPath, content)
                    Return New KeyValuePair(Of Integer, JObject)(If(created, 201, 200), DriveItem(driveFolder, itemPath))
                ' Graph treats a PATCH of a drive item as a change of its name or parentReference,
                ' that is a rename or move. Here the body's properties are merged into the item's
                ' list-item fields and nothing is renamed or moved.
                Case "PATCH "
                    If itemPath = "" OrElse (Not File.Exists(fullPath) AndAlso Not Directory.Exists(fullPath)) Then Throw NotFound()
                    SetFields(driveFolder, itemPath, JObject.Parse(body))
                    Return Ok(DriveItem(driveFolder, itemPath))
            End Select
        End If
        Throw NotFound()
    End Function

    Private Shared Function Ok(ByVal json As JObject) As KeyValuePair(Of Integer, JObject)
        Return New KeyValuePair(Of Integer, JObject)(200, json)
    End Function

    Private Shared Function NotFound() As GraphError
        Return New GraphError(404, "itemNotFound", "The resource could not be found.")
    End Function

    Private Shared Function Child(ByVal parentPath As String, ByVal name As String) As String
        Return If(parentPath = "", name, parentPath & "/" & name)
    End Function

    ' IDs carry the item's place in the data folder: a prefix and the base64url of its path.
    Private Shared Function ToId(ByVal prefix As String, ByVal relativePath As String) As String
        ' Unlike Graph's opaque ids, where list items have small numeric ids, these turn back into
        ' the path, which is how FromId and FolderOf find the folder again.
        Return prefix & Convert.ToBase64String(Encoding.UTF8.GetBytes(relativePath)).TrimEnd("="c).Replace("+"c, "-"c).Replace("/"c, "_"c)
    End Function

    Private Shared Function FromId(ByVal id As String, ByVal prefix As String) As Byte()
        If Not id.StartsWith(prefix) Then Throw NotFound()
        Dim text As String = id.Substring(prefix.Length).Replace("-"c, "+"c).Replace("_"c, "/"c)
        Try
            Return Convert.FromBase64String(text.PadRight(text.Length + (4 - text.Length Mod 4) Mod 4, "="c))
        Catch ex As FormatException
            Throw NotFound()
        End Try
    End Function

    ' A folder of the data folder, never one outside it.
    Private Function DataPath(ByVal relativePath As String) As String
        Dim full As String = Path.GetFullPath(Path.Combine(_dataFolder, relativePath.Replace("/"c, Path.DirectorySeparatorChar)))
        If Not (full & Path.DirectorySeparatorChar).StartsWith(_dataFolder & Path.DirectorySeparatorChar) Then Throw NotFound()
        Return full.TrimEnd(Path.DirectorySeparatorChar)
    End Function

    Private Function FolderOf(ByVal id As String, ByVal prefix As String) As String
        Return DataPath(Encoding.UTF8.GetString(FromId(id, prefix)))
    End Function

    Private Function Relative(ByVal fullPath As String) As String
        Return fullPath.Substring(_dataFolder.Length).Trim(Path.DirectorySeparatorChar).Replace(Path.DirectorySeparatorChar, "/"c)
    End Function

    Private Function ItemFolder(ByVal driveFolder As String, ByVal itemPath As String) As String
        Return If(itemPath = "", driveFolder, DataPath(Relative(driveFolder) & "/" & itemPath))
    End Function

    Private Function WebUrl(ByVal fullPath As String) As String
        Return "https://" & Relative(fullPath)
    End Function

    Private Function Site(ByVal siteRef As String) As JObject
        Dim folder As String = DataPath(siteRef)
        If Not Directory.Exists(folder) Then Throw NotFound()
        Return New JObject(New JProperty("id", ToId("site!", Relative(folder))), New JProperty("name", Path.GetFileName(folder)),
                           New JProperty("displayName", Path.GetFileName(folder)), New JProperty("webUrl", WebUrl(folder)))
    End Function

    Private Function Drive(ByVal driveFolder As String) As JObject
        Return New JObject(New JProperty("id", ToId("b!", Relative(driveFolder))), New JProperty("name", Path.GetFileName(driveFolder)),
                           New JProperty("driveType", "documentLibrary"), New JProperty("webUrl", WebUrl(driveFolder)),
                           New JProperty("sharepointIds", New JObject(New JProperty("listId", ToId("list!", Relative(driveFolder))),
                                                                      New JProperty("siteId", ToId("site!", Relative(Path.GetDirectoryName(driveFolder)))))))
    End Function

    Private Function List(ByVal driveFolder As String) As JObject
        Return New JObject(New JProperty("id", ToId("list!", Relative(driveFolder))), New JProperty("name", Path.GetFileName(driveFolder)),
                           New JProperty("displayName", Path.GetFileName(driveFolder)), New JProperty("webUrl", WebUrl(driveFolder)))
    End Function

    Private Function DriveItem(ByVal driveFolder As String, ByVal itemPath As String) As JObject
        Dim fullPath As String = ItemFolder(driveFolder, itemPath)
        Dim item As New JObject(New JProperty("id", ToId("di!", Relative(fullPath))), New JProperty("name", If(itemPath = "", "root", Path.GetFileName(fullPath))),
                                New JProperty("webUrl", WebUrl(fullPath)),
                                New JProperty("parentReference", New JObject(New JProperty("driveId", ToId("b!", Relative(driveFolder))))))
        If Directory.Exists(fullPath) Then
            item.Add("lastModifiedDateTime", Directory.GetLastWriteTimeUtc(fullPath).ToString("o"))
            item.Add("folder", New JObject(New JProperty("childCount", Directory.GetFileSystemEntries(fullPath).Length)))
        Else
            Dim info As New FileInfo(fullPath)
            item.Add("lastModifiedDateTime", info.LastWriteTimeUtc.ToString("o"))
            item.Add("size", info.Length)
            ' The file facet is left empty here, whereas Graph fills it with the mimeType and
            ' hashes.
            item.Add("file", New JObject())
        End If
        Return item
    End Function

    Private Function ListItem(ByVal driveFolder As String, ByVal itemPath As String, ByVal fields As JObject) As JObject
        Dim allFields As JObject = CType(fields.DeepClone(), JObject)
        ' Only FileLeafRef is added to the stored fields; Graph also returns system fields such as
        ' Created, Modified and ContentType.
        allFields("FileLeafRef") = Path.GetFileName(ItemFolder(driveFolder, itemPath))
        Return New JObject(New JProperty("id", ToId("li!", itemPath)), New JProperty("webUrl", WebUrl(ItemFolder(driveFolder, itemPath))), New JProperty("fields", allFields))
    End Function

    ' The library's columns: Title and Description, and every other field that one of its items has.
    Private Function Columns(ByVal driveFolder As String) As JArray
        Dim names As New List(Of String) From {"Title", "Description"}
        For Each item As JProperty In ReadFields(driveFolder).Properties()
            For Each field As JProperty In CType(item.Value, JObject).Properties()
                If Not names.Contains(field.Name) Then names.Add(field.Name)
            Next
        Next
        Return New JArray(names.Select(Function(n) New JObject(New JProperty("name", n), New JProperty("displayName", n))))
    End Function

    Private Shared Function FieldsFile(ByVal driveFolder As String) As String
        Return driveFolder & ".fields.json"
    End Function

    Private Function ReadFields(ByVal driveFolder As String) As JObject
        Return If(File.Exists(FieldsFile(driveFolder)), JObject.Parse(File.ReadAllText(FieldsFile(driveFolder))), New JObject())
    End Function

    Private Function Fields(ByVal driveFolder As String, ByVal itemPath As String) As JObject
        SyncLock _fieldsLock
            Return If(TryCast(ReadFields(driveFolder)(itemPath), JObject), New JObject())
        End SyncLock
    End Function

    ' Sets the given fields of one item, keeps its others, and gives back all of them.
    Private Function SetFields(ByVal driveFolder As String, ByVal itemPath As String, ByVal values As JObject) As JObject
        SyncLock _fieldsLock
            Dim all As JObject = ReadFields(driveFolder)
            Dim itemFields As JObject = If(TryCast(all(itemPath), JObject), New JObject())
            For Each value As JProperty In values.Properties()
                itemFields(value.Name) = value.Value
            Next
            all(itemPath) = itemFields
            File.WriteAllText(FieldsFile(driveFolder), all.ToString(Formatting.Indented))
            Return itemFields
        End SyncLock
    End Function

    Private Shared Sub Answer(ByVal context As HttpListenerContext, ByVal result As KeyValuePair(Of Integer, JObject))
        Answer(context, result.Key, result.Value)
    End Sub

    Private Shared Sub Answer(ByVal context As HttpListenerContext, ByVal status As Integer, ByVal json As JObject)
        Dim body As Byte() = Encoding.UTF8.GetBytes(json.ToString(Formatting.None))
        context.Response.StatusCode = status
        context.Response.ContentType = "application/json"
        context.Response.OutputStream.Write(body, 0, body.Length)
        context.Response.Close()
    End Sub

End Class
