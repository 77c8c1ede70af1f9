Imports Newtonsoft.Json
Imports System.IO

Partial Public Class kkClassTokens
    ''' <summary>
    ''' The command line's token job (My/MyApplication.vb). A JSON token file whose token is good for
    ''' five more minutes is used as it is; an older one is renewed silently (kkRefreshToken); without a
    ''' token file the user signs in (kkCreateToken). The token ends in _LastValue.
    ''' </summary>
    Public Async Function GetAccessTokenFromEXEAsync() As Task(Of Boolean)
        If Me._disposed Then
            Me.SetError(TokenError.ObjectDisposed, "Access is not allowed on a disposed object instance.")
            Return False
        ElseIf Not (Me.IsConfigurationValid) Then
            Return False
        ElseIf String.IsNullOrEmpty(Me._kkJSONTokenFileName) OrElse Not (File.Exists(Me._kkJSONTokenFileName)) Then
            Return Await Me.kkCreateToken()
        End If
        Dim tokenInfo As Dictionary(Of String, String)
        Try
            tokenInfo = JsonConvert.DeserializeObject(Of Dictionary(Of String, String))(File.ReadAllText(Me._kkJSONTokenFileName))
        Catch ex As Exception When TypeOf ex Is IOException OrElse TypeOf ex Is UnauthorizedAccessException OrElse TypeOf ex Is JsonException
            Me.SetError(TokenError.CannotRefreshToken, String.Concat("Cannot read JSON Token File ", Me._kkJSONTokenFileName, ex.Message))
            Return False
        End Try
        If Not (Me.ValidateTokenFile(tokenInfo)) Then
            Return False
        ElseIf DateTimeOffset.Parse(tokenInfo.Item("expires_on")) >= DateTimeOffset.UtcNow.AddMinutes(5) Then
            Me._LastValue = tokenInfo.Item("access_token")
            Me.ClearError()
            Return True
        Else
            Return Await Me.kkRefreshToken()
        End If
    End Function
End Class
