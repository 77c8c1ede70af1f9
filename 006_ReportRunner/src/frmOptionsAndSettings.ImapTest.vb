' Tests the IMAP settings on the options form with Chilkat's Imap: it unlocks the component, fills
' in a default server and port, picks a TLS mode from the port, connects, logs in, and appends a
' test message built from the SMTP sender fields into a mailbox. Login either reads a secret from
' a JSON file named in the username box, with one refresh-and-retry, or uses the username and
' password boxes directly. Each failure is shown in a message box and written to the run log.
' Failures before Connect succeeds return at once, while later ones jump to Step1 so the session
' is still disconnected.
Partial Class frmOptionsAndSettings
    Inherits DevComponents.DotNetBar.Office2007Form

#Region " Methods "
    ''' <summary>
    ''' Each warning box is paired with a log entry of the same text, so the run log records what
    ''' the user was shown.
    ''' </summary>
    Private Sub JnButtonIMAPTest_Click(sender As System.Object, e As System.EventArgs)
        Dim msgResult1 As Boolean = ReportRunner.jnJNRRLogFileUpdate(Singletons.StringResources.GetString(511209))
        ' One Imap object serves Connect, both login attempts, AppendMail and Disconnect, so
        ' LastErrorText in each failure message comes from the most recent of those calls.
        Dim imap As Chilkat.Imap = New Chilkat.Imap()
        ' The message is built before any connection exists and is used only by AppendMail; it is
        ' disposed only in the two append branches.
        Dim email As Chilkat.Email = New Chilkat.Email()
        email.FromName = Singletons.StringResources.GetString(511256)
        email.From = Trim(Me.txtSMTPFromAddress.Text)
        ' This FromName assignment replaces the one made two lines above, so it decides the
        ' display name.
        email.FromName = Singletons.StringResources.GetString(592)
        ' ReplyTo is assigned again from a resource string further down, and that later value is
        ' the one the message keeps.
        email.ReplyTo = email.FromAddress
        ' The recipient is the same trimmed sender address, so the test message is addressed to
        ' the sending account itself.
        Dim addResult As Boolean = email.AddTo(Singletons.StringResources.GetString(592), Trim(Me.txtSMTPFromAddress.Text))
        email.AddHeaderField(Singletons.StringResources.GetString(502895), frmOptionsAndSettings.gFunc_Get_Mailer_Name())
        email.Subject = Singletons.StringResources.GetString(502916)
        email.ReplyTo = Singletons.StringResources.GetString(511343)

        ' Unlock has to succeed before any other Imap call; on failure there is no connection yet,
        ' so the handler returns instead of going to Step1.
        If Not Singletons.InstanceHolder09219.Invoke(imap, Singletons.InstanceHolder1208.Current().gChilkatUnlockCode) Then
            jnFunctions.jnMsgBoxOKWarningExclamation(Singletons.StringResources.GetString(511587) & imap.LastErrorText)
            Dim msgResult2 As Boolean = ReportRunner.jnJNRRLogFileUpdate(Singletons.StringResources.GetString(511587) & imap.LastErrorText)
            Return
        End If

        ' An empty IMAP server falls back to the SMTP server, and the value is written back into
        ' the text box so the user sees the default that was used.
        If CompilerServices.Operators.CompareString(Trim(Me.TextBoxIMAPServer.Text), "", Singletons.IntConstants.GetFlag(125204) <> 0) = 0 Then
            Me.TextBoxIMAPServer.Text = Trim(Me.txtSMTPServer.Text)
        End If
        ' Non-numeric port text is replaced by a default before CInt runs. IsNumeric also accepts
        ' decimals, which CInt rounds, so 993.6 becomes 994.
        If Not IsNumeric(Trim(Me.TextBoxIMAPPort.Text)) Then
            Me.TextBoxIMAPPort.Text = Singletons.StringResources.GetString(491554)
        End If
        Dim msgResult3 As Boolean = ReportRunner.jnJNRRLogFileUpdate(Singletons.StringResources.GetString(511721) & Trim(Me.TextBoxIMAPServer.Text))
        Dim msgResult4 As Boolean = ReportRunner.jnJNRRLogFileUpdate(Singletons.StringResources.GetString(511780) & Trim(Me.TextBoxIMAPPort.Text))
        imap.Port = CInt(Trim(Me.TextBoxIMAPPort.Text))

        Dim json As Chilkat.JsonObject
        Dim useJson As Boolean
        ' The port is read back from imap.Port, so the branches below test the same integer the
        ' component will use.
        Dim port As Integer = imap.Port
        ' Each branch takes its setting from its own constant, so changing the TLS mode for one
        ' port leaves the other ports and the fallback branch unchanged.
        If port = Singletons.IntConstants.GetFlag(125208) Then
            imap.Ssl = Singletons.IntConstants.GetFlag(125220) <> 0
            ReportRunner.jnJNRRLogFileUpdate(Singletons.StringResources.GetString(511888))
        ElseIf port = Singletons.IntConstants.GetFlag(125212) Then
            imap.StartTls = Singletons.IntConstants.GetFlag(125216) <> 0
            Dim msgResult5 As Boolean = ReportRunner.jnJNRRLogFileUpdate(Singletons.StringResources.GetString(511835))
        Else
            Dim msgResult6 As Boolean = ReportRunner.jnJNRRLogFileUpdate(Singletons.StringResources.GetString(511951))
            imap.StartTls = Singletons.IntConstants.GetFlag(125224) <> 0
            imap.Ssl = Singletons.IntConstants.GetFlag(125228) <> 0
        End If

        ' Connect uses the Ssl and StartTls values chosen above; on failure there is no session,
        ' so it returns without Disconnect.
        If Not imap.Connect(Trim(Me.TextBoxIMAPServer.Text)) Then
            jnFunctions.jnMsgBoxOKWarningExclamation(Singletons.StringResources.GetString(512044) & imap.LastErrorText)
            Dim msgResult7 As Boolean = ReportRunner.jnJNRRLogFileUpdate(Singletons.StringResources.GetString(512044) & imap.LastErrorText)
            Return
        End If
        Dim msgResult8 As Boolean = ReportRunner.jnJNRRLogFileUpdate(Singletons.StringResources.GetString(512182) & Trim(Me.txtSMTPUsername.Text))
        ' Both sides are lower-cased before comparison. This check only chooses which log line is
        ' written: a match compares the password box with the stored My.Application.gSMTPPassword,
        ' and login itself is not affected.
        If CompilerServices.Operators.CompareString(LCase(ReportRunner.jnGetJNRRSetting(Singletons.StringResources.GetString(6725), Singletons.StringResources.GetString(38571))), LCase(Singletons.StringResources.GetString(38604)), Singletons.IntConstants.GetFlag(125232) <> 0) = 0 Then
            If CompilerServices.Operators.CompareString(Trim(Me.txtSMTPPassword.Text), My.Application.gSMTPPassword, Singletons.IntConstants.GetFlag(125236) <> 0) = 0 Then
                Dim msgResult9 As Boolean = ReportRunner.jnJNRRLogFileUpdate(Singletons.StringResources.GetString(512237))
            Else
                Dim msgResult10 As Boolean = ReportRunner.jnJNRRLogFileUpdate(Singletons.StringResources.GetString(512308))
            End If
        Else
            ReportRunner.jnJNRRLogFileUpdate(Singletons.StringResources.GetString(512237))
        End If

        ' Setting the status text and then calling DoEvents lets the label repaint before the
        ' blocking network calls that follow.
        Me.lblTestMailStatus.Text = Singletons.StringResources.GetString(512363)
        Me.lblTestMailStatus.Visible = Singletons.IntConstants.GetFlag(125240) <> 0
        My.Application.DoEvents()
        json = New Chilkat.JsonObject()
        ' useJson starts from one constant and is reset from another only on the JSON path; it is
        ' read only in the refresh condition.
        useJson = Singletons.IntConstants.GetFlag(125244) <> 0

        ' The username box has two roles. If it contains the resource substring (matched
        ' case-insensitively), it is taken as a path to a JSON file holding the login secret.
        ' Otherwise it is the login name.
        If InStr(Me.txtSMTPUsername.Text, LCase(Singletons.StringResources.GetString(238405)), CompareMethod.Text) > 0 Then
            useJson = Singletons.IntConstants.GetFlag(125248) <> 0
            ' A missing or unreadable JSON file is reported through ErrorBoxDisplay and jumps to
            ' Step1, so the open connection is still closed.
            If Not IO.File.Exists(Me.txtSMTPUsername.Text) Then
                Dim msgResult11 As Boolean = ReportRunner.jnJNRRLogFileUpdate(Singletons.StringResources.GetString(502361) & Me.txtSMTPUsername.Text & Singletons.StringResources.GetString(266411))
                Singletons.ErrorBoxDisplay.Execute(Singletons.StringResources.GetString(502430), Singletons.StringResources.GetString(502475) & Me.txtSMTPUsername.Text & Singletons.StringResources.GetString(266411), Singletons.StringResources.GetString(502522))
                GoTo Step1
            End If
            If Not json.LoadFile(Me.txtSMTPUsername.Text) Then
                Dim msgResult12 As Boolean = ReportRunner.jnJNRRLogFileUpdate(Singletons.StringResources.GetString(502361) & Me.txtSMTPUsername.Text & Singletons.StringResources.GetString(266448))
                Singletons.ErrorBoxDisplay.Execute(Singletons.StringResources.GetString(502430), Singletons.StringResources.GetString(502475) & Me.txtSMTPUsername.Text & Singletons.StringResources.GetString(266448), Singletons.StringResources.GetString(502522))
                GoTo Step1
            End If
            imap.AuthMethod = Singletons.StringResources.GetString(512406)
            ' On this path the login user is the trimmed From address rather than the username
            ' box, and the secret is the JSON member named by a resource string.
            Dim loginResult As Boolean = imap.Login(Trim(Me.txtSMTPFromAddress.Text), json.StringOf(Singletons.StringResources.GetString(266479)))
            Me.lblTestMailStatus.Visible = Singletons.IntConstants.GetFlag(125252) <> 0
            ' Only this combination triggers the refresh and second login: the result matching the
            ' constant, the error detail matching the named type, and the JSON path being active.
            ' Any other failed first login is reported and jumps to Step1.
            If (If(loginResult, 1, 0) = Singletons.IntConstants.GetFlag(125256)) And (InStr(LCase(imap.LastErrorText), LCase(Singletons.StringResources.GetString(512421)), CompareMethod.Text) > 0) And useJson Then
                Dim msgResult13 As Boolean = ReportRunner.jnJNRRLogFileUpdate(Singletons.StringResources.GetString(512436) & Me.txtSMTPUsername.Text)
                Me.lblTestMailStatus.Text = Singletons.StringResources.GetString(505340)
                Me.lblTestMailStatus.Visible = Singletons.IntConstants.GetFlag(125260) <> 0
                My.Application.DoEvents()
                ' The refresh routine receives the JSON file path. The object is then cleared and
                ' reloaded, so the second login uses whatever the routine left in that file.
                frmOptionsAndSettings.gSub_Refresh_OAuth2_Token(Me.txtSMTPUsername.Text)
                Me.lblTestMailStatus.Visible = Singletons.IntConstants.GetFlag(125264) <> 0
                json.Clear()
                ' A failed reload is logged and jumps to Step1.
                If Not json.LoadFile(Me.txtSMTPUsername.Text) Then
                    Dim msgResult14 As Boolean = ReportRunner.jnJNRRLogFileUpdate(Singletons.StringResources.GetString(512668) & Me.txtSMTPUsername.Text & Singletons.StringResources.GetString(266448))
                    GoTo Step1
                Else
                    Me.lblTestMailStatus.Text = Singletons.StringResources.GetString(512737)
                    Me.lblTestMailStatus.Visible = Singletons.IntConstants.GetFlag(125268) <> 0
                    My.Application.DoEvents()
                    Dim msgResult15 As Boolean = ReportRunner.jnJNRRLogFileUpdate(Singletons.StringResources.GetString(512788))
                    ' The retry uses the same From address and JSON member as the first attempt;
                    ' there is no third attempt, and its failure ends at Step1.
                    Dim retryLoginResult As Boolean = imap.Login(Trim(Me.txtSMTPFromAddress.Text), json.StringOf(Singletons.StringResources.GetString(266479)))
                    Me.lblTestMailStatus.Visible = Singletons.IntConstants.GetFlag(125272) <> 0
                    If Not retryLoginResult Then
                        jnFunctions.jnMsgBoxOKWarningExclamation(Singletons.StringResources.GetString(512879) & imap.LastErrorText)
                        Dim msgResult16 As Boolean = ReportRunner.jnJNRRLogFileUpdate(Singletons.StringResources.GetString(512879) & imap.LastErrorText)
                        GoTo Step1
                    End If
                End If
            ElseIf Not loginResult Then
                jnFunctions.jnMsgBoxOKWarningExclamation(Singletons.StringResources.GetString(512879) & imap.LastErrorText)
                ReportRunner.jnJNRRLogFileUpdate(Singletons.StringResources.GetString(512879) & imap.LastErrorText)
                GoTo Step1
            End If
        Else
            ' On this path the user comes from the txtSMTPUsername field and the secret from the
            ' txtSMTPPassword field.
            imap.AuthMethod = Singletons.StringResources.GetString(512960)
            Dim plainLoginResult As Boolean = imap.Login(Trim(Me.txtSMTPUsername.Text), Trim(Me.txtSMTPPassword.Text))
            Me.lblTestMailStatus.Visible = Singletons.IntConstants.GetFlag(125276) <> 0
            If Not plainLoginResult Then
                jnFunctions.jnMsgBoxOKWarningExclamation(Singletons.StringResources.GetString(512879) & imap.LastErrorText)
                Dim msgResult17 As Boolean = ReportRunner.jnJNRRLogFileUpdate(Singletons.StringResources.GetString(512879) & imap.LastErrorText)
                GoTo Step1
            End If
        End If

        ' Reaching here means one of the login paths succeeded; every failed login jumps past this
        ' point.
        Me.lblTestMailStatus.Text = Singletons.StringResources.GetString(512971)
        Me.lblTestMailStatus.Visible = Singletons.IntConstants.GetFlag(125280) <> 0
        My.Application.DoEvents()
        ' An empty mailbox name defaults to a resource value and is written back to the box, so
        ' AppendMail and the success message name the same mailbox.
        If CompilerServices.Operators.CompareString(Trim(Me.TextBoxIMAPBox.Text), "", Singletons.IntConstants.GetFlag(125284) <> 0) = 0 Then
            Me.TextBoxIMAPBox.Text = Singletons.StringResources.GetString(513032)
        End If
        ' AppendMail stores the prepared message directly in the mailbox, so the test never sends
        ' anything through SMTP.
        Dim appendResult As Boolean = imap.AppendMail(Trim(Me.TextBoxIMAPBox.Text), email)
        Me.lblTestMailStatus.Visible = Singletons.IntConstants.GetFlag(125288) <> 0
        If Not appendResult Then
            ' InStr with CompareMethod.Text is case-insensitive. Only when the error text contains
            ' this substring and the mailbox equals the specific name does the warning get an
            ' extra suffix; every other failure shows the base message plus LastErrorText.
            If InStr(LCase(imap.LastErrorText), Singletons.StringResources.GetString(513041), CompareMethod.Text) > 0 Then
                If CompilerServices.Operators.CompareString(LCase(Trim(Me.TextBoxIMAPBox.Text)), Singletons.StringResources.GetString(513054), Singletons.IntConstants.GetFlag(125292) <> 0) = 0 Then
                    jnFunctions.jnMsgBoxOKWarningExclamation(Singletons.StringResources.GetString(513063) & imap.LastErrorText & Singletons.StringResources.GetString(513142))
                    Dim msgResult18 As Boolean = ReportRunner.jnJNRRLogFileUpdate(Singletons.StringResources.GetString(513063) & imap.LastErrorText & Singletons.StringResources.GetString(513142))
                Else
                    jnFunctions.jnMsgBoxOKWarningExclamation(Singletons.StringResources.GetString(513063) & imap.LastErrorText)
                    ReportRunner.jnJNRRLogFileUpdate(Singletons.StringResources.GetString(513063) & imap.LastErrorText)
                End If
            Else
                jnFunctions.jnMsgBoxOKWarningExclamation(Singletons.StringResources.GetString(513063) & imap.LastErrorText)
                Dim msgResult19 As Boolean = ReportRunner.jnJNRRLogFileUpdate(Singletons.StringResources.GetString(513063) & imap.LastErrorText)
            End If
            ' The email is disposed on both the failure and the success
            ' branch before Step1.
            email.Dispose()
        Else
            ' VB array declarations take an upper bound, so the constant minus one gives an array
            ' whose length equals the constant. The five slots at constant indices interleave
            ' resource text with the mailbox and server, and PartsJoiner turns them into the
            ' success message.
            Dim parts(Singletons.IntConstants.GetFlag(125296) - 1) As String
            parts(Singletons.IntConstants.GetFlag(125300)) = Singletons.StringResources.GetString(513253)
            parts(Singletons.IntConstants.GetFlag(125304)) = Trim(Me.TextBoxIMAPBox.Text)
            parts(Singletons.IntConstants.GetFlag(125308)) = Singletons.StringResources.GetString(513342)
            parts(Singletons.IntConstants.GetFlag(125312)) = Trim(Me.TextBoxIMAPServer.Text)
            parts(Singletons.IntConstants.GetFlag(125316)) = Singletons.StringResources.GetString(513359)
            jnFunctions.jnMsgBoxOKInformation(Singletons.PartsJoiner.Execute(parts))
            Dim msgResult20 As Boolean = ReportRunner.jnJNRRLogFileUpdate(Singletons.StringResources.GetString(513466))
            email.Dispose()
        End If

' Step1 is the shared exit once a connection exists. The final log entry is written only if
' Disconnect succeeds; a failed Disconnect is reported and returns first.
Step1:
        If Not imap.Disconnect() Then
            jnFunctions.jnMsgBoxOKWarningExclamation(Singletons.StringResources.GetString(513587) & imap.LastErrorText)
            Dim msgResult21 As Boolean = ReportRunner.jnJNRRLogFileUpdate(Singletons.StringResources.GetString(513587) & imap.LastErrorText)
            Return
        End If
        ReportRunner.jnJNRRLogFileUpdate(Singletons.StringResources.GetString(513678))
    End Sub
#End Region

End Class
