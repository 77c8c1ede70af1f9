' Gets and renews OAuth 2.0 access tokens through the Chilkat library, using settings read from an
' INI file, and keeps the provider's JSON answer in a token file. A caller sets _kkINIFileName,
' _kkJSONFileName and optionally _kkCommandINIGroup, then calls kkLoadINISettings, which fills the
' private settings fields that both token methods read. kkGetNEWToken runs the browser sign-in and
' writes the whole answer plus an expires_on time. kkGetREFRESHToken reads that file back, trades
' its refresh_token for a new access token and rewrites the file. Each public method returns a
' Boolean and leaves details in _LastError and _LastValue; Option Compare Text makes the class's =
' and <> string comparisons case-insensitive.
Option Compare Text

Public Class kkClassChilkatTokens

    Private ckGlobal As New Chilkat.Global()
    ''' <summary>
    ''' Set by kkLoadINISettings to Tokens.INI beside the config INI; kkGetNEWToken later writes the
    ''' group name back into it, so kkLoadINISettings must run first.
    ''' </summary>
    Private _kkTokensINIFileName As String = ""

    'CONSTANT taken from top most INI file
    Friend _kkINIFileName As String = ""
    'Name of OAuth 2.0 provider
    Friend _kkJSONFileName As String = ""
    'Group name in _kkINIFileName (MyTokens.INI) containing token
    'configurations saved in _kkJSONFileName (MyOAuth2Tokens.JSON) file
    Friend _kkCommandINIGroup As String = ""
    'These varibles are set from the values from _kkINIFileName, _kkJSONFileName in INIFile
    Private _kkClientID As String = ""
    Private _kkClientSecret As String = ""
    Private _kkAuthEndpoint As String = ""
    Private _kkTokenEndpoint As String = ""
    ''' <summary>
    ''' Also the fallback passed to INIReadString when the LocalHostPort key is absent.
    ''' </summary>
    Private _kkLocalHostPort As Integer = 2036
    Private _kkScope As String = ""
    Private _kkResource As String = ""
    Private _kkCodeChallengeMethod As String = ""
    Private _kkAppCallbackURL As String = ""
    Private _kkIncludeNOnce As String = ""
    Private _kkLocalHostURL As String = ""
    Private _kkResponseMode As String = ""
    Private _kkResponseType As String = ""
    Private _kkUncommonOptions As String = ""
    Private _kkUseBasicAuth As String = ""

    ''' <summary>
    ''' Holds the reason for the last False result; kkLoadINISettings appends to it, while the token
    ''' methods replace it.
    ''' </summary>
    Friend _LastError As String = ""
    Friend _LastValue As String = ""

    Public Sub New()
        ' A failed unlock does not stop construction; the text stays in _LastError, and
        ' kkLoadINISettings appends behind it.
        If Not ckGlobal.UnlockBundle("YOUR_CHILKAT_UNLOCK_CODE") Then
            _LastError = String.Concat(ckGlobal.LastErrorText, "Chilkat failed to Unlock")
        End If
    End Sub
    Public Function kkLoadINISettings() As Boolean
        If Not FileExists(_kkINIFileName) Then
            _LastError += vbCrLf + "Config INI file " + _kkINIFileName + " does not exist"
            Return False
        End If
        'First determine if there is a previously an INIFile with the same RadicalName
        _kkTokensINIFileName = String.Concat(FileParentDir(_kkINIFileName), "\Tokens.INI")
        ' An explicit group skips the Tokens.INI lookup; otherwise the group is found in section
        ' JSONRadicalName under the JSON file name, and "?" as the default marks a missing entry.
        If _kkCommandINIGroup.Trim = "" Then
            _kkCommandINIGroup = INIReadString(_kkTokensINIFileName, "JSONRadicalName", _kkJSONFileName, "?")
            If _kkCommandINIGroup = "?" Then
                _LastError += vbCrLf + "WARNING: Missing radical name for service in file " + _kkTokensINIFileName + "."
                Return False
            End If
        End If
        'Read from Command INIFile
        _kkClientID = INIReadString(_kkINIFileName, _kkCommandINIGroup, "ClientID", "")
        ' The secret is passed through Decode before use; the other settings are taken exactly as
        ' stored.
        _kkClientSecret = Decode(INIReadString(_kkINIFileName, _kkCommandINIGroup, "ClientSecret", ""), "")
        _kkAuthEndpoint = INIReadString(_kkINIFileName, _kkCommandINIGroup, "AuthEndpoint", "")
        _kkTokenEndpoint = INIReadString(_kkINIFileName, _kkCommandINIGroup, "TokenEndpoint", "")
        _kkAppCallbackURL = INIReadString(_kkINIFileName, _kkCommandINIGroup, "AppCallbackURL", "")
        _kkCodeChallengeMethod = INIReadString(_kkINIFileName, _kkCommandINIGroup, "CodeChallengeMethod", "")
        _kkIncludeNOnce = INIReadString(_kkINIFileName, _kkCommandINIGroup, "IncludeNOnce", "")
        _kkLocalHostURL = INIReadString(_kkINIFileName, _kkCommandINIGroup, "LocalHostURL", "")
        ' A missing key yields 2036, but any non-numeric stored value makes CInt throw instead of
        ' returning False.
        _kkLocalHostPort = CInt(INIReadString(_kkINIFileName, _kkCommandINIGroup, "LocalHostPort", "2036"))
        _kkResource = INIReadString(_kkINIFileName, _kkCommandINIGroup, "JWTResource", "")
        _kkResponseMode = INIReadString(_kkINIFileName, _kkCommandINIGroup, "ResponseMode", "")
        _kkResponseType = INIReadString(_kkINIFileName, _kkCommandINIGroup, "ResponseType", "")
        _kkScope = INIReadString(_kkINIFileName, _kkCommandINIGroup, "Scope", "")
        _kkUncommonOptions = INIReadString(_kkINIFileName, _kkCommandINIGroup, "UncommonOptions", "")
        _kkUseBasicAuth = INIReadString(_kkINIFileName, _kkCommandINIGroup, "UseBasicAuth", "")
        Return True
    End Function
    Public Function kkGetNEWToken() As Boolean
        ' A fresh OAuth2 object per call, so nothing from an earlier sign-in is carried over.
        Dim OAuth2Thing As New Chilkat.OAuth2()
        'Properties
        'Set only if defined
        If _kkLocalHostURL.Trim <> "" Then OAuth2Thing.LocalHost = _kkLocalHostURL.Trim
        OAuth2Thing.ListenPort = _kkLocalHostPort
        'AppCallBackUrl is the Redirect URL 
        If _kkAppCallbackURL.Trim <> "" Then OAuth2Thing.AppCallbackUrl = _kkAppCallbackURL
        OAuth2Thing.AuthorizationEndpoint = _kkAuthEndpoint
        OAuth2Thing.TokenEndpoint = _kkTokenEndpoint
        OAuth2Thing.ClientId = _kkClientID
        OAuth2Thing.ClientSecret = _kkClientSecret
        ' Any non-empty method turns on the code challenge; this test and the ones for
        ' IncludeNOnce and UseBasicAuth are not trimmed, so a lone space counts as set.
        If _kkCodeChallengeMethod = "" Then
            OAuth2Thing.CodeChallenge = False
        Else
            OAuth2Thing.CodeChallenge = True
            OAuth2Thing.CodeChallengeMethod = _kkCodeChallengeMethod
        End If
        OAuth2Thing.Scope = _kkScope
        OAuth2Thing.Resource = _kkResource
        OAuth2Thing.SuccessHtml = "<html><body><p>Authorization complete. You may close this window.</p></body></html>"
        OAuth2Thing.FailureHtml = "<html><body><p>Authorization failed. You may close this window.</p></body></html>"
        ' Only emptiness matters: a stored value of "0" or "False" still turns the nonce on.
        If _kkIncludeNOnce = "" Then
            OAuth2Thing.IncludeNonce = False
        Else
            OAuth2Thing.IncludeNonce = True
        End If

        'Only add if defined - it is blank primarily for JWT!
        If _kkResponseMode.Trim <> "" Then OAuth2Thing.ResponseMode = _kkResponseMode
        'Only add if defined - it is blank primarily for JWT!
        If _kkResponseType.Trim <> "" Then OAuth2Thing.ResponseType = _kkResponseType
        'Only add if defined
        If _kkUncommonOptions.Trim <> "" Then OAuth2Thing.UncommonOptions = _kkUncommonOptions

        If _kkUseBasicAuth = "" Then
            OAuth2Thing.UseBasicAuth = False
        Else
            OAuth2Thing.UseBasicAuth = True
        End If

        ' StartAuth returns the sign-in URL; on failure the method stops before any browser is
        ' opened.
        Dim myShell As String = OAuth2Thing.StartAuth()
        If (Not OAuth2Thing.LastMethodSuccess) Then
            _LastError = OAuth2Thing.LastErrorText
            Return False
        End If
        ' The URL is handed to the shell so the user's browser shows the provider's sign-in page,
        ' which redirects back to the local listener on ListenPort.
        Dim browserProcess As Process = Process.Start(myShell)
        Dim requestCount As Integer = 0
        ' Waits at most 300 × 100 ms = 30 s for the sign-in, until the flow reaches state 3 or higher.
        Do While (requestCount < 300 And OAuth2Thing.AuthFlowState < 3)
            OAuth2Thing.SleepMs(100)
            requestCount = requestCount + 1
        Loop
        ' Still below 3 after the wait means no answer came; Cancel stops the pending flow, and
        ' its result is not used.
        If (OAuth2Thing.AuthFlowState < 3) Then
            Dim allowBasicAuth As Boolean = OAuth2Thing.Cancel()
            _LastError = "OAuth2 Error: failed to respond to request in code."
            Return False
        ElseIf (OAuth2Thing.AuthFlowState = 4) Then
            _LastError = String.Concat("OAuth2 Error: ", OAuth2Thing.FailureInfo.ToString)
            Return False
        ElseIf (OAuth2Thing.AuthFlowState = 5) Then
            _LastError = String.Concat("OAuth2 Failed: ", OAuth2Thing.AccessTokenResponse.ToString)
            Return False
        ElseIf (OAuth2Thing.AuthFlowState <> 3) Then
            _LastError = String.Concat("OAuth2 Error <> 1: ", OAuth2Thing.AuthFlowState.ToString)
            Return False
        End If
        ' Both are cleared so a successful run leaves no stale text from an earlier call.
        _LastError = ""
        _LastValue = ""
        Dim JSON As Chilkat.JsonObject = New Chilkat.JsonObject()
        Dim allowBasicAuth2 As Boolean = JSON.Load(OAuth2Thing.AccessTokenResponse)
        ' The parts that read the token file (005, 006) want access_token and expires_on; the provider
        ' answers with expires_in (seconds), so the time it ends is added.
        JSON.UpdateString("expires_on", DateTimeOffset.UtcNow.AddSeconds(Val(JSON.StringOf("expires_in"))).ToString("yyyy-MM-dd HH:mm:ss.fffZ"))
        JSON.EmitCompact = False
        ' Set before the file write, so it still holds the answer if the write then fails.
        _LastValue = String.Concat("Returned value is ", JSON.Emit().ToString)
        'Output whole JSON to file
        Dim JSONSuccess As Boolean = New Chilkat.FileAccess().WriteEntireTextFile(_kkJSONFileName, JSON.Emit(), "utf-8", False)
        If Not JSONSuccess Then
            _LastError = "Could not write token file " + _kkJSONFileName
            Return False
        End If
        'Save the radical name in Tokens.INI
        INICopySection(_kkTokensINIFileName, "JSONRadicalName", _kkJSONFileName, _kkCommandINIGroup)
        Return True
    End Function
    Public Function kkGetREFRESHToken() As Boolean
        'Get  the refresh_token
        Dim JSONObject1 As New Chilkat.JsonObject()
        ' Without a readable token file there is no refresh_token to send; this returns False with
        ' _LastError unchanged.
        If Not JSONObject1.LoadFile(_kkJSONFileName) Then
            Return False
        End If
        Dim OAuth2Thing As New Chilkat.OAuth2()

        'If JSON is successful, create Authorization endpoint
        'Set only if defined
        If _kkLocalHostURL.Trim <> "" Then OAuth2Thing.LocalHost = _kkLocalHostURL.Trim
        OAuth2Thing.ListenPort = _kkLocalHostPort
        'Set only if defined
        If _kkAppCallbackURL.Trim <> "" Then OAuth2Thing.AppCallbackUrl = _kkAppCallbackURL
        ' No AuthorizationEndpoint is set here, because a refresh only talks to the token
        ' endpoint.
        OAuth2Thing.TokenEndpoint = _kkTokenEndpoint
        OAuth2Thing.ClientId = _kkClientID
        OAuth2Thing.ClientSecret = _kkClientSecret
        OAuth2Thing.RefreshToken = JSONObject1.StringOf("refresh_token")

        If _kkCodeChallengeMethod = "" Then
            OAuth2Thing.CodeChallenge = False
        Else
            OAuth2Thing.CodeChallenge = True
            OAuth2Thing.CodeChallengeMethod = _kkCodeChallengeMethod
        End If
        OAuth2Thing.Scope = _kkScope
        OAuth2Thing.Resource = _kkResource
        If _kkIncludeNOnce = "" Then
            OAuth2Thing.IncludeNonce = False
        Else
            OAuth2Thing.IncludeNonce = True
        End If

        'Only add if defined
        If _kkResponseMode.Trim <> "" Then OAuth2Thing.ResponseMode = _kkResponseMode
        'Only add if defined
        If _kkResponseType.Trim <> "" Then OAuth2Thing.ResponseType = _kkResponseType
        'Only add if defined
        If _kkUncommonOptions.Trim <> "" Then OAuth2Thing.UncommonOptions = _kkUncommonOptions
        ' Get a new token passing in all the refresh token parameters.
        If _kkUseBasicAuth = "" Then
            OAuth2Thing.UseBasicAuth = False
        Else
            OAuth2Thing.UseBasicAuth = True
        End If
        ' RefreshAccessToken sends the stored refresh_token to TokenEndpoint and, on success,
        ' fills AccessToken and AccessTokenResponse.
        If Not OAuth2Thing.RefreshAccessToken() Then
            _LastError = String.Concat("Something went wrong: ", OAuth2Thing.LastErrorText.ToString)
            Return False
        End If

        ' Store the new tokens in the JSON
        JSONObject1.UpdateString("access_token", OAuth2Thing.AccessToken)
        ' The expiry comes from the provider's answer, as in kkGetNEWToken.
        Dim JSONAnswer As New Chilkat.JsonObject()
        ' The raw answer is parsed separately because expires_in is read from it, not from the
        ' OAuth2 object.
        JSONAnswer.Load(OAuth2Thing.AccessTokenResponse)
        JSONObject1.UpdateInt("expires_in", JSONAnswer.IntOf("expires_in"))
        JSONObject1.UpdateString("expires_on", DateTimeOffset.UtcNow.AddSeconds(Val(JSONAnswer.StringOf("expires_in"))).ToString("yyyy-MM-dd HH:mm:ss.fffZ"))
        ' A provider may send no new refresh_token; the stored one is then kept for the next
        ' refresh.
        If OAuth2Thing.RefreshToken.Trim <> "" Then
            Dim updated As Boolean = JSONObject1.UpdateString("refresh_token", OAuth2Thing.RefreshToken)
        End If
        'Output whole JSON to file
        Dim SBSource As New Chilkat.StringBuilder()
        JSONObject1.EmitCompact = False
        Dim emitted As Boolean = JSONObject1.EmitSb(SBSource)
        ' The file is rewritten in full, using the same utf-8 encoding as kkGetNEWToken.
        If Not SBSource.WriteFile(_kkJSONFileName, "utf-8", False) Then
            _LastError = "Could not write token file " + _kkJSONFileName
            Return False
        End If
        ' Set only after a successful write, unlike kkGetNEWToken.
        _LastValue = String.Concat("The BODY is ", SBSource.GetAsString())
        Return True
    End Function


End Class
