' Call proxy: lists the mails of the signed-in Graph mailbox (GET /v1.0/me/messages): one dictionary a mail, Nothing when the request fails.
Namespace Global.Singletons
    Public NotInheritable Class GraphMailLister
        Public Shared Function GetMessages(owner As Object, client As System.Net.Http.HttpClient) As System.Collections.Generic.List(Of System.Collections.Generic.Dictionary(Of String, Object))
            Try
                ' The call blocks the calling thread until the reply arrives.
                Dim response As System.Net.Http.HttpResponseMessage = client.GetAsync("https://graph.microsoft.com/v1.0/me/messages").GetAwaiter().GetResult()
                ' A failed status, such as 401, gives Nothing rather than an empty list, so
                ' callers can tell a failure from an empty mailbox.
                If Not response.IsSuccessStatusCode Then Return Nothing
                Dim page As Newtonsoft.Json.Linq.JObject = Newtonsoft.Json.Linq.JObject.Parse(response.Content.ReadAsStringAsync().GetAwaiter().GetResult())
                Dim mails As New System.Collections.Generic.List(Of System.Collections.Generic.Dictionary(Of String, Object))
                ' Only this first reply is read: its value array holds the mails, each turned into
                ' a dictionary keyed by its top-level field names.
                For Each mail As Newtonsoft.Json.Linq.JObject In page("value")
                    mails.Add(mail.ToObject(Of System.Collections.Generic.Dictionary(Of String, Object))())
                Next
                Return mails
            Catch ex As Exception
                ' Any error, including unreadable JSON or a missing value array, also gives
                ' Nothing.
                Return Nothing
            End Try
        End Function
    End Class
End Namespace
