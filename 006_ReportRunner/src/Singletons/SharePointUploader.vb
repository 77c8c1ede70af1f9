' Call proxy: uploads a file to a folder of the SharePoint site with the connection's cookies.
Namespace Global.Singletons
    Friend NotInheritable Class SharePointUploader
        Public Shared Sub Execute(target As Global.Report_Runner.jnClassSharepointOnlineAnd2013, folder As String, localFile As String, remoteName As String)
            ' A missing local file is first created with a test line stamped with the current
            ' time, so the PUT still has a body.
            If Not System.IO.File.Exists(localFile) Then System.IO.File.WriteAllText(localFile, "Report Runner test file " & Now.ToString("s"))
            Dim strName As String = If(remoteName = "", System.IO.Path.GetFileName(localFile), remoteName)
            ' Slashes are trimmed so each join has exactly one: address "site/", folder "/Docs/"
            ' and name "r.pdf" give "site/Docs/r.pdf".
            Dim strUrl As String = target.Address.TrimEnd("/"c) & "/" & folder.Trim("/"c) & "/" & strName
            Dim request As System.Net.HttpWebRequest = CType(System.Net.WebRequest.Create(strUrl), System.Net.HttpWebRequest)
            request.Method = "PUT"
            request.CookieContainer = target.CookieContainer
            Dim bytes As Byte() = System.IO.File.ReadAllBytes(localFile)
            Using stream As System.IO.Stream = request.GetRequestStream()
                stream.Write(bytes, 0, bytes.Length)
            End Using
            ' The response is fetched to send the request and raise an HTTP error as a
            ' WebException, then closed at once.
            request.GetResponse().Close()
        End Sub
    End Class
End Namespace
