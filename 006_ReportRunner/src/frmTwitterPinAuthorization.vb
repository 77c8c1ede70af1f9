' Takes a PIN from the user and exchanges it through the jnClassTwitter instance for an access
' token and secret, which it stores as Twitter parameters. Load sets up the instance and keeps its
' token, and the exchange later reuses that token. OK runs the exchange, while Cancel only closes
' the form.
Imports DevComponents.DotNetBar

Public Class frmTwitterPinAuthorization
    Dim oTwitter As New jnClassTwitter
    Dim token As Specialized.NameValueCollection

    Private Sub Twitter_Connected(ByVal PIN As String)
        TextBoxTwitterPIN.Text = PIN

        ' Puts the token kept at load back on oTwitter so the access-token request runs with it.
        oTwitter.Token = token

        ' The response is read by the keys oauth_token and oauth_token_secret.
        Dim oResponse As Specialized.NameValueCollection = oTwitter.TwitterRequestAccessTokens(PIN)
        Dim accessToken As String = oResponse.Item("oauth_token")
        Dim accessTokenSecret As String = oResponse.Item("oauth_token_secret")
        jnMultiServerSaveParameter("Twitter", "TwitterAccessTokenPublic", accessToken)
        jnMultiServerSaveParameter("Twitter", "TwitterAccessTokenSecret", accessTokenSecret)
        Me.Close()
    End Sub

    Private Sub JnButtonOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles JnButtonOK.Click
        If Trim(TextBoxTwitterPIN.Text) = "" Then
            jnEventsAdd("Debe indicar la autorización para realizar comunicaciones a twitter")
        Else
            ' Twitter_Connected closes the form itself, so Return skips the second Close below. An
            ' empty or all-space PIN only logs a message before closing.
            Twitter_Connected(Trim(TextBoxTwitterPIN.Text))
            Return
        End If
        Me.Close()
    End Sub

    Private Sub JnButtonCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles JnButtonCancel.Click
        If Trim(TextBoxTwitterPIN.Text) = "" Then
            jnEventsAdd("Debe indicar la autorización para realizar comunicaciones a twitter")
        End If
        ' The form closes whether or not a PIN was entered.
        Me.Close()
    End Sub

    Private Sub frmTwitterPinAuthorizationBrowser_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        oTwitter.ConsumerKey = jnNetwork.twitterKeyReportRunner
        oTwitter.ConsumerSecret = jnNetwork.twitterSecretReportRunner
        oTwitter.CallbackURL = WebBrowserTwitterPinAuthorization

        ' This handler is the only place the access tokens get saved; the OK button saves them
        ' through it and the Cancel button never does.
        AddHandler oTwitter.Connected, AddressOf Twitter_Connected
        token = oTwitter.Token
    End Sub


    Private Sub LabelXTwitterVideo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LabelXTwitterVideo.Click
        jnHelp.HelpShow("Manual de Facebook (Facebook Manual)", True)
    End Sub
End Class
