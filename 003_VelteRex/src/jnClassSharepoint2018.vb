' Wraps one Chilkat HTTP session for working with a SharePoint server's REST endpoints:
' connecting, listing folders, creating folder paths, uploading files, setting document metadata
' and reading lists. Callers fill sUserID, sPassword and sURL and call Connect first, because
' Connect derives sSitesKeyword from the URL, and most later methods split sURL on that keyword to
' build request paths and host names. Folder creation and uploads first POST for a form digest and
' send it as a header on the write request. Upload and UploadForSites also keep the digest in
' SharepointFormDigest for SetMetaData to reuse. Results and errors come back through LastValue
' and LastError as well as the Boolean results.
Imports App

''' <summary>
''' Instances hold state between calls: ckHTTP keeps its Accept value and any session-level request
''' headers, so the order in which methods are called changes what later requests send.
''' </summary>
Public Class jnClassSharepoint2018

    ''' <summary>
    ''' Used only by the constructor to unlock the Chilkat bundle before ckHTTP does any work.
    ''' </summary>
    Dim ckGlobal As New Chilkat.Global
    ''' <summary>
    ''' One Http object shared by every method, so authentication and cookie settings made in
    ''' Connect stay in force for all later requests on this instance.
    ''' </summary>
    Dim ckHTTP As New Chilkat.Http

    ''' <summary>
    ''' Credentials are read only by Connect, which passes them to FetchJson.
    ''' </summary>
    Friend sUserID As String = ""
    Friend sPassword As String = ""
    ''' <summary>
    ''' Base URL. Every request method trims it and appends the separator string (resource 895) when
    ''' it is missing; the methods that handle sub-sites also split it on sSitesKeyword.
    ''' </summary>
    Friend sURL As String = ""
    Friend sFolder As String = ""
    Friend sLocalFile As String = ""

    ''' <summary>
    ''' Set with library or server error text plus the resource-2208 suffix when a call fails, and
    ''' never cleared on success, so read it only after a call has reported failure.
    ''' </summary>
    Friend LastError As String = ""
    ''' <summary>
    ''' Cleared by CheckAndCreateFolderStructure and ListFolderContents. CreateFolder only appends
    ''' to it, so one folder-structure run collects one message for each folder it creates.
    ''' </summary>
    Friend LastValue As String = ""
    ''' <summary>
    ''' Filled by SetMetaData from the item lookup response before the base URL is stripped from
    ''' that value.
    ''' </summary>
    Friend LastSharepointListURL As String = ""

    ''' <summary>
    ''' Written by Upload and UploadForSites and sent by SetMetaData, so SetMetaData expects an
    ''' upload on the same instance first; until then the header it sends is empty.
    ''' </summary>
    Dim SharepointFormDigest As String = ""
    ''' <summary>
    ''' Accept value captured in the constructor before any method changes it. The digest POSTs
    ''' restore it so that a JSON Accept left by a listing call is not sent with them.
    ''' </summary>
    Dim ckXMLAcceptDefault As String = ""
    ''' <summary>
    ''' Empty until Connect runs. Otherwise it holds one URL segment wrapped in the separator on
    ''' both sides, so splitting sURL on it divides the host side from the site side.
    ''' </summary>
    Dim sSitesKeyword As String = ""


    ' ----------------------------------------------------------------------------------------------
    ' Create / Connect Functions
    Public Sub New()
        ' ----------------------------------------------------------------------------------------------

        If Not ckGlobal.UnlockBundle(ResourceStrings.LoadString(8987)) Then
            ' A failed unlock does not stop construction; callers see it only by checking
            ' LastError afterwards.
            LastError = ckGlobal.LastErrorText & ResourceStrings.LoadString(2208)
        End If

        ' Must run before any method assigns ckHTTP.Accept, or the captured default would be a
        ' changed value.
        ckXMLAcceptDefault = ckHTTP.Accept.ToString()

    End Sub ' New

    ''' <summary>
    ''' Normalises sURL, derives sSitesKeyword from it, sets authentication, Accept and cookie
    ''' options on ckHTTP, and checks the credentials with one JSON fetch of the base URL. The
    ''' result is the looked-up success value unless the fetch fails.
    ''' </summary>
    Public Function Connect() As Boolean
        ' ----------------------------------------------------------------------------------------------

        Dim bSuccess As Boolean = CBool(ConstantLookup.IsSupported(1932))
        Dim strURL As String = sURL.Trim
        ' Adding the separator when it is missing makes the following Split treat the last real
        ' segment the same way whether or not the caller ended the URL with the separator.
        If Right(strURL, ConstantLookup.IsSupported(1936)) <> ResourceStrings.LoadString(895) Then
            strURL = strURL & ResourceStrings.LoadString(895)
        End If
        ' The resource-2135 text is removed, the marker (resource 2142) is appended after the
        ' closing separator so that it becomes the last element, and one element is taken by a
        ' looked-up index. If that index lands on the marker, the URL had no segment at that
        ' position.
        Dim strSiteRefs As String = Split(Replace(strURL.Trim, ResourceStrings.LoadString(2135), "") & ResourceStrings.LoadString(2142), ResourceStrings.LoadString(895))(ConstantLookup.IsSupported(1944))
        ' When the chosen element is only the marker, there is no site segment, and sSitesKeyword
        ' stays empty so that the sub-site branches in other methods are skipped where they test
        ' for it.
        If strSiteRefs <> ResourceStrings.LoadString(2142) Then
            ' Wrapping the segment in separators keeps a later Split from matching the same text
            ' inside a longer segment.
            sSitesKeyword = ResourceStrings.LoadString(895) & strSiteRefs & ResourceStrings.LoadString(895)
        Else
            sSitesKeyword = ""
        End If

        Dim strUser As String = sUserID

        Dim jsonResult As New Chilkat.JsonObject
        Dim ckSecPassword As New Chilkat.SecureString
        ' FetchJson takes the password as a SecureString. The Append result is not checked.
        Dim bStored As Boolean = ckSecPassword.Append(sPassword)

        ' The Negotiate and NTLM flags must be set before the fetch because they control how that
        ' request authenticates.
        ckHTTP.NegotiateAuth = CBool(ConstantLookup.IsSupported(1952))
        ckHTTP.NtlmAuth = CBool(ConstantLookup.IsSupported(1956))

        ' This Accept value stays on ckHTTP after Connect returns, until another method assigns
        ' its own.
        ckHTTP.Accept = ResourceStrings.LoadString(7031)
        ckHTTP.SaveCookies = CBool(ConstantLookup.IsSupported(1960))

        ' On failure both LastError and bSuccess are replaced. jsonResult is not used after this
        ' call.
        If Not ckHTTP.FetchJson(strURL, strUser, ckSecPassword, jsonResult) Then
            LastError = ckHTTP.LastErrorText & ResourceStrings.LoadString(2208)
            bSuccess = CBool(ConstantLookup.IsSupported(1964))
        End If

        Return bSuccess
    End Function ' Connect
    ' ----------------------------------------------------------------------------------------------


    ' ----------------------------------------------------------------------------------------------
    ' Folder Functions
    Public Function CheckAndCreateFolderStructure(ByVal strRelativeFolderStructure As String) As Boolean
        ' ----------------------------------------------------------------------------------------------

        LastValue = ""
        ' Initial result. Inside the loop the function returns early only when a folder creation
        ' fails; otherwise it ends with this value.
        CheckAndCreateFolderStructure = CBool(ConstantLookup.IsSupported(1968))

        ' break apart the folder structure into an ArrayList and check each folder exists and create if not present
        ' this is not an efficient method, we could include more validation on what folder actually exists and only 
        ' create the folders that are missing. However this works and has been tested so lets stick with it;

        Dim alFolders As New ArrayList

        Dim strURL As String = sURL.Trim
        ' Builds the site-relative prefix: the keyword plus one piece of sURL after splitting on
        ' it. The prefix ends with the separator so that it can be stripped cleanly from the
        ' argument.
        Dim strSiteRef As String = sSitesKeyword & Split(strURL, sSitesKeyword)(ConstantLookup.IsSupported(1972))
        If Right(strSiteRef, ConstantLookup.IsSupported(1976)) <> ResourceStrings.LoadString(895) Then
            strSiteRef = strSiteRef & ResourceStrings.LoadString(895)
        End If

        ' Removing the prefix lets callers pass either a full site-relative path or one already
        ' relative to the site. A leading separator left behind is dropped next.
        strRelativeFolderStructure = Replace(strRelativeFolderStructure, strSiteRef, "")
        If Left(strRelativeFolderStructure, ConstantLookup.IsSupported(1984)) = ResourceStrings.LoadString(895) Then
            ' The test uses the untrimmed string, but the cut is made on the trimmed one, keeping
            ' everything after the first looked-up number of characters.
            strRelativeFolderStructure = Right(strRelativeFolderStructure.Trim, Len(strRelativeFolderStructure.Trim) - ConstantLookup.IsSupported(1992))
        End If
        ' ListLoader.Load receives the path, the separator and alFolders, and the loop then walks
        ' alFolders element by element.
        ListLoader.Load(strRelativeFolderStructure, ResourceStrings.LoadString(895), alFolders)
        Dim sCombinedFolders As String = ""
        ' The first element is taken as an existing root: it seeds the path and is never checked
        ' or created.
        For i As Integer = ConstantLookup.IsSupported(2000) To alFolders.Count - ConstantLookup.IsSupported(1996) Step ConstantLookup.IsSupported(2008)
            ' Example with segments Lib, A and B: sCombinedFolders starts as Lib; A is looked up
            ' inside Lib and created as Lib, separator, A if absent; then B is looked up inside
            ' that longer path.
            If i = 0 Then
                sCombinedFolders = CStr(alFolders.Item(i))
            Else
                ' Both branches extend sCombinedFolders, so each deeper level is checked and
                ' created under its full parent path whether or not the parent already existed.
                If Not CheckForFolderInFolder(sCombinedFolders, CStr(alFolders.Item(i))) Then
                    sCombinedFolders = sCombinedFolders & ResourceStrings.LoadString(895) & CStr(alFolders.Item(i))
                    ' CreateFolder appends its own success message to LastValue, so nothing more
                    ' is added here.
                    If CreateFolder(sCombinedFolders) Then
                        ' except for the first time, no need to say the folder is already present !
                    Else
                        ' The first failed creation ends the walk, deeper levels are not
                        ' attempted, and LastError keeps CreateFolder's message.
                        Return CBool(ConstantLookup.IsSupported(2004))
                    End If
                Else
                    sCombinedFolders = sCombinedFolders & ResourceStrings.LoadString(895) & CStr(alFolders.Item(i))
                End If
            End If
        Next

    End Function 'CheckAndCreateFolderStructure
    ' ----------------------------------------------------------------------------------------------


    Public Function ListFolderContents(ByVal strRelativeFolder As String, ByVal strFilesOrFolders As String) As Boolean
        ' ----------------------------------------------------------------------------------------------
        ListFolderContents = CBool(ConstantLookup.IsSupported(2012))
        ' Fetches the children of one folder. strFilesOrFolders is appended to the resource-7105
        ' endpoint URL to choose the collection and also selects the report format. The result is
        ' a text report in LastValue: a header line with the count, then one block per item.
        LastValue = ""

        ' The folder is appended directly after the endpoint text, so it must start with the
        ' separator.
        If Left(strRelativeFolder, ConstantLookup.IsSupported(2016)) <> ResourceStrings.LoadString(895) Then
            strRelativeFolder = ResourceStrings.LoadString(895) & strRelativeFolder
        End If

        ' This is the same value CreateFolder and SetMetaData use as a content type and Accept
        ' header for their JSON requests.
        ckHTTP.Accept = ResourceStrings.LoadString(7044)

        '' Set up the OData SharePoint list service

        Dim strURL As String = sURL.Trim
        If Right(strURL, ConstantLookup.IsSupported(2024)) <> ResourceStrings.LoadString(895) Then
            strURL = strURL & ResourceStrings.LoadString(895)
        End If

        ' QuickGetSb fills this builder with the raw response body, which is then parsed as JSON.
        Dim restSbUrl As New Chilkat.StringBuilder

        ''-- Download the JSON into a Chilkat.StringBuilder

        If Not ckHTTP.QuickGetSb(strURL & ResourceStrings.LoadString(7105) & strRelativeFolder & ResourceStrings.LoadString(7184) & strFilesOrFolders, restSbUrl) Then
            ' A transport or HTTP failure leaves LastValue empty, because it was cleared above.
            LastError = ckHTTP.LastErrorText & ResourceStrings.LoadString(2208)
            Return CBool(ConstantLookup.IsSupported(2056))
        End If

        Dim jsonUrl As New Chilkat.JsonObject
        jsonUrl.LoadSb(restSbUrl)

        ''-- Loop over each item in the folder
        Dim n As Integer
        ' Number of entries in the array found at the looked-up path of the response.
        n = jsonUrl.SizeOfArray(ResourceStrings.LoadString(7191))
        ' An empty folder is reported as a failure, with a message naming the collection type and
        ' the folder.
        If n = 0 Then
            LastError = ResourceStrings.LoadString(7210) & LCase(strFilesOrFolders) & ResourceStrings.LoadString(7277) & strRelativeFolder & ResourceStrings.LoadString(2208)
            Return CBool(ConstantLookup.IsSupported(2060))
        End If
        ' The header overwrites the cleared LastValue; the item blocks below are appended to it.
        LastValue = ResourceStrings.LoadString(7286) & LCase(strFilesOrFolders) & ResourceStrings.LoadString(7307) & CStr(n) & ResourceStrings.LoadString(2208)
        Dim dtFolderCreated As New Chilkat.CkDateTime
        Dim dtFolder As Chilkat.DtObj
        ' Chooses between local time and UTC when GetDtObj converts each item's timestamp.
        Dim bLocal As Boolean = CBool(ConstantLookup.IsSupported(2112))
        Dim i As Integer = ConstantLookup.IsSupported(2116)
        Do While i < n
            ' Chilkat substitutes J into index placeholders of JSON paths, so the looked-up paths
            ' below read the i-th array element.
            jsonUrl.J = i
            Dim strFileFolderName As String = jsonUrl.StringOf(ResourceStrings.LoadString(7342))
            Dim strFileFolderURL As String = jsonUrl.StringOf(ResourceStrings.LoadString(7377))
            Dim nFileSize As Integer = jsonUrl.IntOf(ResourceStrings.LoadString(7438))
            Dim strFolderCreatedDate As String = jsonUrl.StringOf(ResourceStrings.LoadString(7477))
            ' Only the two looked-up values add per-item lines. Any other value of
            ' strFilesOrFolders still produces the count header but no item details.
            Select Case UCase(strFilesOrFolders)
                Case ResourceStrings.LoadString(7536)
                    ' Each item is numbered from i plus a looked-up offset, followed by its name
                    ' and then its URL.
                    LastValue = LastValue & CStr(i + ConstantLookup.IsSupported(2140)) & ResourceStrings.LoadString(7562) & strFileFolderName & ResourceStrings.LoadString(2208)
                    LastValue = LastValue & ResourceStrings.LoadString(7567) & strFileFolderURL & ResourceStrings.LoadString(2208)
                    Dim bDateSet As Boolean = dtFolderCreated.SetFromTimestamp(strFolderCreatedDate)
                    dtFolder = dtFolderCreated.GetDtObj(bLocal)
                    ' Space pads the size to a fixed column: a three-digit size gets the looked-up
                    ' width minus three spaces. The date is then written as day, month and year
                    ' joined by the separator, followed by hour and minute.
                    LastValue = LastValue & ResourceStrings.LoadString(7586) & CStr(nFileSize) & Space(ConstantLookup.IsSupported(2176) - nFileSize.ToString().Length) & ResourceStrings.LoadString(7605) & CStr(dtFolder.Day) & ResourceStrings.LoadString(895) & CStr(dtFolder.Month) & ResourceStrings.LoadString(895) & CStr(dtFolder.Year) & ResourceStrings.LoadString(1) & CStr(dtFolder.Hour) & ResourceStrings.LoadString(7644) & CStr(dtFolder.Minute) & ResourceStrings.LoadString(2208)
                Case ResourceStrings.LoadString(7547)
                    ' This branch writes only the name and URL; size and date are read but not
                    ' reported.
                    LastValue = LastValue & CStr(i + ConstantLookup.IsSupported(2236)) & ResourceStrings.LoadString(7562) & strFileFolderName & ResourceStrings.LoadString(2208)
                    LastValue = LastValue & ResourceStrings.LoadString(7567) & strFileFolderURL & ResourceStrings.LoadString(2208)
            End Select
            i = i + ConstantLookup.IsSupported(2252)
        Loop
    End Function 'ListFolderContents

    ''' <summary>
    ''' Requests the subfolders of strRelativeFolder and reports whether any has a name equal to
    ''' strFolderToFind, ignoring case. CheckAndCreateFolderStructure uses the result to decide
    ''' whether a level must be created.
    ''' </summary>
    Private Function CheckForFolderInFolder(ByVal strRelativeFolder As String, ByVal strFolderToFind As String) As Boolean
        ' ----------------------------------------------------------------------------------------------
        CheckForFolderInFolder = CBool(ConstantLookup.IsSupported(2256))
        ' Uses And rather than AndAlso, so both conditions are always evaluated. The separator is
        ' prefixed only when it is missing and the keyword test matches the looked-up flag.
        If Left(strRelativeFolder, ConstantLookup.IsSupported(2260)) <> ResourceStrings.LoadString(895) And sURL.Trim.Contains(sSitesKeyword) = CBool(ConstantLookup.IsSupported(2272)) Then
            strRelativeFolder = ResourceStrings.LoadString(895) & strRelativeFolder
        End If

        ckHTTP.Accept = ResourceStrings.LoadString(7044)

        '' Set up the OData SharePoint list service

        Dim strURL As String = sURL.Trim
        If Right(strURL, ConstantLookup.IsSupported(2276)) <> ResourceStrings.LoadString(895) Then
            strURL = strURL & ResourceStrings.LoadString(895)
        End If

        Dim restSbUrl As New Chilkat.StringBuilder
        ' Unlike ListFolderContents, the collection suffix here is fixed by resource 7647 rather
        ' than chosen by the caller.
        If Not ckHTTP.QuickGetSb(strURL & ResourceStrings.LoadString(7105) & strRelativeFolder & ResourceStrings.LoadString(7647), restSbUrl) Then
            LastError = ckHTTP.LastErrorText & ResourceStrings.LoadString(2208)
            Return CBool(ConstantLookup.IsSupported(2284))
        End If

        Dim jsonUrl As New Chilkat.JsonObject

        Dim bSuccess As Boolean
        ' The parse result is stored but not checked.
        bSuccess = jsonUrl.LoadSb(restSbUrl)

        ''-- Loop over each folder found
        Dim n As Integer
        n = jsonUrl.SizeOfArray(ResourceStrings.LoadString(7191))

        ' A parent with no subfolders sets LastError naming that parent, even though the caller
        ' will go on to create the child.
        If n = 0 Then
            CheckForFolderInFolder = CBool(ConstantLookup.IsSupported(2288))
            LastError = ResourceStrings.LoadString(7668) & strRelativeFolder & ResourceStrings.LoadString(2208)
        Else
            Dim i As Integer = ConstantLookup.IsSupported(2292)
            Do While i < n
                jsonUrl.J = i
                ' Both names are lower-cased, so a match is case-insensitive. Exit Do keeps the
                ' found result; on a mismatch the not-found value is assigned again, so the last
                ' assignment decides the result.
                If LCase(jsonUrl.StringOf(ResourceStrings.LoadString(7342))) = LCase(strFolderToFind) Then
                    CheckForFolderInFolder = CBool(ConstantLookup.IsSupported(2300))
                    Exit Do
                Else
                    CheckForFolderInFolder = CBool(ConstantLookup.IsSupported(2304))
                End If
                i = i + ConstantLookup.IsSupported(2308)
            Loop
        End If
    End Function 'CheckForFolderInFolder

    ''' <summary>
    ''' Creates one folder by its relative path in two requests: a POST that returns a form digest,
    ''' then a write request to strRelativeFolderURL plus resource 7906 whose JSON body carries a
    ''' type entry and the folder path. Results go to LastValue or LastError.
    ''' </summary>
    Private Function CreateFolder(ByVal strRelativeFolderToCreate As String) As Boolean
        ' ----------------------------------------------------------------------------------------------
        CreateFolder = CBool(ConstantLookup.IsSupported(2312))

        Dim strURL As String = sURL.Trim
        If Right(strURL, ConstantLookup.IsSupported(2316)) <> ResourceStrings.LoadString(895) Then
            strURL = strURL & ResourceStrings.LoadString(895)
        End If
        Dim strSitesURL As String
        Dim strRelativeFolderURL As String
        Dim strSitesKeywordURL As String
        strSitesURL = ""
        strRelativeFolderURL = ""
        strSitesKeywordURL = ""
        ' When the URL contains the keyword, the keyword plus one piece of the split becomes
        ' strRelativeFolderURL, the request path prefix, and another piece becomes
        ' strSitesKeywordURL, which later serves as the host. Each is given a trailing separator.
        If strURL.Contains(sSitesKeyword) Then
            strSitesURL = sURL.Trim
            strRelativeFolderURL = sSitesKeyword & Split(strSitesURL, sSitesKeyword)(ConstantLookup.IsSupported(2324))
            strSitesKeywordURL = Split(strSitesURL, sSitesKeyword)(ConstantLookup.IsSupported(2328))

            If Right(strSitesURL, ConstantLookup.IsSupported(2332)) <> ResourceStrings.LoadString(895) Then strSitesURL = strSitesURL & ResourceStrings.LoadString(895)
            If Right(strSitesKeywordURL, ConstantLookup.IsSupported(2340)) <> ResourceStrings.LoadString(895) Then strSitesKeywordURL = strSitesKeywordURL & ResourceStrings.LoadString(895)
            If Right(strRelativeFolderURL, ConstantLookup.IsSupported(2348)) <> ResourceStrings.LoadString(895) Then strRelativeFolderURL = strRelativeFolderURL & ResourceStrings.LoadString(895)
        End If

        ' Restores the captured default Accept so that a JSON Accept left by a listing call is not
        ' sent with the digest POST.
        ckHTTP.Accept = ckXMLAcceptDefault
        ' An empty XML body is posted to the resource-7757 endpoint; the digest is read from the
        ' XML reply.
        Dim respDigest As Chilkat.HttpResponse = ckHTTP.PostXml(strURL & ResourceStrings.LoadString(7757), "", ResourceStrings.LoadString(7790))

        ' LastMethodSuccess reports transport-level failure only; the status code is checked
        ' separately in the next branch.
        If Not ckHTTP.LastMethodSuccess Then
            LastError = ckHTTP.LastErrorText & ResourceStrings.LoadString(2208)
            CreateFolder = CBool(ConstantLookup.IsSupported(2356))
        ElseIf respDigest.StatusCode <> ConstantLookup.IsSupported(2360) Then
            ' For an unexpected status, the status code, a label and the raw response body are all
            ' written to LastError.
            LastError = ResourceStrings.LoadString(7801) & CStr(respDigest.StatusCode) & ResourceStrings.LoadString(2208)
            LastError = LastError & ResourceStrings.LoadString(7864)
            LastError = LastError & respDigest.BodyStr & ResourceStrings.LoadString(2208)
            CreateFolder = CBool(ConstantLookup.IsSupported(2364))
        Else
            ' get the form digest from the response body...
            Dim xmlResp As New Chilkat.Xml
            ' The XML load result is not checked; the digest is read with GetChildContent at the
            ' looked-up tag.
            Dim bLoadXml As Boolean = xmlResp.LoadXml(respDigest.BodyStr)
            Dim restReq As New Chilkat.HttpRequest
            restReq.HttpVerb = ResourceStrings.LoadString(7897)
            restReq.Path = strRelativeFolderURL & ResourceStrings.LoadString(7906)
            ' The digest goes into this request's own headers, so it is not left on ckHTTP for
            ' later calls.
            restReq.AddHeader(ResourceStrings.LoadString(7939), xmlResp.GetChildContent(ResourceStrings.LoadString(7970)))
            restReq.ContentType = ResourceStrings.LoadString(7044)
            restReq.AddHeader(ResourceStrings.LoadString(8005), ResourceStrings.LoadString(7044))

            Dim jsonReq As New Chilkat.JsonObject

            ' The body has two entries: a type marker from the resources and the folder path
            ' supplied by the caller.
            Dim bType As Boolean = jsonReq.UpdateString(ResourceStrings.LoadString(8018), ResourceStrings.LoadString(8049))
            Dim bFolder As Boolean = jsonReq.UpdateString(ResourceStrings.LoadString(8068), strRelativeFolderToCreate)
            Dim bBody As Boolean = restReq.LoadBodyFromString(jsonReq.Emit(), ResourceStrings.LoadString(7790))

            Dim bUseSsl As Boolean = CBool(ConstantLookup.IsSupported(2368))
            ' The host is the part of the URL before the keyword when the split happened,
            ' otherwise the whole base URL.
            If strSitesKeywordURL <> "" Then
                strURL = strSitesKeywordURL
            End If

            ' SynchronousRequest takes a host name rather than a URL, so the resource-8103 text is
            ' removed from the host string. The port and SSL flag come from lookups.
            Dim resp As Chilkat.HttpResponse = ckHTTP.SynchronousRequest(Replace(strURL, ResourceStrings.LoadString(8103), ""), ConstantLookup.IsSupported(2376), bUseSsl, restReq)

            If Not ckHTTP.LastMethodSuccess Then
                LastError = ResourceStrings.LoadString(8120) & ckHTTP.LastErrorText & ResourceStrings.LoadString(2208)
                CreateFolder = CBool(ConstantLookup.IsSupported(2380))
            Else
                ' The response body is loaded into jsonReq, reusing the request JSON object, so
                ' that an error message can include it in compact form.
                Dim bLoadJsonBody As Boolean = jsonReq.Load(resp.BodyStr)
                jsonReq.EmitCompact = CBool(ConstantLookup.IsSupported(2384))
                ' The status is compared with two looked-up codes, and the error branch runs only
                ' when both comparisons equal their looked-up flags.
                If (resp.StatusCode = ConstantLookup.IsSupported(2388)) = CBool(ConstantLookup.IsSupported(2392)) And (resp.StatusCode = ConstantLookup.IsSupported(2396)) = CBool(ConstantLookup.IsSupported(2400)) Then
                    LastError = ResourceStrings.LoadString(7801) & CStr(resp.StatusCode) & ResourceStrings.LoadString(2208)
                    LastError = LastError & ResourceStrings.LoadString(7864)
                    LastError = LastError & jsonReq.Emit() & ResourceStrings.LoadString(2208)
                    CreateFolder = CBool(ConstantLookup.IsSupported(2404))
                ElseIf ArgumentsProvider.GetInstance().bShowForm Then
                    LastValue = LastValue & ResourceStrings.LoadString(8139) & strRelativeFolderToCreate & ResourceStrings.LoadString(2208)
                Else
                    LastValue = LastValue & ResourceStrings.LoadString(8139) & strRelativeFolderToCreate & ResourceStrings.LoadString(8158)
                End If
            End If
        End If

    End Function 'CreateFolder

    ' ----------------------------------------------------------------------------------------------
    ' Folder Functions


    ' ----------------------------------------------------------------------------------------------
    ' Document Functions
    Public Function SetMetaData(ByVal strDocumentPath As String, ByVal strDocumentProperty As String, ByVal strDocumentValue As String) As Boolean
        ' ----------------------------------------------------------------------------------------------
        SetMetaData = CBool(ConstantLookup.IsSupported(2408))
        ' Sets one property on one document. It GETs the document's item information, builds a
        ' request to the item's URI with the digest from the last upload and a header value taken
        ' from that response, and sends a JSON body holding a type entry plus strDocumentProperty
        ' set to strDocumentValue.
        Dim strURL As String = sURL.Trim
        If Right(strURL, ConstantLookup.IsSupported(2412)) <> ResourceStrings.LoadString(895) Then
            strURL = strURL & ResourceStrings.LoadString(895)
        End If
        Dim strSitesURL As String
        Dim strRelativeFolderURL As String
        Dim strSitesKeywordURL As String
        strSitesURL = ""
        strRelativeFolderURL = ""
        strSitesKeywordURL = ""
        ' Unlike CreateFolder, this method checks that sSitesKeyword is not empty before splitting
        ' on it.
        If sSitesKeyword <> "" AndAlso strURL.Contains(sSitesKeyword) Then
            strSitesURL = sURL.Trim
            strRelativeFolderURL = sSitesKeyword & Split(strSitesURL, sSitesKeyword)(ConstantLookup.IsSupported(2420))
            strSitesKeywordURL = Split(strSitesURL, sSitesKeyword)(ConstantLookup.IsSupported(2424))

            If Right(strSitesURL, ConstantLookup.IsSupported(2428)) <> ResourceStrings.LoadString(895) Then strSitesURL = strSitesURL & ResourceStrings.LoadString(895)
            If Right(strSitesKeywordURL, ConstantLookup.IsSupported(2436)) <> ResourceStrings.LoadString(895) Then strSitesKeywordURL = strSitesKeywordURL & ResourceStrings.LoadString(895)
            If Right(strRelativeFolderURL, ConstantLookup.IsSupported(2444)) <> ResourceStrings.LoadString(895) Then strRelativeFolderURL = strRelativeFolderURL & ResourceStrings.LoadString(895)
        End If

        ' A leading separator is removed because the path is appended right after the
        ' resource-8163 URL text.
        If Left(strDocumentPath, ConstantLookup.IsSupported(2452)) = ResourceStrings.LoadString(895) Then
            strDocumentPath = Right(strDocumentPath.Trim, Len(strDocumentPath.Trim) - ConstantLookup.IsSupported(2460))
        End If

        ' SetRequestHeader acts on ckHTTP itself, so this header is also sent with every later
        ' request on this instance, not just the lookup below.
        ckHTTP.SetRequestHeader(ResourceStrings.LoadString(8005), ResourceStrings.LoadString(7044))

        ' Set up the OData SharePoint list service
        Dim strID As String = ckHTTP.QuickGetStr(strURL & ResourceStrings.LoadString(8163) & strDocumentPath & ResourceStrings.LoadString(8240))
        ' On a lookup failure nothing is sent, and LastSharepointListURL keeps its previous value.
        If Not ckHTTP.LastMethodSuccess Then
            LastError = ResourceStrings.LoadString(8120) & ckHTTP.LastErrorText & ResourceStrings.LoadString(2208)
            Return CBool(ConstantLookup.IsSupported(2464))
        End If

        Dim jsonResp As New Chilkat.JsonObject
        ' The load result is not checked; a body that does not parse leaves the values read below
        ' empty.
        jsonResp.Load(strID)
        jsonResp.EmitCompact = CBool(ConstantLookup.IsSupported(2468))

        Dim sbListPath As New Chilkat.StringBuilder
        Dim bSuccess As Boolean

        LastSharepointListURL = jsonResp.StringOf(ResourceStrings.LoadString(8281))
        ' Removing the base URL leaves a path relative to it, which is then prefixed with
        ' strRelativeFolderURL to form the request path.
        bSuccess = sbListPath.Append(Replace(jsonResp.StringOf(ResourceStrings.LoadString(8281)), strURL, ""))

        ' Update the metadata
        Dim updateReq As New Chilkat.HttpRequest
        updateReq.HttpVerb = ResourceStrings.LoadString(7897)
        updateReq.Path = strRelativeFolderURL & sbListPath.GetAsString()
        ' The digest comes from the most recent Upload or UploadForSites on this instance, not
        ' from a new digest POST.
        updateReq.AddHeader(ResourceStrings.LoadString(7939), SharepointFormDigest)
        updateReq.ContentType = ResourceStrings.LoadString(7044)
        updateReq.AddHeader(ResourceStrings.LoadString(8005), ResourceStrings.LoadString(7044))
        ' The value of this header comes from the item lookup response, tying the update to the
        ' item that was just read.
        updateReq.AddHeader(ResourceStrings.LoadString(8314), jsonResp.StringOf(ResourceStrings.LoadString(8331)))
        updateReq.AddHeader(ResourceStrings.LoadString(8366), ResourceStrings.LoadString(8393))

        Dim jsonResp2 As New Chilkat.JsonObject
        ' A second JSON object is used so that the lookup response in jsonResp stays readable for
        ' the header above.
        jsonResp2.UpdateString(ResourceStrings.LoadString(8018), ResourceStrings.LoadString(8404))
        Dim bProperty As Boolean = jsonResp2.UpdateString(strDocumentProperty, strDocumentValue)

        Dim bBody As Boolean = updateReq.LoadBodyFromString(jsonResp2.Emit(), ResourceStrings.LoadString(7790))

        ' Let's post this UPDATE request directly to the Web server that hosts the SharePoint Web Service
        Dim resp As Chilkat.HttpResponse
        Dim bUseSsl As Boolean = CBool(ConstantLookup.IsSupported(2472))

        ' The host is chosen the same way as in CreateFolder: the site host when the keyword split
        ' happened, otherwise the base URL.
        If strSitesKeywordURL <> "" Then
            strURL = strSitesKeywordURL
        End If

        ' The resource-8103 text is removed so that SynchronousRequest gets a host name; port and
        ' SSL come from lookups.
        resp = ckHTTP.SynchronousRequest(Replace(strURL, ResourceStrings.LoadString(8103), ""), ConstantLookup.IsSupported(2480), bUseSsl, updateReq)

        If Not ckHTTP.LastMethodSuccess Then
            LastError = ResourceStrings.LoadString(8120) & ckHTTP.LastErrorText & ResourceStrings.LoadString(2208)
            Return CBool(ConstantLookup.IsSupported(2484))
        End If

        ' Load the JSON response from the service into a Chilkat.JsonObject.
        Dim bLoadJson As Boolean = jsonResp.Load(resp.BodyStr)
        ' Compact output keeps the error message that follows on one line.
        jsonResp.EmitCompact = CBool(ConstantLookup.IsSupported(2488))

        ' Check to see if the call succeeded.  Other status codes indicate failure.
        If resp.StatusCode <> ConstantLookup.IsSupported(2492) Then
            ' Any status other than the single looked-up code counts as a failure, and the status
            ' code and response body go into LastError.
            LastError = ResourceStrings.LoadString(7801) & CStr(resp.StatusCode) & ResourceStrings.LoadString(2208)
            LastError = LastError & ResourceStrings.LoadString(7864)
            LastError = LastError & jsonResp.Emit() & ResourceStrings.LoadString(2208)
            Return CBool(ConstantLookup.IsSupported(2496))
        Else
            '' updated successfully !
            LastValue = ResourceStrings.LoadString(1) & strDocumentProperty & ResourceStrings.LoadString(8427) & strDocumentPath & ResourceStrings.LoadString(8454) & strDocumentValue
        End If


    End Function 'SetMetaData

    ' ----------------------------------------------------------------------------------------------
    ' Document Functions

    Public Function Upload(ByVal strRelativeFolder As String, ByVal strFileName As String, ByVal strLocalFileName As String) As Boolean
        ' ----------------------------------------------------------------------------------------------
        Upload = CBool(ConstantLookup.IsSupported(2528))

        ' Sub-site URLs are handed to UploadForSites. This test uses sURL untrimmed, while the
        ' split inside UploadForSites uses the trimmed value.
        If sSitesKeyword <> "" AndAlso sURL.Contains(sSitesKeyword) Then
            Upload = UploadForSites(strRelativeFolder, strFileName, strLocalFileName)
            Exit Function
        End If

        Dim strURL As String = sURL.Trim
        If Right(strURL, ConstantLookup.IsSupported(2532)) <> ResourceStrings.LoadString(895) Then
            strURL = strURL & ResourceStrings.LoadString(895)
        End If

        ' The folder is placed after the resource-8471 prefix, so a leading separator is removed
        ' to avoid doubling it.
        If Left(strRelativeFolder, ConstantLookup.IsSupported(2540)) = ResourceStrings.LoadString(895) Then
            strRelativeFolder = Right(strRelativeFolder.Trim, Len(strRelativeFolder.Trim) - ConstantLookup.IsSupported(2548))
        End If

        ckHTTP.Accept = ckXMLAcceptDefault
        Dim resp As Chilkat.HttpResponse
        ' A fresh digest is requested for every upload; it is not cached between calls.
        resp = ckHTTP.PostXml(strURL & ResourceStrings.LoadString(7757), "", ResourceStrings.LoadString(7790))

        If Not ckHTTP.LastMethodSuccess Then
            LastError = ckHTTP.LastErrorText & ResourceStrings.LoadString(2208)
            Return CBool(ConstantLookup.IsSupported(2552))
        Else
            ' A digest reply with an unexpected status ends the upload before the file is read.
            If resp.StatusCode <> ConstantLookup.IsSupported(2556) Then
                LastError = ResourceStrings.LoadString(7801) & CStr(resp.StatusCode) & ResourceStrings.LoadString(2208)
                LastError = LastError & ResourceStrings.LoadString(7864)
                LastError = LastError & resp.BodyStr & ResourceStrings.LoadString(2208)
                Return CBool(ConstantLookup.IsSupported(2560))
            Else
                Dim xmlResp As New Chilkat.Xml
                Dim bLoadXml As Boolean = xmlResp.LoadXml(resp.BodyStr)

                ' --------------------------------------------------------------------
                ' Files are added to SharePoint from a document library using
                ' an HTTP POST to the Document library.
                ' ---------------------------------------------------------------------

                ' add a file
                Dim restReq As New Chilkat.HttpRequest
                restReq.HttpVerb = ResourceStrings.LoadString(7897)
                ' The file name is placed into the path between resources 8552 and 8589 exactly as
                ' given, with no escaping.
                restReq.Path = ResourceStrings.LoadString(8471) & strRelativeFolder & ResourceStrings.LoadString(8552) & strFileName & ResourceStrings.LoadString(8589)

                ' The whole local file becomes the request body. A read failure returns a literal
                ' False, with the request's own error text in LastError.
                Dim bLoadFile As Boolean = restReq.LoadBodyFromFile(strLocalFileName)
                If Not bLoadFile Then
                    LastError = restReq.LastErrorText & ResourceStrings.LoadString(2208)
                    Return False
                End If

                ' The same digest is sent on this request and stored in SharepointFormDigest for a
                ' later SetMetaData call.
                restReq.AddHeader(ResourceStrings.LoadString(7939), xmlResp.GetChildContent(ResourceStrings.LoadString(7970)))
                SharepointFormDigest = xmlResp.GetChildContent(ResourceStrings.LoadString(7970))
                Dim bUseSsl As Boolean = CBool(ConstantLookup.IsSupported(2588))

                ' Let's post this request directly to the Web server that hosts the SharePoint Web Service
                resp = ckHTTP.SynchronousRequest(Replace(strURL, ResourceStrings.LoadString(8103), ""), ConstantLookup.IsSupported(2592), bUseSsl, restReq)

                ' Transport failure is reported with ckHTTP's error text; a bad status is handled
                ' in the next branch.
                If Not ckHTTP.LastMethodSuccess Then
                    LastError = ckHTTP.LastErrorText & ResourceStrings.LoadString(2208)
                    Return CBool(ConstantLookup.IsSupported(2596))
                Else
                    bLoadXml = xmlResp.LoadXml(resp.BodyStr)
                    ' Let's examine the POST response status and body...
                    ' We want to see whether our POST succeeded.
                    If resp.StatusCode <> ConstantLookup.IsSupported(2600) Then
                        ' When the status matches, the function ends with its initial looked-up
                        ' value, and LastValue is left unchanged.
                        LastError = ResourceStrings.LoadString(7801) & CStr(resp.StatusCode) & ResourceStrings.LoadString(2208)
                        LastError = LastError & ResourceStrings.LoadString(7864)
                        LastError = LastError & resp.BodyStr & ResourceStrings.LoadString(2208)
                        Return CBool(ConstantLookup.IsSupported(2604))
                    End If
                End If

            End If
        End If
    End Function 'Upload

    ''' <summary>
    ''' Performs the same digest-then-upload sequence as Upload for URLs that contain sSitesKeyword.
    ''' The request path is prefixed with the site reference, and the host is the part of sURL split
    ''' off by the keyword.
    ''' </summary>
    Public Function UploadForSites(ByVal strRelativeFolder As String, ByVal strFileName As String, ByVal strLocalFileName As String) As Boolean
        ' ----------------------------------------------------------------------------------------------
        UploadForSites = CBool(ConstantLookup.IsSupported(2608))

        Dim strURL As String = sURL.Trim
        ' The keyword plus one piece of the split forms the site reference, and another piece is
        ' the host side used as the request's host.
        Dim strSiteRef As String = sSitesKeyword & Split(strURL, sSitesKeyword)(ConstantLookup.IsSupported(2612))
        Dim strFolderRef As String = Split(strURL, sSitesKeyword)(ConstantLookup.IsSupported(2616))
        If Right(strURL, ConstantLookup.IsSupported(2620)) <> ResourceStrings.LoadString(895) Then
            strURL = strURL & ResourceStrings.LoadString(895)
        End If

        ' A trailing separator is added so that the resource-8103 text and the separator handling
        ' match what SynchronousRequest is given below.
        If Right(strFolderRef, ConstantLookup.IsSupported(2628)) <> ResourceStrings.LoadString(895) Then
            strFolderRef = strFolderRef & ResourceStrings.LoadString(895)
        End If

        If Right(strSiteRef, ConstantLookup.IsSupported(2636)) <> ResourceStrings.LoadString(895) Then
            strSiteRef = strSiteRef & ResourceStrings.LoadString(895)
        End If

        ' Removing the site reference lets callers pass the folder either with or without the site
        ' prefix.
        strRelativeFolder = Replace(strRelativeFolder, strSiteRef, "")
        If Left(strRelativeFolder, ConstantLookup.IsSupported(2644)) = ResourceStrings.LoadString(895) Then
            strRelativeFolder = Right(strRelativeFolder.Trim, Len(strRelativeFolder.Trim) - ConstantLookup.IsSupported(2652))
        End If

        ckHTTP.Accept = ckXMLAcceptDefault
        Dim resp As Chilkat.HttpResponse
        ' The digest POST goes to the full base URL, while the upload itself goes to the host
        ' side.
        resp = ckHTTP.PostXml(strURL & ResourceStrings.LoadString(7757), "", ResourceStrings.LoadString(7790))

        If Not ckHTTP.LastMethodSuccess Then
            LastError = ckHTTP.LastErrorText & ResourceStrings.LoadString(2208)
            Return CBool(ConstantLookup.IsSupported(2656))
        Else

            If resp.StatusCode <> ConstantLookup.IsSupported(2660) Then
                LastError = ResourceStrings.LoadString(7801) & CStr(resp.StatusCode) & ResourceStrings.LoadString(2208)
                LastError = LastError & ResourceStrings.LoadString(7864)
                LastError = LastError & resp.BodyStr & ResourceStrings.LoadString(2208)
                Return CBool(ConstantLookup.IsSupported(2664))
            Else
                Dim xmlResp As New Chilkat.Xml
                Dim bLoadXml As Boolean = xmlResp.LoadXml(resp.BodyStr)

                ' --------------------------------------------------------------------
                ' Files are added to SharePoint from a document library using
                ' an HTTP POST to the Document library.
                ' ---------------------------------------------------------------------

                ' add a file
                Dim restReq As New Chilkat.HttpRequest
                restReq.HttpVerb = ResourceStrings.LoadString(7897)
                ' Here the path starts with the site reference and the resource-7105 endpoint,
                ' where Upload uses resource 8471.
                restReq.Path = strSiteRef & ResourceStrings.LoadString(7105) & strRelativeFolder & ResourceStrings.LoadString(8552) & strFileName & ResourceStrings.LoadString(8589)

                Dim bLoadFile As Boolean = restReq.LoadBodyFromFile(strLocalFileName)
                If Not bLoadFile Then
                    LastError = restReq.LastErrorText & ResourceStrings.LoadString(2208)
                    Return False
                End If
                restReq.AddHeader(ResourceStrings.LoadString(7939), xmlResp.GetChildContent(ResourceStrings.LoadString(7970)))
                ' The digest is kept for SetMetaData, as in Upload.
                SharepointFormDigest = xmlResp.GetChildContent(ResourceStrings.LoadString(7970))

                ' The host for this request is strFolderRef, with the resource-8103 text removed,
                ' rather than the whole base URL.
                Dim bUseSsl As Boolean = CBool(ConstantLookup.IsSupported(2696))

                ' Let's post this request directly to the Web server that hosts the SharePoint Web Service
                resp = ckHTTP.SynchronousRequest(Replace(strFolderRef, ResourceStrings.LoadString(8103), ""), ConstantLookup.IsSupported(2700), bUseSsl, restReq)

                If Not ckHTTP.LastMethodSuccess Then
                    LastError = ckHTTP.LastErrorText & ResourceStrings.LoadString(2208)
                    Return CBool(ConstantLookup.IsSupported(2704))
                Else
                    bLoadXml = xmlResp.LoadXml(resp.BodyStr)
                    ' Let's examine the POST response status and body...
                    ' We want to see whether our POST succeeded.
                    If resp.StatusCode <> ConstantLookup.IsSupported(2708) Then
                        ' Status failures record the code and body; otherwise the function returns
                        ' its initial looked-up value.
                        LastError = ResourceStrings.LoadString(7801) & CStr(resp.StatusCode) & ResourceStrings.LoadString(2208)
                        LastError = LastError & ResourceStrings.LoadString(7864)
                        LastError = LastError & resp.BodyStr & ResourceStrings.LoadString(2208)
                        Return CBool(ConstantLookup.IsSupported(2712))
                    End If
                End If

            End If

        End If

    End Function 'UploadForSites
    ' ----------------------------------------------------------------------------------------------
    '' Upload Functions


    ' ----------------------------------------------------------------------------------------------
    '' Sharepoint Lists
    Public Function jn2020GetListFromURL() As Boolean
        ' ----------------------------------------------------------------------------------------------
        jn2020GetListFromURL = CBool(ConstantLookup.IsSupported(2716))

        ' set up the odata
        ckHTTP.Accept = ResourceStrings.LoadString(7044)

        ' Set up the OData SharePoint list service
        Dim strURL As String = sURL.Trim
        ' Adds the trailing separator so that the resource-8624 endpoint text can be appended
        ' directly.
        If Right(strURL, ConstantLookup.IsSupported(2720)) <> ResourceStrings.LoadString(895) Then
            strURL = strURL & ResourceStrings.LoadString(895)
        End If

        Dim restSbUrl As New Chilkat.StringBuilder

        ' Fetches the resource-8624 collection under the base URL; on failure LastError carries
        ' the HTTP error.
        If Not ckHTTP.QuickGetSb(strURL & ResourceStrings.LoadString(8624), restSbUrl) Then
            LastError = ckHTTP.LastErrorText & ResourceStrings.LoadString(2208)
            Return CBool(ConstantLookup.IsSupported(2728))
        End If

        Dim jsonUrl As New Chilkat.JsonObject
        Dim bSuccess As Boolean = jsonUrl.LoadSb(restSbUrl)

        ' loop round the results
        Dim n As Integer
        n = jsonUrl.SizeOfArray(ResourceStrings.LoadString(7191))

        ' An empty array is reported with the fixed message from resource 8653.
        If n = 0 Then
            jn2020GetListFromURL = CBool(ConstantLookup.IsSupported(2732))
            LastError = ResourceStrings.LoadString(8653)
            Exit Function
        End If

        Dim i As Integer = ConstantLookup.IsSupported(2736)
        Do While i < n
            ' J selects the i-th entry for the looked-up paths. The result and LastError are the
            ' method's only outputs.
            jsonUrl.J = i
            Dim strFileFolderName As String = jsonUrl.StringOf(ResourceStrings.LoadString(8780))
            Dim strFileFolderURL As String = jsonUrl.StringOf(ResourceStrings.LoadString(8817))
            Dim strFolderCreatedDate As String = jsonUrl.StringOf(ResourceStrings.LoadString(8874))

            i = i + ConstantLookup.IsSupported(2740)
        Loop

    End Function 'jn2020GetListFromURL


    ''' <summary>
    ''' Fetches the items of the list whose identifier is strListGUID, placed between resources 8929
    ''' and 8970 without any checking, and reports failure when the request fails or the list is
    ''' empty.
    ''' </summary>
    Public Function jn2020GetItemsFromListID(strListGUID As String) As Boolean
        ' ----------------------------------------------------------------------------------------------
        jn2020GetItemsFromListID = CBool(ConstantLookup.IsSupported(2744))

        ' set up the odata
        ckHTTP.Accept = ResourceStrings.LoadString(7044)

        ' Set up the OData SharePoint list service
        Dim strURL As String = sURL.Trim
        If Right(strURL, ConstantLookup.IsSupported(2748)) <> ResourceStrings.LoadString(895) Then
            strURL = strURL & ResourceStrings.LoadString(895)
        End If

        Dim restSbUrl As New Chilkat.StringBuilder

        ''    ASSUMING THAT THE ListID is correct !

        If Not ckHTTP.QuickGetSb(strURL & ResourceStrings.LoadString(8929) & strListGUID & ResourceStrings.LoadString(8970), restSbUrl) Then
            ' Transport or HTTP failure: LastError holds Chilkat's error text.
            LastError = ckHTTP.LastErrorText & ResourceStrings.LoadString(2208)
            Return CBool(ConstantLookup.IsSupported(2756))
        End If

        Dim jsonUrl As New Chilkat.JsonObject
        jsonUrl.LoadSb(restSbUrl)

        ' loop round the results
        Dim n As Integer
        n = jsonUrl.SizeOfArray(ResourceStrings.LoadString(7191))

        ' Uses the same empty-result message as jn2020GetListFromURL, so LastError alone does not
        ' tell the two methods apart.
        If n = 0 Then
            jn2020GetItemsFromListID = CBool(ConstantLookup.IsSupported(2760))
            LastError = ResourceStrings.LoadString(8653)
            Exit Function
        End If

        Dim i As Integer = ConstantLookup.IsSupported(2764)
        Do While i < n
            ' J selects the i-th entry; the name and date paths are shared with
            ' jn2020GetListFromURL.
            jsonUrl.J = i
            Dim strFileFolderName As String = jsonUrl.StringOf(ResourceStrings.LoadString(8780))
            Dim strFolderCreatedDate As String = jsonUrl.StringOf(ResourceStrings.LoadString(8874))

            i = i + ConstantLookup.IsSupported(2768)
        Loop

    End Function 'jn2020GetItemsFromListID
    ' ----------------------------------------------------------------------------------------------

End Class
