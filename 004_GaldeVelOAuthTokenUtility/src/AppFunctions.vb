Imports System.IO

''' <summary>
''' The token set of an environment (P, U, DEV, T, or none) that frmDebugTokens.TokenRenewal.vb re-authenticates and
''' refreshes. Its values are kept as kkClassChilkatTokens keeps them: the client id in the provider INI
''' (MyTokens.INI, one group a provider), the access token, refresh token and expiry in the provider's token
''' answer, the JSON token file MyOAuth2Tokens&lt;environment&gt;.JSON that the other parts read.
''' </summary>
Public Module AppFunctions

    ''' <summary>
    ''' The file that keeps the value strTokenName (access_token, refresh_token, client_id, expires_in) of the
    ''' environment strTokenAdd: in strRootFolder, or where that is blank in the special folder named
    ''' (Environment.SpecialFolder, such as ApplicationData).
    ''' </summary>
    Public Function GetTokenFilePath(ByVal strRootFolder As String, ByVal strTokenAdd As String, ByVal strTokenName As String, ByVal strSpecialFolder As String) As String
        Dim strFolder As String = strRootFolder.Trim()
        If strFolder = "" Then strFolder = Environment.GetFolderPath(CType([Enum].Parse(GetType(Environment.SpecialFolder), strSpecialFolder), Environment.SpecialFolder))
        If strTokenName = "client_id" Then Return Path.Combine(strFolder, "MyTokens.INI")
        Return Path.Combine(strFolder, "MyOAuth2Tokens" & strTokenAdd & ".JSON")
    End Function

    ''' <summary>
    ''' The token class for the token set whose files GetTokenFilePath names: the OAuth2 flow of its provider INI
    ''' and JSON token file (the refresh token and expiry are read from the JSON token file, where they are kept).
    ''' strAccessToken is the token that the window shows, the one in hand until the file is read.
    ''' </summary>
    Public Function LoadTokens(ByVal strAccessTokenFile As String, ByVal strRefreshTokenFile As String, ByVal strClientIDFile As String, ByVal strExpiresInFile As String, ByVal strAccessToken As String, ByVal strTokenAdd As String) As kkClassTokens
        Dim kkChilkatTokens As New kkClassChilkatTokens()
        kkChilkatTokens._kkINIFileName = strClientIDFile
        kkChilkatTokens._kkJSONFileName = strAccessTokenFile
        Return New kkClassTokens(kkChilkatTokens, strAccessToken, strTokenAdd)
    End Function

End Module
