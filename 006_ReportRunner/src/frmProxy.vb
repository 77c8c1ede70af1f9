' Edits proxy host, login, password and port that are stored encrypted in an INI file, and tests
' them with an HTTP request. Load reads each key, falling back to the empty marker, then decrypts
' it and turns the marker into blank text, or into port 8080. OK does the reverse: it writes the
' marker for each blank field, then encrypts and saves every field. After the form closes, the
' caller can read strLastButton to tell OK from Cancel. Test builds a Chilkat.Http client from the
' current text boxes without saving them.
Imports DevComponents.DotNetBar
Imports jnWindowsControlsLibrary
Public Class frmProxy
    ''' <summary>
    ''' Set only by the OK and Cancel handlers just before closing, so it stays "" if the form is
    ''' closed any other way.
    ''' </summary>
    Public strLastButton As String = ""
    ''' <summary>
    ''' Built once, when the form instance is created, from the global folder path.
    ''' </summary>
    Dim strProxyINIPath As String = gMireNiaFolder & "\ProxySettings.ini"

    Private Sub JnButtonCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles JnButtonCancel.Click
        strLastButton = cgsCancel
        Me.Close()
    End Sub
    Private Sub JnButtonOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles JnButtonOK.Click

        ' Creates the file with only the section header when it is missing, so the key writes
        ' below have a file and section to add to.
        If System.IO.File.Exists(strProxyINIPath) = False Then Microsoft.VisualBasic.FileIO.FileSystem.WriteAllText(strProxyINIPath, "[PROXY SETTINGS]", False)
        'Store the empty marker for every input that was left blank
        If Trim(TextBoxXHost.Text) = "" Then
            TextBoxXHost.Text = cgsEmpty
        End If
        If Trim(TextBoxXID.Text) = "" Then
            TextBoxXID.Text = cgsEmpty
        End If
        If Trim(TextBoxXPassword.Text) = "" Then
            TextBoxXPassword.Text = cgsEmpty
        End If
        If Trim(TextBoxXPort.Text) = "" Then
            TextBoxXPort.Text = cgsEmpty
        End If
        ' Values are trimmed before encryption, so leading and trailing spaces are never saved.
        jsubIniWriteValue(strProxyINIPath, "PROXY SETTINGS", "ProxyHost", jsEncrypt(Trim(TextBoxXHost.Text), ""))
        jsubIniWriteValue(strProxyINIPath, "PROXY SETTINGS", "ProxyID", jsEncrypt(Trim(TextBoxXID.Text), ""))
        jsubIniWriteValue(strProxyINIPath, "PROXY SETTINGS", "ProxyPassword", jsEncrypt(Trim(TextBoxXPassword.Text), ""))
        jsubIniWriteValue(strProxyINIPath, "PROXY SETTINGS", "ProxyPort", jsEncrypt(Trim(TextBoxXPort.Text), ""))
        strLastButton = cgsOK
        Me.Close()
    End Sub

    Private Sub frmProxy_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Missing keys come back as the empty marker, which the checks below treat the same as
        ' blank text.
        TextBoxXHost.Text = jsGetSetting(strProxyINIPath, "PROXY SETTINGS", "ProxyHost", cgsEmpty)
        TextBoxXID.Text = jsGetSetting(strProxyINIPath, "PROXY SETTINGS", "ProxyID", cgsEmpty)
        TextBoxXPassword.Text = jsGetSetting(strProxyINIPath, "PROXY SETTINGS", "ProxyPassword", cgsEmpty)
        TextBoxXPort.Text = jsGetSetting(strProxyINIPath, "PROXY SETTINGS", "ProxyPort", cgsEmpty)

        'Decrypt the stored settings
        Dim strTemp As String = TextBoxXHost.Text
        ' A value that is blank or still the marker skips decryption, and the GoTo jumps to the
        ' next field's block.
        If strTemp = "" OrElse strTemp = cgsEmpty Then TextBoxXHost.Text = "" : GoTo NextOne
        TextBoxXHost.Text = jsDecrypt(Trim(TextBoxXHost.Text), "")
        ' A decrypted marker, written by OK for a field left blank, is shown as blank.
        If Trim(TextBoxXHost.Text) = cgsEmpty Then TextBoxXHost.Text = ""
NextOne:
        strTemp = TextBoxXID.Text
        If strTemp = "" OrElse strTemp = cgsEmpty Then TextBoxXID.Text = "" : GoTo NextTwo
        TextBoxXID.Text = jsDecrypt(Trim(TextBoxXID.Text), "")
        If Trim(TextBoxXID.Text) = cgsEmpty Then TextBoxXID.Text = ""
NextTwo:
        strTemp = TextBoxXPassword.Text
        If strTemp = "" OrElse strTemp = cgsEmpty Then TextBoxXPassword.Text = "" : GoTo NextThree
        TextBoxXPassword.Text = jsDecrypt(Trim(TextBoxXPassword.Text), "")
        If Trim(TextBoxXPassword.Text) = cgsEmpty Then TextBoxXPassword.Text = ""
NextThree:
        strTemp = TextBoxXPort.Text
        ' Only the port falls back to 8080 instead of blank, both for the raw marker and for a
        ' decrypted one.
        If strTemp = "" OrElse strTemp = cgsEmpty Then TextBoxXPort.Text = "8080" : GoTo EndRoutine
        TextBoxXPort.Text = jsDecrypt(Trim(TextBoxXPort.Text), "")
        If Trim(TextBoxXPort.Text) = cgsEmpty Then TextBoxXPort.Text = "8080"
EndRoutine:
    End Sub

    Private Sub JnButtonTestProxySettings_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles JnButtonTestProxySettings.Click
        Try
            Dim http As New Chilkat.Http
            Dim success As Boolean = http.UnlockComponent(gChilkatUnlockCode)
            ' Only the host decides whether the test runs; ID and password are passed as typed,
            ' even when blank.
            If Not String.IsNullOrEmpty(Trim(TextBoxXHost.Text)) Then
                http.ProxyDomain = Trim(TextBoxXHost.Text)
                ' CInt throws on a non-numeric port such as "80a", and that error lands in the
                ' Catch below.
                http.ProxyPort = CInt(Trim(TextBoxXPort.Text))
                http.ProxyLogin = Trim(TextBoxXID.Text)
                http.ProxyPassword = Trim(TextBoxXPassword.Text)
                http.ProxyAuthMethod = "Basic"
            Else
                jsubProduceWarning("You must enter a valid proxy setting before testing.") : Exit Sub
            End If
            Dim sTargetURL As String = "http://www.google.com"
            ' If the licensing file names a license server, the request goes to that server's
            ' /proxycheck path instead of the default target.
            Dim ProxyIniPath As String = jsGetSetting(gReportRunner2030LicensingFileName, "REPORT RUNNER 2030 LICENSE", "LicenseServer", cgsEmpty)
            If ProxyIniPath <> cgsEmpty Then
                sTargetURL = ProxyIniPath & "/proxycheck"
                jfunWriteLog("Now testing from server location: " & sTargetURL)
            End If
            Dim ProxyVerify As Chilkat.HttpResponse = http.QuickGetObj(sTargetURL)
            ' LastMethodSuccess reports whether QuickGetObj worked; on failure the client's error
            ' text is both logged and shown.
            If Not http.LastMethodSuccess Then
                'If no success, an error message
                Dim blnLogged As Boolean = jfunWriteLog("Proxy settings LastErrorText: " & vbCrLf & http.LastErrorText)
                jsubProduceInfo("Proxy settings LastErrorText: " & vbCrLf & http.LastErrorText)
                Exit Sub
            End If
            'If Success
            Dim blnSuccessLogged As Boolean = jfunWriteLog("Proxy test succeeded. Page title: " & jsExtract_Page_Title(ProxyVerify.BodyStr) & ".")
            jsubProduceWarning("Proxy test succeeded. Page title: " & jsExtract_Page_Title(ProxyVerify.BodyStr) & ".")
        Catch ex As Exception
            ' Any exception in the test, including the port conversion, is reported here before
            ' jsubDisplayErrorText runs.
            jsubProduceInfo("Internet Connection Settings VAlidation Error: " & vbCrLf & ex.ToString())
            jsubDisplayErrorText()
        End Try
    End Sub
End Class
