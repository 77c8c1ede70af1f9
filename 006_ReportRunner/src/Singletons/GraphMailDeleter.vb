' Call proxy: deletes a mail of the signed-in Graph mailbox (DELETE /v1.0/me/messages/{id}).
Namespace Global.Singletons
    Public NotInheritable Class GraphMailDeleter
        Public Shared Function Delete(owner As Object, client As System.Net.Http.HttpClient, messageId As String) As Boolean
            Try
                Return client.DeleteAsync("https://graph.microsoft.com/v1.0/me/messages/" & messageId).GetAwaiter().GetResult().IsSuccessStatusCode
            Catch ex As Exception
                Return False
            End Try
        End Function
    End Class
End Namespace
