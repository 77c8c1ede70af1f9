Imports Singletons

Partial Public Class jnClassMailParseAndRun

    ''' <summary>
    ''' Handles one mail rule row. It sets up mailman from the row and runs two checks. It then
    ''' either stops (bTestConnectionOnly) or filters, copies, queues and optionally deletes the
    ''' fetched messages. The return value carries the result, and _LastStatus and _LastMessage
    ''' describe it.
    ''' </summary>
    Private Function kkParseMailIDPassword(ByVal drowEvent As DataRow, ByVal bTestConnectionOnly As Boolean) As Boolean
        Dim bReturn As Boolean = IntConstants.GetFlag(55944) <> 0
        ' Holds the ids of messages that passed the date and mask tests and were queued, for the
        ' deletion pass after the loop.
        Dim alMessageIds As ArrayList = InstanceHolder01812.Create()
        Dim mailman As Chilkat.MailMan = SelfHolder072.Create()

        ' If unlock fails, nothing else runs. The release steps at the end sit inside the Else, so
        ' they are skipped as well.
        _LastStatus = FrostedEmblem.Unlock(mailman, InstanceHolder1208.Current().gChilkatUnlockCode)
        If Not _LastStatus Then
            _LastMessage = StringResources.GetString(262301)
            bReturn = IntConstants.GetFlag(55948) <> 0
        Else
            SingletonHolder1313.Apply(mailman, SharedHolder0532.Format(Token132.ToText(SingletonHolder0742.GetValue(drowEvent, StringResources.GetString(217497)))))
            ' Field 236167 is read three times from the row. It is applied only when both
            ' comparisons pass.
            If SelfHolder0193.Compare(Token132.ToText(SingletonHolder0742.GetValue(drowEvent, StringResources.GetString(236167))), StringResources.GetString(5832), IntConstants.GetFlag(55952) <> 0) <> IntConstants.GetFlag(55956) And SelfHolder0193.Compare(Token132.ToText(SingletonHolder0742.GetValue(drowEvent, StringResources.GetString(236167))), "", IntConstants.GetFlag(55960) <> 0) <> IntConstants.GetFlag(55964) Then
                SingletonHolder0543.Apply(mailman, InstanceHolder0587.Convert(Token132.ToText(SingletonHolder0742.GetValue(drowEvent, StringResources.GetString(236167)))))
            End If
            SharedHolder0233.Apply(mailman, Token132.ToText(SingletonHolder0742.GetValue(drowEvent, StringResources.GetString(236062))))
            SelfReferenceHolder70.Log(InstanceHolder06410.Build(StringResources.GetString(262350), Marker0612.GetText(mailman)))
            MailSettingHolder.Apply(mailman, Token132.ToText(SingletonHolder0742.GetValue(drowEvent, StringResources.GetString(236083))))

            Dim sLogin As String = ConnectionStringFormatter.Format(Token132.ToText(SingletonHolder0742.GetValue(drowEvent, StringResources.GetString(236096))), "")
            InstanceHolder08013.Apply(mailman, sLogin)
            SelfReferenceHolder70.Log(StringResources.GetString(262415))

            ' The second call runs only after the first succeeds. Either failure stores the
            ' mailman's text in _LastMessage and skips all message handling.
            bReturn = InstanceHolder02718.Run(mailman)
            If Not bReturn Then
                SelfReferenceHolder70.Log(InstanceHolder06410.Build(StringResources.GetString(262490), InstanceHolder10112.GetText(mailman)))
                _LastStatus = IntConstants.GetFlag(55968) <> 0
                _LastMessage = InstanceHolder10112.GetText(mailman)
            Else
                SelfReferenceHolder70.Log(StringResources.GetString(262615))
                bReturn = Marker0702.Run(mailman)
                If Not bReturn Then
                    SelfReferenceHolder70.Log(InstanceHolder06410.Build(StringResources.GetString(262712), InstanceHolder10112.GetText(mailman)))
                    _LastStatus = IntConstants.GetFlag(55972) <> 0
                    _LastMessage = InstanceHolder10112.GetText(mailman)
                Else
                    _LastStatus = IntConstants.GetFlag(55976) <> 0
                    _LastMessage = ""
                    SelfReferenceHolder70.Log(StringResources.GetString(262846))
                    ' In test mode the run ends once both calls have succeeded. Nothing is
                    ' counted, fetched, copied or deleted, and the template list box is updated.
                    If bTestConnectionOnly Then
                        Sentinel70.Apply(InstanceHolder02416.Resolve(InstanceHolder01710.Resolve(InstanceHolder00315.GetTemplateListBox())), IntConstants.GetFlag(55980) <> 0)
                    Else
                        SelfReferenceHolder70.Log(StringResources.GetString(262955))
                        ' The count is tested against a flag value before it is tested against
                        ' zero. That first branch is handled like the other failures, with the
                        ' reason taken from the mailman. A zero count is logged separately and
                        ' gets its own message.
                        Dim iMessageCount As Integer = Holder142.GetCount(mailman)
                        If iMessageCount = IntConstants.GetFlag(55984) Then
                            SelfReferenceHolder70.Log(InstanceHolder06410.Build(StringResources.GetString(263022), InstanceHolder10112.GetText(mailman)))
                            _LastStatus = IntConstants.GetFlag(55988) <> 0
                            _LastMessage = InstanceHolder10112.GetText(mailman)
                            bReturn = IntConstants.GetFlag(55992) <> 0
                        ElseIf iMessageCount = 0 Then
                            SelfReferenceHolder70.Log(StringResources.GetString(263081))
                            _LastStatus = IntConstants.GetFlag(55996) <> 0
                            _LastMessage = StringResources.GetString(263269)
                            bReturn = IntConstants.GetFlag(56000) <> 0
                        Else
                            ' A missing bundle is treated as a failure, and the reason is taken
                            ' from the mailman.
                            Dim bundle As Chilkat.EmailBundle = PrintSpooler.Fetch(mailman)
                            If bundle Is Nothing Then
                                SelfReferenceHolder70.Log(InstanceHolder06410.Build(StringResources.GetString(263316), InstanceHolder10112.GetText(mailman)))
                                _LastStatus = IntConstants.GetFlag(56004) <> 0
                                _LastMessage = InstanceHolder10112.GetText(mailman)
                                bReturn = IntConstants.GetFlag(56008) <> 0
                            Else
                                SelfReferenceHolder70.Log(StringResources.GetString(263381))
                                Dim iIndex As Integer
                                Dim mail As Chilkat.Email
                                Dim iLast As Integer = InstanceHolder0328.GetCount(bundle) - IntConstants.GetFlag(56012)
                                For iIndex = IntConstants.GetFlag(56016) To iLast Step IntConstants.GetFlag(56496)
                                    mail = InstanceHolder0808.GetItem(bundle, iIndex)
                                    ' The masks depend only on drowEvent, so every message in the
                                    ' bundle is tested against the same three masks.
                                    Dim sFromMask As String = SelfHolder0773.FormatValues(Token132.ToText(SingletonHolder0742.GetValue(drowEvent, StringResources.GetString(236215))))
                                    Dim sToMask As String = SelfHolder0773.FormatValues(Token132.ToText(SingletonHolder0742.GetValue(drowEvent, StringResources.GetString(236262))))
                                    Dim sCCMask As String = SelfHolder0773.FormatValues(Token132.ToText(SingletonHolder0742.GetValue(drowEvent, StringResources.GetString(236301))))
                                    Dim bFromMatch As Boolean = IntConstants.GetFlag(56020) <> 0
                                    Dim bToMatch As Boolean = IntConstants.GetFlag(56024) <> 0
                                    Dim bCCMatch As Boolean = IntConstants.GetFlag(56028) <> 0
                                    Dim sValue As String = ""

                                    ' Messages that fail this test against the rule's last run
                                    ' time are logged in the Else below and skipped. Their id is
                                    ' not recorded, so they are neither copied nor deleted.
                                    If InstanceHolder12311.Compare(MailDateHolder.GetValue(mail), _CurrentMailRuleLastRunDateTime) > IntConstants.GetFlag(56032) Then
                                        ' dtSaveLastDateTime moves forward before the mask tests
                                        ' run. A message that passes the date test but then fails
                                        ' the masks still advances the saved date. The field
                                        ' belongs to the class and is not reset in this method.
                                        If InstanceHolder12311.Compare(MailDateHolder.GetValue(mail), dtSaveLastDateTime) > IntConstants.GetFlag(56036) Then
                                            dtSaveLastDateTime = MailDateHolder.GetValue(mail)
                                        End If

                                        ' Log lines are built as arrays of parts and joined. The
                                        ' array size comes from a flag, so the index flags must
                                        ' stay within it.
                                        Dim asDebugMessage(IntConstants.GetFlag(56040) - 1) As String
                                        asDebugMessage(IntConstants.GetFlag(56044)) = StringResources.GetString(263456)
                                        asDebugMessage(IntConstants.GetFlag(56048)) = InstanceHolder05317.GetText(mail)
                                        asDebugMessage(IntConstants.GetFlag(56052)) = StringResources.GetString(263501)
                                        asDebugMessage(IntConstants.GetFlag(56056)) = SelfHolder0773.FormatValues(DriftwoodSlot.GetLocation(InstanceHolder0806.GetText(mail)))
                                        asDebugMessage(IntConstants.GetFlag(56060)) = StringResources.GetString(26850)
                                        SelfReferenceHolder70.Log(SharedHolder107.Join(asDebugMessage))

                                        ' A non-empty mask sets its flag from the message. An
                                        ' empty mask takes its flag from the rule mode in field
                                        ' 236184 instead.
                                        If SelfHolder0193.Compare(sFromMask, "", IntConstants.GetFlag(56064) <> 0) <> 0 Then
                                            If Sentinel85.AreEqual(ZipArchive.GetText(mail), sFromMask) Then
                                                bFromMatch = IntConstants.GetFlag(56068) <> 0
                                            End If
                                        ElseIf SelfHolder0193.Compare(Marker0202.GetTypeName(SelfHolder0773.FormatValues(Token132.ToText(SingletonHolder0742.GetValue(drowEvent, StringResources.GetString(236184))))), StringResources.GetString(263514), IntConstants.GetFlag(56072) <> 0) = 0 Then
                                            bFromMatch = IntConstants.GetFlag(56076) <> 0
                                        End If

                                        If SelfHolder0193.Compare(sToMask, "", IntConstants.GetFlag(56080) <> 0) <> 0 Then
                                            ' The To text is converted only when Check(mail) is
                                            ' true. The slot code below repeats this same choice.
                                            If InstanceHolder07018.Check(mail) Then
                                                sValue = SelfHolder0773.FormatValues(InstanceHolder00420.Convert(Me, InstanceHolder10814.GetText(mail)))
                                            Else
                                                sValue = SelfHolder0773.FormatValues(InstanceHolder10814.GetText(mail))
                                            End If
                                            If Sentinel85.AreEqual(sValue, sToMask) Then
                                                bToMatch = IntConstants.GetFlag(56084) <> 0
                                            End If
                                        ElseIf SelfHolder0193.Compare(Marker0202.GetTypeName(SelfHolder0773.FormatValues(Token132.ToText(SingletonHolder0742.GetValue(drowEvent, StringResources.GetString(236184))))), StringResources.GetString(263514), IntConstants.GetFlag(56088) <> 0) = 0 Then
                                            bToMatch = IntConstants.GetFlag(56092) <> 0
                                        End If

                                        If SelfHolder0193.Compare(sCCMask, "", IntConstants.GetFlag(56096) <> 0) <> 0 Then
                                            If Sentinel85.AreEqual(InstanceHolder05317.GetText(mail), sCCMask) Then
                                                bCCMatch = IntConstants.GetFlag(56100) <> 0
                                            End If
                                        ElseIf SelfHolder0193.Compare(Marker0202.GetTypeName(SelfHolder0773.FormatValues(Token132.ToText(SingletonHolder0742.GetValue(drowEvent, StringResources.GetString(236184))))), StringResources.GetString(263514), IntConstants.GetFlag(56104) <> 0) = 0 Then
                                            bCCMatch = IntConstants.GetFlag(56108) <> 0
                                        End If

                                        ' When the mode equals resource 263514, all three flags
                                        ' must be set. In any other mode one set flag is enough.
                                        ' Either kind of failure logs the message and skips it.
                                        If SelfHolder0193.Compare(Marker0202.GetTypeName(SelfHolder0773.FormatValues(Token132.ToText(SingletonHolder0742.GetValue(drowEvent, StringResources.GetString(236184))))), StringResources.GetString(263514), IntConstants.GetFlag(56112) <> 0) = 0 Then
                                            If Not (bFromMatch And bToMatch And bCCMatch) Then
                                                Dim asNoMatchAll(IntConstants.GetFlag(56116) - 1) As String
                                                asNoMatchAll(IntConstants.GetFlag(56120)) = StringResources.GetString(263553)
                                                asNoMatchAll(IntConstants.GetFlag(56124)) = InstanceHolder05317.GetText(mail)
                                                asNoMatchAll(IntConstants.GetFlag(56128)) = StringResources.GetString(26845)
                                                asNoMatchAll(IntConstants.GetFlag(56132)) = SelfHolder0773.FormatValues(DriftwoodSlot.GetLocation(InstanceHolder0806.GetText(mail)))
                                                asNoMatchAll(IntConstants.GetFlag(56136)) = StringResources.GetString(26850)
                                                SelfReferenceHolder70.Log(SharedHolder107.Join(asNoMatchAll))
                                                Continue For
                                            End If
                                        ElseIf Not (bFromMatch Or bToMatch Or bCCMatch) Then
                                            Dim asNoMatchAny(IntConstants.GetFlag(56140) - 1) As String
                                            asNoMatchAny(IntConstants.GetFlag(56144)) = StringResources.GetString(263711)
                                            asNoMatchAny(IntConstants.GetFlag(56148)) = InstanceHolder05317.GetText(mail)
                                            asNoMatchAny(IntConstants.GetFlag(56152)) = StringResources.GetString(26845)
                                            asNoMatchAny(IntConstants.GetFlag(56156)) = SelfHolder0773.FormatValues(DriftwoodSlot.GetLocation(InstanceHolder0806.GetText(mail)))
                                            asNoMatchAny(IntConstants.GetFlag(56160)) = StringResources.GetString(26850)
                                            SelfReferenceHolder70.Log(SharedHolder107.Join(asNoMatchAny))
                                            Continue For
                                        End If
                                    Else
                                        Dim asOldMessage(IntConstants.GetFlag(56164) - 1) As String
                                        asOldMessage(IntConstants.GetFlag(56168)) = StringResources.GetString(263867)
                                        asOldMessage(IntConstants.GetFlag(56172)) = InstanceHolder05317.GetText(mail)
                                        asOldMessage(IntConstants.GetFlag(56176)) = StringResources.GetString(26845)
                                        asOldMessage(IntConstants.GetFlag(56180)) = SelfHolder0773.FormatValues(DriftwoodSlot.GetLocation(InstanceHolder0806.GetText(mail)))
                                        asOldMessage(IntConstants.GetFlag(56184)) = StringResources.GetString(26850)
                                        SelfReferenceHolder70.Log(SharedHolder107.Join(asOldMessage))
                                        Continue For
                                    End If

                                    SelfReferenceHolder70.Log(StringResources.GetString(8566))
                                    SelfReferenceHolder70.Log(StringResources.GetString(263999))
                                    Dim asMatchMessage(IntConstants.GetFlag(56188) - 1) As String
                                    asMatchMessage(IntConstants.GetFlag(56192)) = StringResources.GetString(264271)
                                    asMatchMessage(IntConstants.GetFlag(56196)) = InstanceHolder05317.GetText(mail)
                                    asMatchMessage(IntConstants.GetFlag(56200)) = StringResources.GetString(26845)
                                    asMatchMessage(IntConstants.GetFlag(56204)) = SelfHolder0773.FormatValues(DriftwoodSlot.GetLocation(InstanceHolder0806.GetText(mail)))
                                    asMatchMessage(IntConstants.GetFlag(56208)) = StringResources.GetString(26850)
                                    SelfReferenceHolder70.Log(SharedHolder107.Join(asMatchMessage))
                                    ' The id is recorded only after the message has been queued. A
                                    ' message that ends the slot loop with bSaved still false is not
                                    ' added to alMessageIds, so the deletion pass leaves it.

                                    Dim bSaved As Boolean = IntConstants.GetFlag(56212) <> 0
                                    Dim sTempFolder As String = InstanceHolder1208.Current().gTempFolderUnique
                                    Dim sSeparator As String = StringResources.GetString(6679)
                                    Dim sTempFile As String
                                    Dim bHasValue As Boolean
                                    ' The GUID gives each matched message its own temp file name,
                                    ' so files from one run do not overwrite each other.
                                    Dim guidFile As System.Guid = InstanceHolder02719.NewId()
                                    sTempFile = SingletonHolder13914.AppendMessage(sTempFolder, sSeparator, guidFile.ToString(), StringResources.GetString(4030))

                                    ' A failure here ends the whole method before later messages
                                    ' and before the deletion pass. _LastMessage names field
                                    ' 236340 and the temp path.
                                    If Not Holder1162.Run(SelfHolder0773.FormatValues(Token132.ToText(SingletonHolder0742.GetValue(drowEvent, StringResources.GetString(236340)))), sTempFile) Then
                                        _LastStatus = IntConstants.GetFlag(56216) <> 0
                                        ' The raw field is used here rather than the formatted one
                                        ' passed to Holder1162.Run above.
                                        _LastMessage = SingletonHolder13914.AppendMessage(StringResources.GetString(264320), Token132.ToText(SingletonHolder0742.GetValue(drowEvent, StringResources.GetString(236340))), StringResources.GetString(10743), sTempFile)
                                        SelfReferenceHolder70.Log(_LastMessage)
                                        bReturn = IntConstants.GetFlag(56220) <> 0
                                        GoTo ReleaseMailman
                                    End If

                                    SelfReferenceHolder70.Log(StringResources.GetString(264349))
                                    SelfReferenceHolder70.Log(InstanceHolder06410.Build(StringResources.GetString(264479), sTempFile))
                                    bHasValue = IntConstants.GetFlag(56224) <> 0
                                    Dim iSlot As Integer = IntConstants.GetFlag(56228)
                                    Do
                                        sValue = ""
                                        ' Both values are reset for every slot. Text from an
                                        ' earlier slot therefore never reaches this slot's copy.
                                        bHasValue = IntConstants.GetFlag(56232) <> 0
                                        ' Each per-slot field name is a resource prefix with the
                                        ' slot number appended. Every slot number the loop visits
                                        ' must have its fields in drowEvent under that naming.
                                        Dim sSlotType As String = Marker0202.GetTypeName(SelfHolder0773.FormatValues(Token132.ToText(SingletonHolder0742.GetValue(drowEvent, InstanceHolder06410.Build(StringResources.GetString(264534), SingletonHolder0122.Format(iSlot))))))

                                        ' Three slot types are handled. Any other type leaves
                                        ' sValue empty and bHasValue at its reset value, and the
                                        ' Else branch below runs for it.
                                        If SelfHolder0193.Compare(sSlotType, Marker0202.GetTypeByName(StringResources.GetString(240480)), IntConstants.GetFlag(56236) <> 0) = 0 Then
                                            ' This is the same conversion as in the To mask test
                                            ' above. Changing one without the other makes the slot
                                            ' value differ from the text that was matched.
                                            If InstanceHolder07018.Check(mail) Then
                                                sValue = SelfHolder0773.FormatValues(InstanceHolder00420.Convert(Me, InstanceHolder10814.GetText(mail)))
                                            Else
                                                sValue = SelfHolder0773.FormatValues(InstanceHolder10814.GetText(mail))
                                            End If
                                            ' bHasValue changes only when one of the two
                                            ' transforms, from fields 264569 and 264616, is
                                            ' configured for this slot.
                                            If SelfHolder0193.Compare(SelfHolder0773.FormatValues(Token132.ToText(SingletonHolder0742.GetValue(drowEvent, InstanceHolder06410.Build(StringResources.GetString(264569), SingletonHolder0122.Format(iSlot))))), "", IntConstants.GetFlag(56240) <> 0) <> 0 Then
                                                sValue = SelfHolder0773.FormatValues(BitmapCodec.Convert(sValue, IntConstants.GetFlag(56244), SelfHolder0773.FormatValues(Token132.ToText(SingletonHolder0742.GetValue(drowEvent, InstanceHolder06410.Build(StringResources.GetString(264569), SingletonHolder0122.Format(iSlot)))))))
                                                bHasValue = IntConstants.GetFlag(56248) <> 0
                                            End If
                                            If SelfHolder0193.Compare(SelfHolder0773.FormatValues(Token132.ToText(SingletonHolder0742.GetValue(drowEvent, InstanceHolder06410.Build(StringResources.GetString(264616), SingletonHolder0122.Format(iSlot))))), "", IntConstants.GetFlag(56252) <> 0) <> 0 Then
                                                sValue = SelfHolder0773.FormatValues(BitmapCodec.Convert(sValue, IntConstants.GetFlag(56256), SelfHolder0773.FormatValues(Token132.ToText(SingletonHolder0742.GetValue(drowEvent, InstanceHolder06410.Build(StringResources.GetString(264616), SingletonHolder0122.Format(iSlot)))))))
                                                bHasValue = IntConstants.GetFlag(56260) <> 0
                                            End If
                                        ElseIf SelfHolder0193.Compare(sSlotType, Marker0202.GetTypeByName(StringResources.GetString(116258)), IntConstants.GetFlag(56264) <> 0) = 0 Then
                                            ' This type starts from the location taken from the
                                            ' same mail text that the log lines print, then
                                            ' applies the same two optional transforms.
                                            sValue = DriftwoodSlot.GetLocation(InstanceHolder05317.GetText(mail))
                                            If SelfHolder0193.Compare(SelfHolder0773.FormatValues(Token132.ToText(SingletonHolder0742.GetValue(drowEvent, InstanceHolder06410.Build(StringResources.GetString(264569), SingletonHolder0122.Format(iSlot))))), "", IntConstants.GetFlag(56268) <> 0) <> 0 Then
                                                sValue = SelfHolder0773.FormatValues(BitmapCodec.Convert(sValue, IntConstants.GetFlag(56272), SelfHolder0773.FormatValues(Token132.ToText(SingletonHolder0742.GetValue(drowEvent, InstanceHolder06410.Build(StringResources.GetString(264569), SingletonHolder0122.Format(iSlot)))))))
                                                bHasValue = IntConstants.GetFlag(56276) <> 0
                                            End If
                                            If SelfHolder0193.Compare(SelfHolder0773.FormatValues(Token132.ToText(SingletonHolder0742.GetValue(drowEvent, InstanceHolder06410.Build(StringResources.GetString(264616), SingletonHolder0122.Format(iSlot))))), "", IntConstants.GetFlag(56280) <> 0) <> 0 Then
                                                sValue = SelfHolder0773.FormatValues(BitmapCodec.Convert(sValue, IntConstants.GetFlag(56284), SelfHolder0773.FormatValues(Token132.ToText(SingletonHolder0742.GetValue(drowEvent, InstanceHolder06410.Build(StringResources.GetString(264616), SingletonHolder0122.Format(iSlot)))))))
                                                bHasValue = IntConstants.GetFlag(56288) <> 0
                                            End If
                                        ElseIf SelfHolder0193.Compare(sSlotType, Marker0202.GetTypeByName(StringResources.GetString(240495)), IntConstants.GetFlag(56292) <> 0) = 0 Then
                                            ' For this type, field 264616 is the value itself
                                            ' rather than a transform.
                                            sValue = SelfHolder0773.FormatValues(Token132.ToText(SingletonHolder0742.GetValue(drowEvent, InstanceHolder06410.Build(StringResources.GetString(264616), SingletonHolder0122.Format(iSlot)))))
                                            bHasValue = IntConstants.GetFlag(56296) <> 0
                                        End If

                                        If SelfHolder0193.Compare(sValue, "", IntConstants.GetFlag(56300) <> 0) <> IntConstants.GetFlag(56304) And bHasValue Then
                                            Dim iTry As Integer = IntConstants.GetFlag(56308)
                                            ' After each failed try, AudioContext.Increment runs
                                            ' before the next try. When iTry reaches the limit,
                                            ' the whole method fails with the temp file and the
                                            ' value in _LastMessage. No later message is handled
                                            ' and the deletion pass does not run.
                                            While iTry < IntConstants.GetFlag(56392)
                                                Dim asCopyMessage(IntConstants.GetFlag(56312) - 1) As String
                                                asCopyMessage(IntConstants.GetFlag(56316)) = StringResources.GetString(264661)
                                                asCopyMessage(IntConstants.GetFlag(56320)) = SelfHolder0773.FormatValues(Token132.ToText(SingletonHolder0742.GetValue(drowEvent, InstanceHolder06410.Build(StringResources.GetString(264730), SingletonHolder0122.Format(iSlot)))))
                                                asCopyMessage(IntConstants.GetFlag(56324)) = StringResources.GetString(264759)
                                                asCopyMessage(IntConstants.GetFlag(56328)) = SelfHolder0773.FormatValues(Token132.ToText(SingletonHolder0742.GetValue(drowEvent, InstanceHolder06410.Build(StringResources.GetString(264766), SingletonHolder0122.Format(iSlot)))))
                                                asCopyMessage(IntConstants.GetFlag(56332)) = StringResources.GetString(264759)
                                                asCopyMessage(IntConstants.GetFlag(56336)) = sValue
                                                SelfReferenceHolder70.Log(SharedHolder107.Join(asCopyMessage))
                                                If InstanceHolder09515.Run(sTempFile, SelfHolder0773.FormatValues(Token132.ToText(SingletonHolder0742.GetValue(drowEvent, InstanceHolder06410.Build(StringResources.GetString(264730), SingletonHolder0122.Format(iSlot))))), SelfHolder0773.FormatValues(Token132.ToText(SingletonHolder0742.GetValue(drowEvent, InstanceHolder06410.Build(StringResources.GetString(264766), SingletonHolder0122.Format(iSlot))))), sValue) Then
                                                    bSaved = IntConstants.GetFlag(56340) <> 0
                                                    ' When field 238307 differs from resource 4016, one
                                                    ' successful copy ends the retries. Otherwise the
                                                    ' file is also sent using ZipArchive.GetText(mail),
                                                    ' the same text the From mask is tested against.
                                                    If SelfHolder0193.Compare(SelfHolder0773.FormatValues(Token132.ToText(SingletonHolder0742.GetValue(drowEvent, StringResources.GetString(238307)))), StringResources.GetString(4016), IntConstants.GetFlag(56344) <> 0) <> 0 Then
                                                        Exit While
                                                    End If
                                                    SelfReferenceHolder70.Log(SingletonHolder13914.AppendMessage(StringResources.GetString(264661), SelfHolder0773.FormatValues(Token132.ToText(SingletonHolder0742.GetValue(drowEvent, InstanceHolder06410.Build(StringResources.GetString(264730), SingletonHolder0122.Format(iSlot))))), StringResources.GetString(264793), ZipArchive.GetText(mail)))
                                                    ' If this second call fails, the loop goes round
                                                    ' again and repeats the first call too. The slot
                                                    ' target can therefore receive the same file on more
                                                    ' than one try.
                                                    If InstanceHolder09515.Run(sTempFile, SelfHolder0773.FormatValues(Token132.ToText(SingletonHolder0742.GetValue(drowEvent, InstanceHolder06410.Build(StringResources.GetString(264730), SingletonHolder0122.Format(iSlot))))), StringResources.GetString(212367), ZipArchive.GetText(mail)) Then
                                                        Exit While
                                                    End If
                                                End If
                                                AudioContext.Increment(IntConstants.GetFloat(56348))
                                                iTry += IntConstants.GetFlag(56352)
                                                If iTry = IntConstants.GetFlag(56356) Then
                                                    bReturn = IntConstants.GetFlag(56360) <> 0
                                                    _LastStatus = IntConstants.GetFlag(56364) <> 0
                                                    Dim asCopyFailed(IntConstants.GetFlag(56368) - 1) As String
                                                    asCopyFailed(IntConstants.GetFlag(56372)) = StringResources.GetString(264836)
                                                    asCopyFailed(IntConstants.GetFlag(56376)) = sTempFile
                                                    asCopyFailed(IntConstants.GetFlag(56380)) = StringResources.GetString(264897)
                                                    asCopyFailed(IntConstants.GetFlag(56384)) = sValue
                                                    asCopyFailed(IntConstants.GetFlag(56388)) = StringResources.GetString(26850)
                                                    _LastMessage = SharedHolder107.Join(asCopyFailed)
                                                    GoTo ReleaseMailman
                                                End If
                                            End While
                                        Else
                                            SelfReferenceHolder70.Log(StringResources.GetString(264940))
                                            Dim iSendTry As Integer = IntConstants.GetFlag(56396)
                                            While iSendTry < IntConstants.GetFlag(56452)
                                                ' This branch uses the same 238307 test as the copy
                                                ' loop. When the test fails, the branch exits at
                                                ' once and bSaved keeps its value.
                                                If SelfHolder0193.Compare(SelfHolder0773.FormatValues(Token132.ToText(SingletonHolder0742.GetValue(drowEvent, StringResources.GetString(238307)))), StringResources.GetString(4016), IntConstants.GetFlag(56400) <> 0) = 0 Then
                                                    SelfReferenceHolder70.Log(StringResources.GetString(265009))
                                                    SelfReferenceHolder70.Log(InstanceHolder06410.Build(StringResources.GetString(265068), ZipArchive.GetText(mail)))
                                                    If InstanceHolder09515.Run(sTempFile, StringResources.GetString(4016), StringResources.GetString(212367), ZipArchive.GetText(mail)) Then
                                                        bSaved = IntConstants.GetFlag(56404) <> 0
                                                        Exit While
                                                    End If
                                                Else
                                                    SelfReferenceHolder70.Log(StringResources.GetString(265181))
                                                    Exit While
                                                End If
                                                AudioContext.Increment(IntConstants.GetFloat(56408))
                                                iSendTry += IntConstants.GetFlag(56412)
                                                ' A send that keeps failing ends the method in the
                                                ' same way as the copy loop above. Any files and ids
                                                ' gathered for earlier messages are left as they
                                                ' are.
                                                If iSendTry = IntConstants.GetFlag(56416) Then
                                                    bReturn = IntConstants.GetFlag(56420) <> 0
                                                    _LastStatus = IntConstants.GetFlag(56424) <> 0
                                                    Dim asSendFailed(IntConstants.GetFlag(56428) - 1) As String
                                                    asSendFailed(IntConstants.GetFlag(56432)) = StringResources.GetString(264836)
                                                    asSendFailed(IntConstants.GetFlag(56436)) = sTempFile
                                                    asSendFailed(IntConstants.GetFlag(56440)) = StringResources.GetString(264897)
                                                    asSendFailed(IntConstants.GetFlag(56444)) = sValue
                                                    asSendFailed(IntConstants.GetFlag(56448)) = StringResources.GetString(26850)
                                                    _LastMessage = SharedHolder107.Join(asSendFailed)
                                                    GoTo ReleaseMailman
                                                End If
                                            End While
                                        End If
                                        iSlot += IntConstants.GetFlag(56456)
                                    Loop While iSlot <= IntConstants.GetFlag(56460)

                                    ' Only a message whose file was sent for at least one slot is
                                    ' passed to _EventServerInputQueue.
                                    If bSaved Then
                                        SelfReferenceHolder70.Log(InstanceHolder06410.Build(StringResources.GetString(265234), InstanceHolder0473.GetText(sTempFile)))
                                        ' A queue failure ends the method in the same way as the
                                        ' copy failures, so no message from this run is deleted.
                                        If Not SingletonHolder0299.Run(sTempFile, Holder1332.BuildPath(_EventServerInputQueue, StringResources.GetString(6679), InstanceHolder0473.GetText(sTempFile))) Then
                                            _LastStatus = IntConstants.GetFlag(56464) <> 0
                                            Dim asQueueFailed(IntConstants.GetFlag(56468) - 1) As String
                                            asQueueFailed(IntConstants.GetFlag(56472)) = StringResources.GetString(265309)
                                            asQueueFailed(IntConstants.GetFlag(56476)) = sTempFile
                                            asQueueFailed(IntConstants.GetFlag(56480)) = StringResources.GetString(265376)
                                            asQueueFailed(IntConstants.GetFlag(56484)) = _EventServerInputQueue
                                            asQueueFailed(IntConstants.GetFlag(56488)) = StringResources.GetString(26850)
                                            _LastMessage = SharedHolder107.Join(asQueueFailed)
                                            bReturn = IntConstants.GetFlag(56492) <> 0
                                            GoTo ReleaseMailman
                                        End If
                                        InstanceHolder1337.Add(alMessageIds, SelfHolder0773.FormatValues(DriftwoodSlot.GetLocation(InstanceHolder0806.GetText(mail))))
                                        SelfReferenceHolder70.Log(StringResources.GetString(263999))
                                        SelfReferenceHolder70.Log(StringResources.GetString(8566))
                                    Else
                                        ' When no slot produced a copy, the message is logged as
                                        ' unsaved and not queued. Its id is not in alMessageIds.
                                        SelfReferenceHolder70.Log(StringResources.GetString(265389))
                                        SelfReferenceHolder70.Log(StringResources.GetString(263999))
                                        SelfReferenceHolder70.Log(StringResources.GetString(8566))
                                    End If
                                Next

                                ' Deletion happens only when field 238352 equals resource 4016,
                                ' and only after every message has been handled. A failed delete
                                ' is logged and does not change bReturn.
                                If SelfHolder0193.Compare(SelfHolder0773.FormatValues(Token132.ToText(SingletonHolder0742.GetValue(drowEvent, StringResources.GetString(238352)))), StringResources.GetString(4016), IntConstants.GetFlag(56500) <> 0) = 0 Then
                                    SelfReferenceHolder70.Log(StringResources.GetString(265585))
                                    Dim iLastId As Integer = SelfHolder136.Count2(alMessageIds) - IntConstants.GetFlag(56504)
                                    For iIndex = IntConstants.GetFlag(56508) To iLastId Step IntConstants.GetFlag(56512)
                                        ' Ids are deleted in the order the messages matched.
                                        If Not InstanceHolder1254.Run(mailman, Token132.ToText(SingletonHolder1388.GetItem(alMessageIds, iIndex))) Then
                                            SelfReferenceHolder70.Log(InstanceHolder06410.Build(StringResources.GetString(265648), Token132.ToText(SingletonHolder1388.GetItem(alMessageIds, iIndex))))
                                        Else
                                            SelfReferenceHolder70.Log(InstanceHolder06410.Build(StringResources.GetString(265721), Token132.ToText(SingletonHolder1388.GetItem(alMessageIds, iIndex))))
                                        End If
                                    Next
                                    SelfReferenceHolder70.Log(StringResources.GetString(265764))
                                Else
                                    SelfReferenceHolder70.Log(StringResources.GetString(265835))
                                End If
                                SelfReferenceHolder70.Log(StringResources.GetString(265916))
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
                SelfReferenceHolder70.Log(StringResources.GetString(265961))
                DuneSlot.Run(mailman)
            Catch excp As Exception
                SelfReferenceHolder70.Log(InstanceHolder06410.Build(StringResources.GetString(266000), Bryony.GetMessage(excp)))
            End Try

            Try
                SelfReferenceHolder70.Log(StringResources.GetString(266091))
                InstanceHolder0433.Run(mailman)
            Catch excp As Exception
                SelfReferenceHolder70.Log(InstanceHolder06410.Build(StringResources.GetString(266128), Bryony.GetMessage(excp)))
            End Try

            SelfReferenceHolder70.Log(StringResources.GetString(266219))
            ' The release comes after the two steps above, because both of them use mailman.
            InstanceHolder14121.Release(mailman)
            mailman = Nothing
            SelfReferenceHolder70.Log(StringResources.GetString(266244))
            alMessageIds = Nothing
            SelfReferenceHolder70.Log(StringResources.GetString(266283))
        End If

        Return bReturn
    End Function

End Class
