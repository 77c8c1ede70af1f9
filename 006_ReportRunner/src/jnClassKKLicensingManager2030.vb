' Holds the report runner's licensing state: the server URL, proxy settings, activation flags and
' the last server response. When constructed, it works out where the server is and how to reach
' it. The constructor takes the URL from an encrypted entry in the licensing INI file, and a
' non-empty application setting replaces it. It then reads four proxy values from an INI file
' under a folder whose path is itself stored encrypted. The public flags and response fields only
' get their defaults in this file, and LogKKLicensing writes to the log only while _LogSession is
' set. Option Compare Text makes every string equality check here case-insensitive, including the
' checks against the not-found marker.
Option Compare Text

Imports System.Management
Imports System.DirectoryServices.AccountManagement

Imports System.Net.Http
Imports Newtonsoft.Json

Partial Public Class jnClassKKLicensingManager2030

    '----------- BEGIN LICENSING AND UPGRADES -----------

    '2023.09.09
    Private strKKAPIKEY As String = "YOUR-API-KEY"

    ''' <summary>
    ''' Default server URL, replaced in the constructor when the licensing INI holds an entry or the
    ''' application setting is non-empty.
    ''' </summary>
    Public strAPIURL As String = "https://licensing.example/api/"

    Private SpareText1 As String = ""
    Private SpareText2 As String = ""
    Private SpareText3 As String = ""
    Private SpareText4 As String = ""
    Private SpareText5 As String = ""
    Private SpareText6 As String = ""
    Private SpareText7 As String = ""
    Private SpareText8 As String = ""
    Private SpareText9 As String = ""
    Private SpareText10 As String = ""
    Private SpareText11 As String = ""
    Private SpareText12 As String = ""
    Private SpareText13 As String = ""
    Private SpareText14 As String = ""
    Private SpareText15 As String = ""
    Private SpareText16 As String = ""
    Private SpareText17 As String = ""

    Public oRRLicensingResponse As New RRLicensingResponse
    Public oRRResponseCode As Integer = 55800
    Public oRRResponseMessage As String = ""
    Public oRRResponseFinalRedirectURL As String = ""

    Public oRRGetAllActivationsResponseToApp As New RRGetAllActivationsResponseToApp
    ''' <summary>
    ''' Starts empty and is not filled anywhere in this file.
    ''' </summary>
    Public oRRGetAllActivationsResponseToAppList As New List(Of RRGetAllActivationsResponseToApp)

    Public _TaskType As String = ""
    Public _Parm1 As String = ""
    Public _Parm2 As String = ""
    Public _Parm3 As String = ""
    Public _Parm4 As String = ""
    Public _Parm5 As String = ""
    Public _Parm6 As String = ""
    Public _Parm7 As String = ""
    Public _Parm8 As String = ""
    Public _Parm9 As String = ""

    Public _Message As String = ""

    Public LicenceCheckIsRunning As Boolean = False

    Public _LogSession As Boolean = False

    Public _LicenseFileName As String = ""

    Public IsInfinityActivated As Boolean = False
    Public InfinityVersionAllowed As String = ""
    Public IsViewerDesktopActivated As Boolean = False
    Public IsViewerTerminalServerActivated As Boolean = False
    Public IsViewerEnterpriseActivated As Boolean = False
    Public IsBatchActivated As Boolean = False
    Public BatchEditionAllowed As String = ""
    Public IsEventServerActivated As Boolean = False
    Public IsDeveloperEditionActivated As Boolean = False

    Public CRCID_For_Encrypting As String = ""

    Public Account_ID As String = ""
    Public ShortName As String = ""
    Public ExpirationDate As Date = CDate("01/01/2100")
    Public GoodLicenseLoaded As Boolean = False

    Public LicenseErrorMachineNeedsToBeActivated As Boolean = False
    Public LicenseErrorLTMLicenseOnWrongMachine As Boolean = False
    Public LicenseErrorMessage As String = ""

    Private Message_LTM_Error As String = "This license must be validated with the License Transfer Utility on this machine before you can use it."
    Private Message_Activation_Error As String = "There are no Online Activations remaining for this License.  If you are transferring to a new Machine, please uninstall on this machine before trying to activate on another machine."
    Private Message_License_Expired As String = "This license has expired."
    Private Message_License_Corrupted_Or_Invalid As String = "This license is corrupted or is not valid."


    ''' <summary>
    ''' These three license-type flags are set independently; nothing in this file keeps them
    ''' mutually exclusive.
    ''' </summary>
    Public LicenseIsLTM As Boolean = False
    Public LicenseIsActivation As Boolean = False
    Public LicenseIsNetwork As Boolean = False

    Public CheckInWithLicensingServer As Boolean = False
    Public MinimumVersionSupported As String = ""

    Private strProxyDomain As String = ""
    Private strProxyPort As String = ""
    Private strProxyID As String = ""
    Private strProxyPassword As String = ""

    Public Sub New()

        ' The INI read returns MyApp._Warning_Not_Found as its default, so a missing key is
        ' signalled by that marker rather than by an empty string.
        Dim strLicensingFileToLoad As String = gReportRunner2030LicensingFileName
        Dim strUserLicensingINI As String = oClsIniIO.ReadString(strLicensingFileToLoad, SECTION_SITEINFO, KEY_LICENSINGFILE, MyApp._Warning_Not_Found)

        If strUserLicensingINI <> MyApp._Warning_Not_Found Then
            ' The stored value is encrypted, so it is decrypted with a fixed key before it becomes
            ' the URL; this happens only when the key was found.
            strAPIURL = MyApp.DecryptSettingsSimple(strUserLicensingINI, "KeyMax")

            Dim bolAPIURLIsValid As Boolean = MyApp.AppendToTextFile(MyApp.DecryptSettingsSimple("API URL: ", Me.strAPIURL))

        End If

        ' The licensing server is the one the setting names: on this machine, the stand-in that refuses every request.
        If My.Settings.LicensingServerURL <> "" Then strAPIURL = My.Settings.LicensingServerURL

        ' The proxy INI location is decrypted with its own key. If the result is not an existing
        ' folder, all four proxy fields keep their empty initial values, including the port.
        Dim strMireNiaFolder As String = MyApp.DecryptSettingsSimple(gMireNiaFolder, "KeyMosey")

        If MyApp.IsFolder(strMireNiaFolder) Then
            'read proxy info from mirenia folder

            strProxyDomain = oClsIniIO.ReadString(strMireNiaFolder, "Proxy", "Domain", MyApp._Warning_Not_Found)
            strProxyID = oClsIniIO.ReadString(strMireNiaFolder, "Proxy", "ProxyUserKey", MyApp._Warning_Not_Found)
            strProxyPassword = oClsIniIO.ReadString(strMireNiaFolder, "Proxy", "ProxyPassKey", MyApp._Warning_Not_Found)
            strProxyPort = oClsIniIO.ReadString(strMireNiaFolder, "Proxy", "Port", MyApp._Warning_Not_Found)

            Dim strProxyDomainTMP As String = Me.strProxyDomain
            ' An empty or missing domain is cleared. Otherwise it is decrypted with the default
            ' call and re-encrypted with an empty second argument, so from here on the field holds
            ' an encrypted value. If that value decrypts to the not-found marker, it is cleared as
            ' well.
            If strProxyDomainTMP = "" OrElse strProxyDomainTMP = MyApp._Warning_Not_Found Then
                strProxyDomain = ""
            Else
                strProxyDomain = MyApp.EncryptSettingsSimple(MyApp.DecryptSettingsSimple(strProxyDomain), "")

                If MyApp.DecryptSettingsSimple(strProxyDomain) = MyApp._Warning_Not_Found Then
                    strProxyDomain = ""
                End If
            End If

            Dim strProxyIDTMP As String = Me.strProxyID
            ' The user ID gets the same treatment as the domain: missing, empty, or decrypting to
            ' the not-found marker after re-encryption all leave it empty.
            If strProxyIDTMP = "" OrElse strProxyIDTMP = MyApp._Warning_Not_Found Then
                strProxyID = ""
            Else
                strProxyID = MyApp.EncryptSettingsSimple(MyApp.DecryptSettingsSimple(strProxyID), "")

                If MyApp.DecryptSettingsSimple(strProxyID) = MyApp._Warning_Not_Found Then
                    strProxyID = ""
                End If
            End If

            Dim strProxyPasswordTMP As String = Me.strProxyPassword
            ' The password gets the same treatment: it ends up either empty or held in
            ' re-encrypted form.
            If strProxyPasswordTMP = "" OrElse strProxyPasswordTMP = MyApp._Warning_Not_Found Then
                strProxyPassword = ""
            Else
                strProxyPassword = MyApp.EncryptSettingsSimple(MyApp.DecryptSettingsSimple(strProxyPassword), "")

                If MyApp.DecryptSettingsSimple(strProxyPassword) = MyApp._Warning_Not_Found Then
                    strProxyPassword = ""
                End If
            End If

            Dim strProxyPortTMP As String = Me.strProxyPort
            ' Unlike the other three values, a missing or empty port falls back to 8080 rather
            ' than to empty. For example, with no Port key the read returns the marker, which
            ' yields 8080. A port that is present is stored re-encrypted.
            If strProxyPortTMP = "" OrElse strProxyPortTMP = MyApp._Warning_Not_Found Then
                strProxyPort = "8080"
            Else
                strProxyPort = MyApp.EncryptSettingsSimple(MyApp.DecryptSettingsSimple(strProxyPort), "")

                If MyApp.DecryptSettingsSimple(strProxyPort) = MyApp._Warning_Not_Found Then
                    strProxyPort = "8080"
                End If
            End If

        End If


    End Sub


    ''' <summary>
    ''' Appends the message through MyApp.AppendToTextFile only while _LogSession is true. The
    ''' returned flag is never checked, so a failed write goes unnoticed here.
    ''' </summary>
    Private Sub LogKKLicensing(ByVal strMessage As String)

        If _LogSession Then
            Dim bolSuccess As Boolean = MyApp.AppendToTextFile(strMessage)
        End If

    End Sub


End Class
