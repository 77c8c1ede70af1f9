' Marks one mailbox message as read by sending a JSON PATCH setting isRead to true to the
' Microsoft Graph message endpoint, returning whether it worked.
Imports System.Collections.Generic
Imports System.Data.SqlClient
Imports System.Net.Http
Imports System.Net.Http.Headers
Imports System.Text
Imports CodeFluent.Runtime

Partial Public Class jnClassMailParseAndRun

    ''' <summary>
    ''' No auth header is added here, so the passed HttpClient must already carry one.
    ''' </summary>
    Friend Function MarkMessageAsRead(httpClient As HttpClient, messageId As String) As Boolean

        Try

            ' https://learn.microsoft.com/en-us/graph/api/message-update?view=graph-rest-1.0&tabs=http
            Dim requestUri = "https://graph.microsoft.com/v1.0/me/messages/" & messageId
            Dim requestData As New Dictionary(Of String, Object) From {
                {"isRead", True}
            }
            Dim requestContent = Newtonsoft.Json.JsonConvert.SerializeObject(requestData)
            Dim request As New HttpRequestMessage(New HttpMethod("PATCH"), requestUri) With {
                .Content = New StringContent(requestContent, Encoding.UTF8, "application/json")
            }

            ' Result blocks until the PATCH completes.
            Dim response As HttpResponseMessage = httpClient.SendAsync(request).Result

            ' A failed status returns False without logging anything.
            If response Is Nothing OrElse Not response.IsSuccessStatusCode Then
                Return False
            End If

            Dim jsonStr As String = response.Content.ReadAsStringAsync.Result
            ' Tab-joined success record holding the message id, status code and response body.
            Dim ar = {"MarkMessageAsRead", messageId, "Ok", response.StatusCode.ToString, "ret", jsonStr}
            jnHelperMailParse.mDebug(Join(ar, vbTab), bDo:=False)

            Return True

        Catch ex As Exception
            ' Any exception, including one raised through Result, is logged and turned into False
            ' instead of propagating.
            jnHelperMailParse.mDebug(String.Format("MarkMessageAsRead, messageId: {0}, ex: {1}", messageId, ex.Message))
            Return False
        End Try


    End Function


End Class
