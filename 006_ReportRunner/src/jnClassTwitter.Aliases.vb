' The rest of jnClassTwitter: the members its callers use under other names (frmTwitterPinAuthorization.vb,
' jnNetwork.jnDoTwitterPost), each on a member of jnClassTwitter.vb.
Partial Public Class jnClassTwitter

    Public Function TwitterRequestAccessTokens(ByVal PIN As String) As Specialized.NameValueCollection
        Return GetAccessToken(PIN)
    End Function

    ''' <summary>The browser the PIN page is shown in (WebBrowser).</summary>
    Public Property CallbackURL() As Windows.Forms.WebBrowser
        Get
            Return WebBrowser
        End Get
        Set(ByVal value As Windows.Forms.WebBrowser)
            WebBrowser = value
        End Set
    End Property

    ''' <summary>Raised with the PIN the page shows: the handler is the Callback the PIN page calls.</summary>
    Public Custom Event Connected As ConnectHandler
        AddHandler(ByVal value As ConnectHandler)
            Callback = value
        End AddHandler
        RemoveHandler(ByVal value As ConnectHandler)
            Callback = Nothing
        End RemoveHandler
        RaiseEvent(ByVal PIN As String)
            If Callback IsNot Nothing Then Callback.Invoke(PIN)
        End RaiseEvent
    End Event

    ''' <summary>The user's access token and secret (Token).</summary>
    Public Property UserTokens() As Specialized.NameValueCollection
        Get
            Return Token
        End Get
        Set(ByVal value As Specialized.NameValueCollection)
            Token = value
        End Set
    End Property

    Public Property APIKey() As String
        Get
            Return ConsumerKey
        End Get
        Set(ByVal value As String)
            ConsumerKey = value
        End Set
    End Property

    Public Property APISecret() As String
        Get
            Return ConsumerSecret
        End Get
        Set(ByVal value As String)
            ConsumerSecret = value
        End Set
    End Property

    ''' <summary>Posting a tweet: the text set here is sent as a status update.</summary>
    Public WriteOnly Property ReportRunnerTweet() As String
        Set(ByVal value As String)
            StatusUpdate(value)
        End Set
    End Property

End Class
