' Reads a POP3 mailbox with the Chilkat MailMan component, driven by the columns of one event
' DataRow, and turns matching messages into files placed in a queue folder. The single function
' verifies the connection and the login, then either stops (test mode) or copies the whole
' mailbox. Each message is filtered by date against _CurrentMailRuleLastRunDateTime and by three
' text masks, and numbered slots fill a per-message copy of a template file, which is then moved
' into _EventServerInputQueue. Ids of queued messages are gathered in alMessageIds and, when the
' row asks for it, deleted from the server after the loop. Results go out through the class fields
' _LastStatus and _LastMessage and the Boolean return, and every path after a successful unlock
' ends at the ReleaseMailman label, which ends the session and disposes the MailMan.
Imports Singletons

Partial Public Class jnClassMailParseAndRun

    ''' <summary>
    ''' Reports its outcome three ways: the returned Boolean, plus _LastStatus and _LastMessage,
    ''' which carry the reason text on failure. Every column read from drowEvent is looked up by a
    ''' name from StringResources, including the numbered slot columns, and the DataRow indexer
    ''' throws if a named column is absent. bTestConnectionOnly stops the work right after a
    ''' successful login, so no mail is read, queued or deleted.
    ''' </summary>
    Private Function kkParseMailIDPassword(ByVal drowEvent As DataRow, ByVal bTestConnectionOnly As Boolean) As Boolean
        ' Starting value from constant 55944. Later branches overwrite it, so the returned value
        ' is whatever the last branch taken assigned.
        Dim bReturn As Boolean = IntConstants.GetFlag(55944) <> 0
        ' Holds the ids of messages that passed the date and mask tests and were queued, for the
        ' deletion pass after the loop.
        Dim alMessageIds As ArrayList = New ArrayList()
        ' One MailMan instance serves the whole method; it is released only in the steps under
        ' ReleaseMailman.
        Dim mailman As Chilkat.MailMan = New Chilkat.MailMan()

        ' The unlock result is kept in _LastStatus. ReleaseMailman sits inside the Else below, so
        ' when unlocking fails none of the release steps run and the method returns the constant
        ' 55948 value with message 262301.
        _LastStatus = FrostedEmblem.Unlock(mailman, InstanceHolder1208.Current().gChilkatUnlockCode)
        If Not _LastStatus Then
            _LastMessage = StringResources.GetString(262301)
            bReturn = IntConstants.GetFlag(55948) <> 0
        Else
            ' The host text is trimmed so stray spaces in the stored column do not reach the
            ' connect call.
            mailman.MailHost = Trim(Convert.ToString(drowEvent(StringResources.GetString(217497))))
            ' The port column is used only when it differs both from resource 5832 and from the
            ' empty string; otherwise MailPort keeps the value MailMan already holds. When it is
            ' used, CInt converts it, so "995" becomes 995, while text that is not a number makes
            ' CInt throw an InvalidCastException.
            If CompilerServices.Operators.CompareString(Convert.ToString(drowEvent(StringResources.GetString(236167))), StringResources.GetString(5832), IntConstants.GetFlag(55952) <> 0) <> IntConstants.GetFlag(55956) And CompilerServices.Operators.CompareString(Convert.ToString(drowEvent(StringResources.GetString(236167))), "", IntConstants.GetFlag(55960) <> 0) <> IntConstants.GetFlag(55964) Then
                mailman.MailPort = CInt(Convert.ToString(drowEvent(StringResources.GetString(236167))))
            End If
            mailman.PopUsername = Convert.ToString(drowEvent(StringResources.GetString(236062)))
            ReportRunner.jnJNRRLogFileUpdate(StringResources.GetString(262350) & mailman.PopUsername)
            ' SSL is switched on only by the word True in any case after trimming: " TRUE " turns
            ' it on, while "Yes", "1" or an empty column leave it off.
            mailman.PopSsl = String.Equals(Trim(Convert.ToString(drowEvent(StringResources.GetString(236083)))), "True", StringComparison.OrdinalIgnoreCase)

            ' The password column is passed through ConnectionStringFormatter.Format before use;
            ' the log line that follows writes only a fixed resource string, not the password.
            Dim sLogin As String = ConnectionStringFormatter.Format(Convert.ToString(drowEvent(StringResources.GetString(236096))), "")
            mailman.PopPassword = sLogin
            ReportRunner.jnJNRRLogFileUpdate(StringResources.GetString(262415))

            ' Two separate checks are made in order: VerifyPopConnection only reaches the server,
            ' then VerifyPopLogin tests the credentials. Keeping them apart lets the log and
            ' _LastMessage tell an unreachable host from a rejected login, each with MailMan's
            ' LastErrorText.
            bReturn = mailman.VerifyPopConnection()
            If Not bReturn Then
                ReportRunner.jnJNRRLogFileUpdate(StringResources.GetString(262490) & mailman.LastErrorText)
                _LastStatus = IntConstants.GetFlag(55968) <> 0
                _LastMessage = mailman.LastErrorText
            Else
                ReportRunner.jnJNRRLogFileUpdate(StringResources.GetString(262615))
                bReturn = mailman.VerifyPopLogin()
                If Not bReturn Then
                    ReportRunner.jnJNRRLogFileUpdate(StringResources.GetString(262712) & mailman.LastErrorText)
                    _LastStatus = IntConstants.GetFlag(55972) <> 0
                    _LastMessage = mailman.LastErrorText
                Else
                    _LastStatus = IntConstants.GetFlag(55976) <> 0
                    _LastMessage = ""
                    ReportRunner.jnJNRRLogFileUpdate(StringResources.GetString(262846))
                    ' Test mode ends here after a good login; it only changes the visibility of
                    ' the wait label on the mail event editor form and then falls through to the
                    ' release steps.
                    If bTestConnectionOnly Then
                        My.Forms.frmEventsEditorMail.LabelPleaseWait.Visible = IntConstants.GetFlag(55980) <> 0
                    Else
                        ReportRunner.jnJNRRLogFileUpdate(StringResources.GetString(262955))
                        ' The count is compared first with constant 55984, treated as a read
                        ' failure with MailMan's error text, and then with zero, treated as an
                        ' empty mailbox with message 263269.
                        Dim iMessageCount As Integer = mailman.GetMailboxCount()
                        If iMessageCount = IntConstants.GetFlag(55984) Then
                            ReportRunner.jnJNRRLogFileUpdate(StringResources.GetString(263022) & mailman.LastErrorText)
                            _LastStatus = IntConstants.GetFlag(55988) <> 0
                            _LastMessage = mailman.LastErrorText
                            bReturn = IntConstants.GetFlag(55992) <> 0
                        ElseIf iMessageCount = 0 Then
                            ReportRunner.jnJNRRLogFileUpdate(StringResources.GetString(263081))
                            _LastStatus = IntConstants.GetFlag(55996) <> 0
                            _LastMessage = StringResources.GetString(263269)
                            bReturn = IntConstants.GetFlag(56000) <> 0
                        Else
                            ' CopyMail fetches the messages into a bundle without removing them
                            ' from the server, so the only removal is the deletion pass after the
                            ' loop. A Nothing bundle is reported as a failure with LastErrorText.
                            Dim bundle As Chilkat.EmailBundle = mailman.CopyMail()
                            If bundle Is Nothing Then
                                ReportRunner.jnJNRRLogFileUpdate(StringResources.GetString(263316) & mailman.LastErrorText)
                                _LastStatus = IntConstants.GetFlag(56004) <> 0
                                _LastMessage = mailman.LastErrorText
                                bReturn = IntConstants.GetFlag(56008) <> 0
                            Else
                                ReportRunner.jnJNRRLogFileUpdate(StringResources.GetString(263381))
                                Dim iIndex As Integer
                                Dim mail As Chilkat.Email
                                ' The loop bounds come from constants: iLast is MessageCount less
                                ' constant 56012, and the loop starts at constant 56016 and steps
                                ' by constant 56496, with GetEmail returning the message at each
                                ' index.
                                Dim iLast As Integer = bundle.MessageCount - IntConstants.GetFlag(56012)
                                For iIndex = IntConstants.GetFlag(56016) To iLast Step IntConstants.GetFlag(56496)
                                    mail = bundle.GetEmail(iIndex)
                                    ' The three masks are read again for each message from the
                                    ' same row, so all messages in one run are tested against the
                                    ' same mask texts.
                                    Dim sFromMask As String = Trim(Convert.ToString(drowEvent(StringResources.GetString(236215))))
                                    Dim sToMask As String = Trim(Convert.ToString(drowEvent(StringResources.GetString(236262))))
                                    Dim sCCMask As String = Trim(Convert.ToString(drowEvent(StringResources.GetString(236301))))
                                    Dim bFromMatch As Boolean = IntConstants.GetFlag(56020) <> 0
                                    Dim bToMatch As Boolean = IntConstants.GetFlag(56024) <> 0
                                    Dim bCCMatch As Boolean = IntConstants.GetFlag(56028) <> 0
                                    Dim sValue As String = ""

                                    ' Date.Compare gives a positive number when the mail date is
                                    ' later than the rule's last run time, and the result is
                                    ' tested against constant 56032. A message that fails this
                                    ' test is logged under 263867 and skipped with Continue For
                                    ' before any mask test.
                                    If Date.Compare(mail.EmailDate, _CurrentMailRuleLastRunDateTime) > IntConstants.GetFlag(56032) Then
                                        ' dtSaveLastDateTime keeps the newest EmailDate among
                                        ' messages that pass the date test. It is updated before
                                        ' the mask tests, so a newer message that later fails the
                                        ' masks still moves it forward.
                                        If Date.Compare(mail.EmailDate, dtSaveLastDateTime) > IntConstants.GetFlag(56036) Then
                                            dtSaveLastDateTime = mail.EmailDate
                                        End If

                                        Dim asDebugMessage(IntConstants.GetFlag(56040) - 1) As String
                                        asDebugMessage(IntConstants.GetFlag(56044)) = StringResources.GetString(263456)
                                        asDebugMessage(IntConstants.GetFlag(56048)) = mail.Subject
                                        asDebugMessage(IntConstants.GetFlag(56052)) = StringResources.GetString(263501)
                                        ' The id shown in this log line is built by the same
                                        ' trimmed DriftwoodSlot.GetLocation over
                                        ' MessageUidlReader.GetText expression that is later
                                        ' stored in alMessageIds, so log entries and deletion
                                        ' entries carry the same text.
                                        asDebugMessage(IntConstants.GetFlag(56056)) = Trim(DriftwoodSlot.GetLocation(MessageUidlReader.GetText(mail)))
                                        asDebugMessage(IntConstants.GetFlag(56060)) = StringResources.GetString(26850)
                                        ReportRunner.jnJNRRLogFileUpdate(PartsJoiner.Join(asDebugMessage))

                                        ' A non-empty From mask is matched as a case-insensitive
                                        ' substring of FromAddress: InStr with CompareMethod.Text
                                        ' returns the 1-based position of the first hit and 0 when
                                        ' there is none, so only a hit counts.
                                        If CompilerServices.Operators.CompareString(sFromMask, "", IntConstants.GetFlag(56064) <> 0) <> 0 Then
                                            If InStr(mail.FromAddress, sFromMask, CompareMethod.Text) > 0 Then
                                                bFromMatch = IntConstants.GetFlag(56068) <> 0
                                            End If
                                        ElseIf CompilerServices.Operators.CompareString(LCase(Trim(Convert.ToString(drowEvent(StringResources.GetString(236184))))), StringResources.GetString(263514), IntConstants.GetFlag(56072) <> 0) = 0 Then
                                            bFromMatch = IntConstants.GetFlag(56076) <> 0
                                        End If

                                        ' The sToMask text is looked for in the message body, not
                                        ' in the recipient addresses. When the mail has an HTML
                                        ' body, the text from MailBodyReader is first passed
                                        ' through HtmlToTextConverter, so markup does not break
                                        ' the substring test.
                                        If CompilerServices.Operators.CompareString(sToMask, "", IntConstants.GetFlag(56080) <> 0) <> 0 Then
                                            If mail.GetHtmlBody() <> "" Then
                                                sValue = Trim(HtmlToTextConverter.Convert(Me, MailBodyReader.GetText(mail)))
                                            Else
                                                sValue = Trim(MailBodyReader.GetText(mail))
                                            End If
                                            If InStr(sValue, sToMask, CompareMethod.Text) > 0 Then
                                                bToMatch = IntConstants.GetFlag(56084) <> 0
                                            End If
                                        ElseIf CompilerServices.Operators.CompareString(LCase(Trim(Convert.ToString(drowEvent(StringResources.GetString(236184))))), StringResources.GetString(263514), IntConstants.GetFlag(56088) <> 0) = 0 Then
                                            bToMatch = IntConstants.GetFlag(56092) <> 0
                                        End If

                                        ' The sCCMask text is looked for in the Subject. For
                                        ' example, a subject of "Weekly Report" and a mask of
                                        ' "report" give InStr a result of 8 under the text
                                        ' comparison, which counts as a match.
                                        If CompilerServices.Operators.CompareString(sCCMask, "", IntConstants.GetFlag(56096) <> 0) <> 0 Then
                                            If InStr(mail.Subject, sCCMask, CompareMethod.Text) > 0 Then
                                                bCCMatch = IntConstants.GetFlag(56100) <> 0
                                            End If
                                        ElseIf CompilerServices.Operators.CompareString(LCase(Trim(Convert.ToString(drowEvent(StringResources.GetString(236184))))), StringResources.GetString(263514), IntConstants.GetFlag(56104) <> 0) = 0 Then
                                            bCCMatch = IntConstants.GetFlag(56108) <> 0
                                        End If

                                        ' Column 236184 selects how the three results combine:
                                        ' when it equals resource 263514 they are joined with And
                                        ' and a message must pass all three, otherwise with Or and
                                        ' any one is enough. A message that fails is logged with
                                        ' its subject and id and skipped.
                                        If CompilerServices.Operators.CompareString(LCase(Trim(Convert.ToString(drowEvent(StringResources.GetString(236184))))), StringResources.GetString(263514), IntConstants.GetFlag(56112) <> 0) = 0 Then
                                            If Not (bFromMatch And bToMatch And bCCMatch) Then
                                                Dim asNoMatchAll(IntConstants.GetFlag(56116) - 1) As String
                                                asNoMatchAll(IntConstants.GetFlag(56120)) = StringResources.GetString(263553)
                                                asNoMatchAll(IntConstants.GetFlag(56124)) = mail.Subject
                                                asNoMatchAll(IntConstants.GetFlag(56128)) = StringResources.GetString(26845)
                                                asNoMatchAll(IntConstants.GetFlag(56132)) = Trim(DriftwoodSlot.GetLocation(MessageUidlReader.GetText(mail)))
                                                asNoMatchAll(IntConstants.GetFlag(56136)) = StringResources.GetString(26850)
                                                ReportRunner.jnJNRRLogFileUpdate(PartsJoiner.Join(asNoMatchAll))
                                                Continue For
                                            End If
                                        ElseIf Not (bFromMatch Or bToMatch Or bCCMatch) Then
                                            Dim asNoMatchAny(IntConstants.GetFlag(56140) - 1) As String
                                            asNoMatchAny(IntConstants.GetFlag(56144)) = StringResources.GetString(263711)
                                            asNoMatchAny(IntConstants.GetFlag(56148)) = mail.Subject
                                            asNoMatchAny(IntConstants.GetFlag(56152)) = StringResources.GetString(26845)
                                            asNoMatchAny(IntConstants.GetFlag(56156)) = Trim(DriftwoodSlot.GetLocation(MessageUidlReader.GetText(mail)))
                                            asNoMatchAny(IntConstants.GetFlag(56160)) = StringResources.GetString(26850)
                                            ReportRunner.jnJNRRLogFileUpdate(PartsJoiner.Join(asNoMatchAny))
                                            Continue For
                                        End If
                                    Else
                                        ' Messages that are not later than the last run time are
                                        ' logged with their subject and id and left untouched, so
                                        ' they are neither queued nor deleted.
                                        Dim asOldMessage(IntConstants.GetFlag(56164) - 1) As String
                                        asOldMessage(IntConstants.GetFlag(56168)) = StringResources.GetString(263867)
                                        asOldMessage(IntConstants.GetFlag(56172)) = mail.Subject
                                        asOldMessage(IntConstants.GetFlag(56176)) = StringResources.GetString(26845)
                                        asOldMessage(IntConstants.GetFlag(56180)) = Trim(DriftwoodSlot.GetLocation(MessageUidlReader.GetText(mail)))
                                        asOldMessage(IntConstants.GetFlag(56184)) = StringResources.GetString(26850)
                                        ReportRunner.jnJNRRLogFileUpdate(PartsJoiner.Join(asOldMessage))
                                        Continue For
                                    End If

                                    ' From here on the message has passed both the date and the
                                    ' mask tests, and the block between the separator lines in the
                                    ' log covers its handling.
                                    ReportRunner.jnJNRRLogFileUpdate(StringResources.GetString(8566))
                                    ReportRunner.jnJNRRLogFileUpdate(StringResources.GetString(263999))
                                    Dim asMatchMessage(IntConstants.GetFlag(56188) - 1) As String
                                    asMatchMessage(IntConstants.GetFlag(56192)) = StringResources.GetString(264271)
                                    asMatchMessage(IntConstants.GetFlag(56196)) = mail.Subject
                                    asMatchMessage(IntConstants.GetFlag(56200)) = StringResources.GetString(26845)
                                    asMatchMessage(IntConstants.GetFlag(56204)) = Trim(DriftwoodSlot.GetLocation(MessageUidlReader.GetText(mail)))
                                    asMatchMessage(IntConstants.GetFlag(56208)) = StringResources.GetString(26850)
                                    ReportRunner.jnJNRRLogFileUpdate(PartsJoiner.Join(asMatchMessage))
                                    ' The id is recorded only after the message has been queued. A
                                    ' message that ends the slot loop with bSaved still false is not
                                    ' added to alMessageIds, so the deletion pass leaves it.

                                    Dim bSaved As Boolean = IntConstants.GetFlag(56212) <> 0
                                    ' The file is placed in the application's unique temp folder
                                    ' and named by a new GUID plus the extension from resource
                                    ' 4030. Each message therefore gets its own file, and two
                                    ' messages in one run never overwrite each other.
                                    Dim sTempFolder As String = My.Application.gTempFolderUnique
                                    Dim sSeparator As String = StringResources.GetString(6679)
                                    Dim sTempFile As String
                                    Dim bHasValue As Boolean
                                    Dim guidFile As System.Guid = Guid.NewGuid()
                                    sTempFile = sTempFolder & sSeparator & guidFile.ToString() & StringResources.GetString(4030)

                                    ' The template named by column 236340 is copied to the temp
                                    ' file first, and the slots then write into that copy. If the
                                    ' copy fails, the method jumps to ReleaseMailman, so the
                                    ' deletion pass is skipped even for messages already queued in
                                    ' this run.
                                    If Not TemplateFileCopier.Run(Trim(Convert.ToString(drowEvent(StringResources.GetString(236340)))), sTempFile) Then
                                        _LastStatus = IntConstants.GetFlag(56216) <> 0
                                        ' The raw field is used here rather than the formatted one
                                        ' passed to TemplateFileCopier.Run above.
                                        _LastMessage = StringResources.GetString(264320) & Convert.ToString(drowEvent(StringResources.GetString(236340))) & StringResources.GetString(10743) & sTempFile
                                        ReportRunner.jnJNRRLogFileUpdate(_LastMessage)
                                        bReturn = IntConstants.GetFlag(56220) <> 0
                                        GoTo ReleaseMailman
                                    End If

                                    ReportRunner.jnJNRRLogFileUpdate(StringResources.GetString(264349))
                                    ReportRunner.jnJNRRLogFileUpdate(StringResources.GetString(264479) & sTempFile)
                                    bHasValue = IntConstants.GetFlag(56224) <> 0
                                    ' bSaved is declared outside the slot loop, so once any slot
                                    ' reports success it stays set for the rest of the slots.
                                    Dim iSlot As Integer = IntConstants.GetFlag(56228)
                                    Do
                                        sValue = ""
                                        bHasValue = IntConstants.GetFlag(56232) <> 0
                                        ' Each slot's columns are found by appending the slot
                                        ' number to a base name; for slot 3, the type column is
                                        ' resource 264534 followed by "3". The type is lowercased
                                        ' and trimmed before being compared with the lowercased
                                        ' resource names.
                                        Dim sSlotType As String = LCase(Trim(Convert.ToString(drowEvent(StringResources.GetString(264534) & CStr(iSlot)))))

                                        ' A body slot takes the plain text of the body, converted
                                        ' from HTML when an HTML body exists, as for the sToMask
                                        ' test above.
                                        If CompilerServices.Operators.CompareString(sSlotType, LCase(StringResources.GetString(240480)), IntConstants.GetFlag(56236) <> 0) = 0 Then
                                            If mail.GetHtmlBody() <> "" Then
                                                sValue = Trim(HtmlToTextConverter.Convert(Me, MailBodyReader.GetText(mail)))
                                            Else
                                                sValue = Trim(MailBodyReader.GetText(mail))
                                            End If
                                            If CompilerServices.Operators.CompareString(Trim(Convert.ToString(drowEvent(StringResources.GetString(264569) & CStr(iSlot)))), "", IntConstants.GetFlag(56240) <> 0) <> 0 Then
                                                ' Two optional parses run in order, each with
                                                ' jnFunctions.jnParseField and its own mode
                                                ' constant: first with column 264569 plus the slot
                                                ' number, then with column 264616 plus the slot
                                                ' number applied to the first result. bHasValue is
                                                ' set only when at least one of them runs.
                                                sValue = Trim(jnFunctions.jnParseField(sValue, IntConstants.GetFlag(56244), Trim(Convert.ToString(drowEvent(StringResources.GetString(264569) & CStr(iSlot))))))
                                                bHasValue = IntConstants.GetFlag(56248) <> 0
                                            End If
                                            If CompilerServices.Operators.CompareString(Trim(Convert.ToString(drowEvent(StringResources.GetString(264616) & CStr(iSlot)))), "", IntConstants.GetFlag(56252) <> 0) <> 0 Then
                                                sValue = Trim(jnFunctions.jnParseField(sValue, IntConstants.GetFlag(56256), Trim(Convert.ToString(drowEvent(StringResources.GetString(264616) & CStr(iSlot))))))
                                                bHasValue = IntConstants.GetFlag(56260) <> 0
                                            End If
                                        ElseIf CompilerServices.Operators.CompareString(sSlotType, LCase(StringResources.GetString(116258)), IntConstants.GetFlag(56264) <> 0) = 0 Then
                                            ' A subject slot starts from the subject text passed
                                            ' through DriftwoodSlot.GetLocation and then goes
                                            ' through the same two optional parses as a body slot.
                                            sValue = DriftwoodSlot.GetLocation(MailSubjectReader.GetText(mail))
                                            If CompilerServices.Operators.CompareString(Trim(Convert.ToString(drowEvent(StringResources.GetString(264569) & CStr(iSlot)))), "", IntConstants.GetFlag(56268) <> 0) <> 0 Then
                                                sValue = Trim(jnFunctions.jnParseField(sValue, IntConstants.GetFlag(56272), Trim(Convert.ToString(drowEvent(StringResources.GetString(264569) & CStr(iSlot))))))
                                                bHasValue = IntConstants.GetFlag(56276) <> 0
                                            End If
                                            If CompilerServices.Operators.CompareString(Trim(Convert.ToString(drowEvent(StringResources.GetString(264616) & CStr(iSlot)))), "", IntConstants.GetFlag(56280) <> 0) <> 0 Then
                                                sValue = Trim(jnFunctions.jnParseField(sValue, IntConstants.GetFlag(56284), Trim(Convert.ToString(drowEvent(StringResources.GetString(264616) & CStr(iSlot))))))
                                                bHasValue = IntConstants.GetFlag(56288) <> 0
                                            End If
                                        ElseIf CompilerServices.Operators.CompareString(sSlotType, LCase(StringResources.GetString(240495)), IntConstants.GetFlag(56292) <> 0) = 0 Then
                                            ' The third slot type takes its value straight from
                                            ' column 264616 plus the slot number, with no parsing,
                                            ' and always sets bHasValue from constant 56296.
                                            sValue = Trim(Convert.ToString(drowEvent(StringResources.GetString(264616) & CStr(iSlot))))
                                            bHasValue = IntConstants.GetFlag(56296) <> 0
                                        End If

                                        ' The copy branch is taken only when bHasValue is set and
                                        ' the comparison of sValue with the empty string differs
                                        ' from constant 56304. Any other slot, including one of an
                                        ' unmatched type, goes to the Else branch.
                                        If CompilerServices.Operators.CompareString(sValue, "", IntConstants.GetFlag(56300) <> 0) <> IntConstants.GetFlag(56304) And bHasValue Then
                                            Dim iTry As Integer = IntConstants.GetFlag(56308)
                                            ' Up to the limit in constant 56392, each try writes
                                            ' sValue into the temp file through
                                            ' InstanceHolder09515.Run, using the slot's columns
                                            ' 264730 and 264766. A try that fails on either call
                                            ' falls through to the wait and count step, so the
                                            ' next try repeats the first call too.
                                            While iTry < IntConstants.GetFlag(56392)
                                                Dim asCopyMessage(IntConstants.GetFlag(56312) - 1) As String
                                                asCopyMessage(IntConstants.GetFlag(56316)) = StringResources.GetString(264661)
                                                asCopyMessage(IntConstants.GetFlag(56320)) = Trim(Convert.ToString(drowEvent(StringResources.GetString(264730) & CStr(iSlot))))
                                                asCopyMessage(IntConstants.GetFlag(56324)) = StringResources.GetString(264759)
                                                asCopyMessage(IntConstants.GetFlag(56328)) = Trim(Convert.ToString(drowEvent(StringResources.GetString(264766) & CStr(iSlot))))
                                                asCopyMessage(IntConstants.GetFlag(56332)) = StringResources.GetString(264759)
                                                asCopyMessage(IntConstants.GetFlag(56336)) = sValue
                                                ReportRunner.jnJNRRLogFileUpdate(PartsJoiner.Join(asCopyMessage))
                                                If InstanceHolder09515.Run(sTempFile, Trim(Convert.ToString(drowEvent(StringResources.GetString(264730) & CStr(iSlot)))), Trim(Convert.ToString(drowEvent(StringResources.GetString(264766) & CStr(iSlot)))), sValue) Then
                                                    bSaved = IntConstants.GetFlag(56340) <> 0
                                                    ' When field 238307 differs from resource 4016, one
                                                    ' successful copy ends the retries. Otherwise the
                                                    ' file is also sent using mail.FromAddress,
                                                    ' the same text the From mask is tested against.
                                                    If CompilerServices.Operators.CompareString(Trim(Convert.ToString(drowEvent(StringResources.GetString(238307)))), StringResources.GetString(4016), IntConstants.GetFlag(56344) <> 0) <> 0 Then
                                                        Exit While
                                                    End If
                                                    ReportRunner.jnJNRRLogFileUpdate(StringResources.GetString(264661) & Trim(Convert.ToString(drowEvent(StringResources.GetString(264730) & CStr(iSlot)))) & StringResources.GetString(264793) & mail.FromAddress)
                                                    If InstanceHolder09515.Run(sTempFile, Trim(Convert.ToString(drowEvent(StringResources.GetString(264730) & CStr(iSlot)))), StringResources.GetString(212367), mail.FromAddress) Then
                                                        Exit While
                                                    End If
                                                End If
                                                ' Between tries AudioContext.Increment is called
                                                ' with the float constant 56348, and the try counter
                                                ' then advances.
                                                AudioContext.Increment(IntConstants.GetFloat(56348))
                                                iTry += IntConstants.GetFlag(56352)
                                                ' When the counter reaches constant 56356, the
                                                ' method gives up on the whole run: it builds
                                                ' _LastMessage from the temp file path and sValue
                                                ' and jumps to ReleaseMailman, so later messages are
                                                ' not processed and nothing is deleted.
                                                If iTry = IntConstants.GetFlag(56356) Then
                                                    bReturn = IntConstants.GetFlag(56360) <> 0
                                                    _LastStatus = IntConstants.GetFlag(56364) <> 0
                                                    Dim asCopyFailed(IntConstants.GetFlag(56368) - 1) As String
                                                    asCopyFailed(IntConstants.GetFlag(56372)) = StringResources.GetString(264836)
                                                    asCopyFailed(IntConstants.GetFlag(56376)) = sTempFile
                                                    asCopyFailed(IntConstants.GetFlag(56380)) = StringResources.GetString(264897)
                                                    asCopyFailed(IntConstants.GetFlag(56384)) = sValue
                                                    asCopyFailed(IntConstants.GetFlag(56388)) = StringResources.GetString(26850)
                                                    _LastMessage = PartsJoiner.Join(asCopyFailed)
                                                    GoTo ReleaseMailman
                                                End If
                                            End While
                                        Else
                                            ' A slot with no usable value can still mark the
                                            ' message saved, but only through the FromAddress
                                            ' write below, and only when column 238307 equals
                                            ' resource 4016.
                                            ReportRunner.jnJNRRLogFileUpdate(StringResources.GetString(264940))
                                            Dim iSendTry As Integer = IntConstants.GetFlag(56396)
                                            While iSendTry < IntConstants.GetFlag(56452)
                                                ' Column 238307 is checked on each try. When it
                                                ' equals resource 4016, the temp file gets resource
                                                ' 212367 with the sender's FromAddress under
                                                ' resource 4016, and success sets bSaved.
                                                If CompilerServices.Operators.CompareString(Trim(Convert.ToString(drowEvent(StringResources.GetString(238307)))), StringResources.GetString(4016), IntConstants.GetFlag(56400) <> 0) = 0 Then
                                                    ReportRunner.jnJNRRLogFileUpdate(StringResources.GetString(265009))
                                                    ReportRunner.jnJNRRLogFileUpdate(StringResources.GetString(265068) & mail.FromAddress)
                                                    If InstanceHolder09515.Run(sTempFile, StringResources.GetString(4016), StringResources.GetString(212367), mail.FromAddress) Then
                                                        bSaved = IntConstants.GetFlag(56404) <> 0
                                                        Exit While
                                                    End If
                                                Else
                                                    ' In the other case the slot adds nothing: the loop
                                                    ' exits at once without setting bSaved and without
                                                    ' counting a failure.
                                                    ReportRunner.jnJNRRLogFileUpdate(StringResources.GetString(265181))
                                                    Exit While
                                                End If
                                                AudioContext.Increment(IntConstants.GetFloat(56408))
                                                iSendTry += IntConstants.GetFlag(56412)
                                                ' Exhausting the sender retries ends the run the
                                                ' same way as the copy retries, with the same
                                                ' message parts built around sTempFile and sValue.
                                                If iSendTry = IntConstants.GetFlag(56416) Then
                                                    bReturn = IntConstants.GetFlag(56420) <> 0
                                                    _LastStatus = IntConstants.GetFlag(56424) <> 0
                                                    Dim asSendFailed(IntConstants.GetFlag(56428) - 1) As String
                                                    asSendFailed(IntConstants.GetFlag(56432)) = StringResources.GetString(264836)
                                                    asSendFailed(IntConstants.GetFlag(56436)) = sTempFile
                                                    asSendFailed(IntConstants.GetFlag(56440)) = StringResources.GetString(264897)
                                                    asSendFailed(IntConstants.GetFlag(56444)) = sValue
                                                    asSendFailed(IntConstants.GetFlag(56448)) = StringResources.GetString(26850)
                                                    _LastMessage = PartsJoiner.Join(asSendFailed)
                                                    GoTo ReleaseMailman
                                                End If
                                            End While
                                        End If
                                        ' As a Do...Loop While, the body runs at least once even
                                        ' if the starting slot from constant 56228 is past the
                                        ' limit in constant 56460.
                                        iSlot += IntConstants.GetFlag(56456)
                                    Loop While iSlot <= IntConstants.GetFlag(56460)

                                    ' A message is queued when any single slot succeeded; the
                                    ' slots that produced no value do not block it.
                                    If bSaved Then
                                        ReportRunner.jnJNRRLogFileUpdate(StringResources.GetString(265234) & IO.Path.GetFileName(sTempFile))
                                        ' The finished file is moved into _EventServerInputQueue
                                        ' under its GUID file name, joined with the same separator
                                        ' resource 6679 used for the temp path. A failed move ends
                                        ' the run through ReleaseMailman and skips deletion.
                                        If Not QueueFileMover.Run(sTempFile, _EventServerInputQueue & StringResources.GetString(6679) & IO.Path.GetFileName(sTempFile)) Then
                                            _LastStatus = IntConstants.GetFlag(56464) <> 0
                                            Dim asQueueFailed(IntConstants.GetFlag(56468) - 1) As String
                                            asQueueFailed(IntConstants.GetFlag(56472)) = StringResources.GetString(265309)
                                            asQueueFailed(IntConstants.GetFlag(56476)) = sTempFile
                                            asQueueFailed(IntConstants.GetFlag(56480)) = StringResources.GetString(265376)
                                            asQueueFailed(IntConstants.GetFlag(56484)) = _EventServerInputQueue
                                            asQueueFailed(IntConstants.GetFlag(56488)) = StringResources.GetString(26850)
                                            _LastMessage = PartsJoiner.Join(asQueueFailed)
                                            bReturn = IntConstants.GetFlag(56492) <> 0
                                            GoTo ReleaseMailman
                                        End If
                                        ' The id is added only after the move succeeds, so
                                        ' alMessageIds holds just the messages that were actually
                                        ' handed to the queue.
                                        alMessageIds.Add(Trim(DriftwoodSlot.GetLocation(MessageUidlReader.GetText(mail))))
                                        ReportRunner.jnJNRRLogFileUpdate(StringResources.GetString(263999))
                                        ReportRunner.jnJNRRLogFileUpdate(StringResources.GetString(8566))
                                    Else
                                        ' When no slot produced a copy, the message is logged as
                                        ' unsaved and not queued. Its id is not in alMessageIds.
                                        ReportRunner.jnJNRRLogFileUpdate(StringResources.GetString(265389))
                                        ReportRunner.jnJNRRLogFileUpdate(StringResources.GetString(263999))
                                        ReportRunner.jnJNRRLogFileUpdate(StringResources.GetString(8566))
                                    End If
                                Next

                                ' The deletion pass runs only when column 238352 equals resource
                                ' 4016; otherwise message 265835 is logged and every message stays
                                ' on the server. When alMessageIds is empty, the loop below does
                                ' not run.
                                If CompilerServices.Operators.CompareString(Trim(Convert.ToString(drowEvent(StringResources.GetString(238352)))), StringResources.GetString(4016), IntConstants.GetFlag(56500) <> 0) = 0 Then
                                    ReportRunner.jnJNRRLogFileUpdate(StringResources.GetString(265585))
                                    ' iIndex is reused from the message loop. The bounds come from
                                    ' the list count less constant 56504, starting at constant
                                    ' 56508 with step 56512.
                                    Dim iLastId As Integer = alMessageIds.Count - IntConstants.GetFlag(56504)
                                    For iIndex = IntConstants.GetFlag(56508) To iLastId Step IntConstants.GetFlag(56512)
                                        ' A failed DeleteByUidl is only logged, and the loop goes
                                        ' on with the next id; it does not change bReturn or
                                        ' _LastStatus.
                                        If Not mailman.DeleteByUidl(Convert.ToString(alMessageIds(iIndex))) Then
                                            ReportRunner.jnJNRRLogFileUpdate(StringResources.GetString(265648) & Convert.ToString(alMessageIds(iIndex)))
                                        Else
                                            ReportRunner.jnJNRRLogFileUpdate(StringResources.GetString(265721) & Convert.ToString(alMessageIds(iIndex)))
                                        End If
                                    Next
                                    ReportRunner.jnJNRRLogFileUpdate(StringResources.GetString(265764))
                                Else
                                    ReportRunner.jnJNRRLogFileUpdate(StringResources.GetString(265835))
                                End If
                                ReportRunner.jnJNRRLogFileUpdate(StringResources.GetString(265916))
                                ' Clears the reference to the last message once the bundle has
                                ' been handled.
                                mail = Nothing
                            End If
                        End If
                    End If
                End If
            End If

            ' A failure inside the message loop jumps straight to these steps, skipping the
            ' deletion pass. They also run after the whole bundle has been handled, after a test
            ' connection, or after a failure that comes before the loop. Each step has its own Try, so an exception in
            ' one does not stop the next step or the release. Exceptions are only logged and do
            ' not change bReturn.
ReleaseMailman:
            Try
                ReportRunner.jnJNRRLogFileUpdate(StringResources.GetString(265961))
                ' In POP3, messages marked for deletion are removed when the session is ended
                ' normally, so this call is the step that makes the DeleteByUidl calls above take
                ' effect.
                mailman.Pop3EndSession()
            Catch excp As Exception
                ReportRunner.jnJNRRLogFileUpdate(StringResources.GetString(266000) & excp.Message)
            End Try

            Try
                ReportRunner.jnJNRRLogFileUpdate(StringResources.GetString(266091))
                ' The SMTP close runs whether or not any SMTP connection was opened through this
                ' MailMan during the run.
                mailman.CloseSmtpConnection()
            Catch excp As Exception
                ReportRunner.jnJNRRLogFileUpdate(StringResources.GetString(266128) & excp.Message)
            End Try

            ReportRunner.jnJNRRLogFileUpdate(StringResources.GetString(266219))
            ' The MailMan is disposed only after both session-closing steps, and the reference and
            ' the id list are then cleared so neither outlives the call.
            mailman.Dispose()
            mailman = Nothing
            ReportRunner.jnJNRRLogFileUpdate(StringResources.GetString(266244))
            alMessageIds = Nothing
            ReportRunner.jnJNRRLogFileUpdate(StringResources.GetString(266283))
        End If

        ' After a full, successful run bReturn still holds the VerifyPopLogin result, since the
        ' message loop assigns it only on its failure paths. Each failure branch and the
        ' empty-mailbox branch overwrite it with their own constant.
        Return bReturn
    End Function

End Class
