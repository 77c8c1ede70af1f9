Option Compare Text
Option Explicit On
Imports System.Net
Imports Newtonsoft.Json

Partial Public Class jnClassKKLicensingManager2030


    ''' <summary>
    ''' Sends the current task fields to the licensing API and, on an HTTP 200 reply, replaces
    ''' oRRLicensingResponse with the deserialized body. Callers must set _TaskType, _Parm1 to
    ''' _Parm9 and _Message first, because the request body is built only from those fields.
    ''' </summary>
    Public Sub CheckLicensingOnServer_AndLoad_oRRLicensingResponse()
        WriteToScreenAndLogFile("*** ... Checking Licensing On Server ...")
        Dim http As New Chilkat.Http
        Dim success As Boolean

        'Any string automatically begins a fully-functional 30-day trial 
        success = http.UnlockComponent(gChilkatUnlockCode)

        ' A proxy is configured only when a proxy domain is present; otherwise the request goes
        ' out with the library's default connection settings and only a log line records the
        ' choice.
        If Not String.IsNullOrEmpty(strProxyDomain) Then
            WriteToScreenAndLogFile("gblnProxyIsMissing = FALSE.")
            http.ProxyDomain = strProxyDomain
            ' The port is assigned only when the text is all digits, so "8080" becomes 8080, while
            ' "80a" or an empty string leaves the library's default port in place.
            If StringContainsNumericValuesOnly(strProxyPort) Then
                http.ProxyPort = CInt(strProxyPort)
            End If
            http.ProxyLogin = strProxyID
            http.ProxyPassword = strProxyPassword
            http.ProxyAuthMethod = "Any"
        Else
            WriteToScreenAndLogFile("  ... gblnProxyIsMissing = TRUE.")
        End If

        ' Both headers go on every request made by this Http object; the API key comes from class
        ' state and the project name is fixed.
        http.SetRequestHeader("X-API-KEY", strKKAPIKEY)
        http.SetRequestHeader("X-PROJECT-NAME", "RRLicensing")

        ' UpdateString sets or replaces each key, so the body always carries all eleven keys in
        ' this fixed set, even when a field holds an empty string; the Boolean results are never
        ' checked.
        Dim json As New Chilkat.JsonObject
        Dim success2 As Boolean = json.UpdateString("TaskType", _TaskType)
        Dim success3 As Boolean = json.UpdateString("Parm1", _Parm1)
        Dim success4 As Boolean = json.UpdateString("Parm2", _Parm2)
        Dim success5 As Boolean = json.UpdateString("Parm3", _Parm3)
        Dim success5b As Boolean = json.UpdateString("Parm4", _Parm4)
        Dim success5c As Boolean = json.UpdateString("Parm5", _Parm5)
        Dim success6 As Boolean = json.UpdateString("Parm6", _Parm6)
        Dim success7 As Boolean = json.UpdateString("Parm7", _Parm7)
        Dim success8 As Boolean = json.UpdateString("Parm8", _Parm8)
        Dim success9 As Boolean = json.UpdateString("Parm9", _Parm9)
        Dim success10 As Boolean = json.UpdateString("Message", _Message)

        ' Emit turns the JSON object into its text form, which PostJson sends as the request body;
        ' a failed send still returns here, and the result is judged through LastMethodSuccess
        ' below.
        Dim resp As Chilkat.HttpResponse = http.PostJson(strAPIURL, json.Emit())

        WriteToScreenAndLogFile("*** ... Checking Licensing On Server - resp part 1 ...")
        ' On a failed post the method returns early, so oRRResponseCode, oRRResponseMessage,
        ' oRRResponseFinalRedirectURL and oRRLicensingResponse keep whatever values an earlier
        ' call left in them.
        If (http.LastMethodSuccess <> True) Then
            WriteToScreenAndLogFile("http.LastMethodSuccess = FALSE.")
            Exit Sub
        End If

        ' These three fields are updated for any completed request, including non-200 replies, so
        ' callers can inspect the status even when no licensing object was loaded.
        oRRResponseCode = resp.StatusCode
        oRRResponseMessage = resp.StatusText
        oRRResponseFinalRedirectURL = resp.FinalRedirectUrl.ToString

        Dim strJsonCheck As String = resp.BodyStr

        WriteToScreenAndLogFile("*** ... Checking Licensing On Server - resp part 2 ...")
        ' Only a 200 status triggers deserialization; for example, a 404 logs the code and leaves
        ' oRRLicensingResponse unchanged.
        If resp.StatusCode = HttpStatusCode.OK Then
            oRRLicensingResponse = JsonConvert.DeserializeObject(Of RRLicensingResponse)(strJsonCheck)
        Else
            WriteToScreenAndLogFile("*** Checking Licensing On Server - did not return a good status. StatusCode = " & resp.StatusCode.ToString)
        End If

        WriteToScreenAndLogFile("*** ... Checking Licensing On Server - part 4 ...")
        ' Closing connections is wrapped so that an exception here is passed to ErrorHandler
        ' instead of escaping after the response has already been stored.
        Try
            Dim success19 As Boolean = http.CloseAllConnections()
        Catch ex As Exception
            ErrorHandler("ERROR: " & ex.Message)
        End Try

        WriteToScreenAndLogFile("... DONE.")
    End Sub

    ''' <summary>
    ''' Posts the same task-field JSON body as the licensing check and stores the outcome in the
    ''' shared oRR response fields. The parameter only chooses which local message is written when
    ''' the post does not complete.
    ''' </summary>
    Public Sub ActivateOrDeactivateLicensing(strActivateOrDeactivate As String)
        WriteToScreenAndLogFile("*** ... ActivateOrDeactivateLicensing ...")
        Dim http As New Chilkat.Http

        Dim success As Boolean
        'Any string automatically begins a fully-functional 30-day trial 
        success = http.UnlockComponent(gChilkatUnlockCode)

        If Not String.IsNullOrEmpty(strProxyDomain) Then
            WriteToScreenAndLogFile("gblnProxyIsMissing = FALSE.")
            http.ProxyDomain = strProxyDomain
            If StringContainsNumericValuesOnly(strProxyPort) Then
                http.ProxyPort = CInt(strProxyPort)
            End If
            http.ProxyLogin = strProxyID
            http.ProxyPassword = strProxyPassword
            http.ProxyAuthMethod = "Any"
        Else
            WriteToScreenAndLogFile("  ... gblnProxyIsMissing = TRUE.")
        End If

        http.SetRequestHeader("X-API-KEY", strKKAPIKEY)
        http.SetRequestHeader("X-PROJECT-NAME", "RRLicensing")

        ' The body comes from the class task fields, not from strActivateOrDeactivate, so the
        ' caller must put the activate or deactivate request into _TaskType and the _Parm fields
        ' before the call.
        Dim json As New Chilkat.JsonObject
        Dim success2 As Boolean = json.UpdateString("TaskType", _TaskType)
        Dim success3 As Boolean = json.UpdateString("Parm1", _Parm1)
        Dim success4 As Boolean = json.UpdateString("Parm2", _Parm2)
        Dim success5 As Boolean = json.UpdateString("Parm3", _Parm3)
        Dim success5b As Boolean = json.UpdateString("Parm4", _Parm4)
        Dim success5c As Boolean = json.UpdateString("Parm5", _Parm5)
        Dim success6 As Boolean = json.UpdateString("Parm6", _Parm6)
        Dim success7 As Boolean = json.UpdateString("Parm7", _Parm7)
        Dim success8 As Boolean = json.UpdateString("Parm8", _Parm8)
        Dim success9 As Boolean = json.UpdateString("Parm9", _Parm9)
        Dim success10 As Boolean = json.UpdateString("Message", _Message)

        Dim resp As Chilkat.HttpResponse = http.PostJson(strAPIURL, json.Emit())

        WriteToScreenAndLogFile("*** ... ActivateOrDeactivateLicensing - part 1 ...")
        ' When the post does not complete, the method stores code OK and a local message, then
        ' returns before the connection-closing step below.
        If (http.LastMethodSuccess <> True) Then
            oRRResponseCode = HttpStatusCode.OK
            If strActivateOrDeactivate = "Activated" And HttpStatusCode.OK Then
                ' The key code in the message is taken from the first entry returned by
                ' GetLicenseKeyInfo and passed through DecryptString before being appended.
                oRRResponseMessage = "License Activated Successfully on local computer, Keycode = " & modLicensing.DecryptString(modLicensing.GetLicenseKeyInfo().FirstOrDefault().KeyCode, "", "") & "."
            Else
                oRRResponseMessage = "License Deactivated Successfully on local computer, Keycode = " & modLicensing.DecryptString(modLicensing.GetLicenseKeyInfo().FirstOrDefault().KeyCode, "", "") & "."
            End If

            WriteToScreenAndLogFile("*** ... " & oRRResponseMessage)
            Exit Sub
        End If

        oRRResponseCode = resp.StatusCode
        ' Unlike the two check methods, this stores the raw response body as the message rather
        ' than the status text, and it does not deserialize anything.
        oRRResponseMessage = resp.BodyStr
        oRRResponseFinalRedirectURL = resp.FinalRedirectUrl


        WriteToScreenAndLogFile("*** ... ActivateOrDeactivateLicensing - part 2 ...")
        Try
            Dim success19 As Boolean = http.CloseAllConnections()
        Catch ex As Exception
            ErrorHandler("ERROR: " & ex.Message)
        End Try

        WriteToScreenAndLogFile("*** ... ActivateOrDeactivateLicensing - part 3 ... DONE.")

    End Sub

    ''' <summary>
    ''' Runs the same post as the other two methods but expects a JSON array and, on HTTP 200,
    ''' replaces oRRGetAllActivationsResponseToAppList with the deserialized list of activations.
    ''' </summary>
    Public Sub CheckAllLicenseActivationOnServer_AndLoad_oRRGetAllActivationsResponseToApp()


        WriteToScreenAndLogFile("*** ... CheckAllLicenseActivationOnServer_AndLoad_oRRGetAllActivationsResponseToApp ...")
        Dim http As New Chilkat.Http
        Dim success As Boolean

        'Any string automatically begins a fully-functional 30-day trial 
        success = http.UnlockComponent(gChilkatUnlockCode)

        If Not String.IsNullOrEmpty(strProxyDomain) Then
            WriteToScreenAndLogFile("gblnProxyIsMissing = FALSE.")
            http.ProxyDomain = strProxyDomain
            ' Same rule as in the other methods: a non-numeric port string leaves the library
            ' default port unchanged.
            If StringContainsNumericValuesOnly(strProxyPort) Then
                http.ProxyPort = CInt(strProxyPort)
            End If
            http.ProxyLogin = strProxyID
            http.ProxyPassword = strProxyPassword
            http.ProxyAuthMethod = "Any"
        Else
            WriteToScreenAndLogFile("  ... gblnProxyIsMissing = TRUE.")
        End If

        http.SetRequestHeader("X-API-KEY", strKKAPIKEY)
        http.SetRequestHeader("X-PROJECT-NAME", "RRLicensing")

        ' The body again comes from the shared task fields, so _TaskType must already hold the
        ' request that asks for all activations.
        Dim json As New Chilkat.JsonObject
        Dim success2 As Boolean = json.UpdateString("TaskType", _TaskType)
        Dim success3 As Boolean = json.UpdateString("Parm1", _Parm1)
        Dim success4 As Boolean = json.UpdateString("Parm2", _Parm2)
        Dim success5 As Boolean = json.UpdateString("Parm3", _Parm3)
        Dim success5b As Boolean = json.UpdateString("Parm4", _Parm4)
        Dim success5c As Boolean = json.UpdateString("Parm5", _Parm5)
        Dim success6 As Boolean = json.UpdateString("Parm6", _Parm6)
        Dim success7 As Boolean = json.UpdateString("Parm7", _Parm7)
        Dim success8 As Boolean = json.UpdateString("Parm8", _Parm8)
        Dim success9 As Boolean = json.UpdateString("Parm9", _Parm9)
        Dim success10 As Boolean = json.UpdateString("Message", _Message)


        Dim resp As Chilkat.HttpResponse = http.PostJson(strAPIURL, json.Emit())

        WriteToScreenAndLogFile("*** ... CheckAllLicenseActivationOnServer_AndLoad_oRRGetAllActivationsResponseToApp - part 1 ...")
        ' A failed post exits before any shared field is touched, leaving the earlier list and
        ' status values in place.
        If (http.LastMethodSuccess <> True) Then
            WriteToScreenAndLogFile("http.LastMethodSuccess = FALSE.")
            Exit Sub
        End If

        oRRResponseCode = resp.StatusCode
        oRRResponseMessage = resp.StatusText
        oRRResponseFinalRedirectURL = resp.FinalRedirectUrl.ToString


        Dim strJsonCheck As String = resp.BodyStr

        WriteToScreenAndLogFile("*** ... CheckAllLicenseActivationOnServer_AndLoad_oRRGetAllActivationsResponseToApp - part 2 ...")
        ' A non-200 status leaves the previous list untouched, and unlike the licensing check it
        ' writes no log line saying so.
        If resp.StatusCode = HttpStatusCode.OK Then
            ' The body is deserialized as a list; an empty JSON array yields an empty list rather
            ' than Nothing.
            oRRGetAllActivationsResponseToAppList = JsonConvert.DeserializeObject(Of List(Of RRGetAllActivationsResponseToApp))(strJsonCheck)
        End If

        WriteToScreenAndLogFile("*** ... CheckAllLicenseActivationOnServer_AndLoad_oRRGetAllActivationsResponseToApp - part 4 ...")
        ' Connection cleanup runs only on the path where a response was received; any exception
        ' from it is sent to ErrorHandler.
        Try
            Dim success19 As Boolean = http.CloseAllConnections()
        Catch ex As Exception
            ErrorHandler("ERROR: " & ex.Message)
        End Try

        WriteToScreenAndLogFile("... DONE.")
    End Sub


End Class
