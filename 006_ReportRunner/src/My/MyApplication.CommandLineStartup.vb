Imports Singletons

Namespace My

    Partial Friend Class MyApplication

        ''' <summary>
        ''' Chooses a start-up mode from the command line and sets the product names and global
        ''' flags for that mode. The mode tests run in a fixed order, and every matching branch ends
        ''' with Exit Sub, so only the first match runs. gLicenseCanRunBatchesOrViewReports at the
        ''' end is set only when no branch matched, or after the outer handler reported an
        ''' exception.
        ''' </summary>
        Private Sub jnInitialize_Application_And_Set_All_Licensing(ByVal strCommandLine As String)
            ' Declared at method level rather than inside the activation loop, so it keeps its
            ' value between loop passes. When the stored date string fails its check, the same-day
            ' comparison uses the previous value, or the default Date on the first pass.
            Dim datLicenseDate As Date
            ' The template list box choice is read and turned into a replacement command line only
            ' when the formatted command line compares equal to an empty string. Any other command
            ' line skips this block and goes straight to the dispatch.
            If SelfHolder0193.Compare(SelfHolder0773.FormatValues(strCommandLine), "", IntConstants.GetFlag(0) <> 0) = 0 Then
                Dim result As DialogResult = SingletonHolder66.Apply(InstanceHolder02411.Apply(InstanceHolder00315.GetTemplateListBox()))
                ' The selected item is converted to text once here and then matched against five
                ' resource strings in turn.
                Dim strReturn As String = Token132.ToText(StaticHolder083.Apply(InstanceHolder02411.Apply(InstanceHolder00315.GetTemplateListBox())))
                ' Select Case True runs only the first case whose comparison is true. Each
                ' replacement value is one of the resources the dispatch below tests for, so an
                ' empty command line is routed as if that mode had been passed.
                Select Case True
                    Case SelfHolder0193.Compare(strReturn, StringResources.GetString(1), IntConstants.GetFlag(4) <> 0) = 0
                        strCommandLine = StringResources.GetString(12)
                    Case SelfHolder0193.Compare(strReturn, StringResources.GetString(69), IntConstants.GetFlag(8) <> 0) = 0
                        strCommandLine = StringResources.GetString(82)
                    Case SelfHolder0193.Compare(strReturn, StringResources.GetString(141), IntConstants.GetFlag(12) <> 0) = 0
                        strCommandLine = StringResources.GetString(162)
                    Case SelfHolder0193.Compare(strReturn, StringResources.GetString(229), IntConstants.GetFlag(16) <> 0) = 0
                        strCommandLine = StringResources.GetString(256)
                    Case SelfHolder0193.Compare(strReturn, StringResources.GetString(313), IntConstants.GetFlag(20) <> 0) = 0
                        strCommandLine = StringResources.GetString(322)
                    ' Uses the same resource as the last case, so that choice and any unmatched
                    ' choice end up with the same command line.
                    Case Else
                        strCommandLine = StringResources.GetString(322)
                End Select
                ' The list items are disposed and then the control is passed Nothing, after the
                ' choice has been read from it.
                Marker030.DisposeList(InstanceHolder02411.Apply(InstanceHolder00315.GetTemplateListBox()))
                StaticHolder003.Apply(InstanceHolder00315.GetTemplateListBox(), Nothing)
            End If
            ' An exception raised anywhere in the dispatch is caught by the handler at the end.
            ' That handler reports it and lets execution fall through to the final assignment.
            Try
                ' This branch only sets the names and the command-line flag, then calls
                ' InstanceHolder01713 with the current instance. It leaves without any licensing
                ' work.
                If Sentinel85.AreEqual(strCommandLine, StringResources.GetString(322)) Then
                    gProductName = StringResources.GetString(383)
                    gProductShortName = StringResources.GetString(428)
                    gbRunningCommandLine = IntConstants.GetFlag(24) <> 0
                    InstanceHolder01713.Apply(InstanceHolder1208.Current())
                    Exit Sub
                End If

                ' And and Or do not short-circuit in Visual Basic, so all three tests run every
                ' time. The branch is taken when the first test holds and either of the other two
                ' holds.
                If Sentinel85.AreEqual(strCommandLine, StringResources.GetString(439)) And (Sentinel85.AreEqual(strCommandLine, StringResources.GetString(454)) Or Sentinel85.AreEqual(strCommandLine, StringResources.GetString(469))) Then
                    gProductName = StringResources.GetString(383)
                    gProductShortName = StringResources.GetString(428)
                    ' InstanceHolder08917 receives this application object before any parameters
                    ' are read, the same step taken by the folder branch and the activation
                    ' branch.
                    InstanceHolder08917.Invoke(Me)
                    gbRunningCommandLine = IntConstants.GetFlag(28) <> 0

                    ' InstanceHolder853 pulls a value from the command line by key. All five
                    ' values are read up front and used by the revoke check and the retry loop.
                    Dim strUSERSID As String = InstanceHolder853.Invoke(strCommandLine, StringResources.GetString(486))
                    Dim strUSERNAME As String = InstanceHolder853.Invoke(strCommandLine, StringResources.GetString(501))
                    Dim strCOMPUTERNAME As String = InstanceHolder853.Invoke(strCommandLine, StringResources.GetString(520))
                    Dim strREVOKE_ALL_LTM_SESSIONS As String = InstanceHolder853.Invoke(strCommandLine, StringResources.GetString(537))
                    Dim strREVOKE_ALL_LTM_SESSIONS_FOR_USER As String = InstanceHolder853.Invoke(strCommandLine, StringResources.GetString(554))
                    ' Records whether the per-user revoke path ran, so that the retry loop below
                    ' is skipped in that case.
                    Dim bRevokeRequested As Boolean = False
                    ' Both comparisons are evaluated because And does not short-circuit. When the
                    ' per-user value passes both, the general revoke value is cleared and rebuilt
                    ' from it, so a per-user request replaces the value given directly on the
                    ' command line.
                    If SelfHolder0193.Compare(strREVOKE_ALL_LTM_SESSIONS_FOR_USER, "", IntConstants.GetFlag(32) <> 0) <> IntConstants.GetFlag(36) And SelfHolder0193.Compare(Marker0202.GetTypeName(strREVOKE_ALL_LTM_SESSIONS_FOR_USER), Marker0202.GetTypeByName(StringResources.GetString(573)), IntConstants.GetFlag(40) <> 0) <> IntConstants.GetFlag(44) Then
                        strREVOKE_ALL_LTM_SESSIONS = ""

                        strREVOKE_ALL_LTM_SESSIONS = InstanceHolder953.Invoke(strREVOKE_ALL_LTM_SESSIONS_FOR_USER, StringResources.GetString(592), "")
                        ' A rebuilt value that matches resource 573 triggers SingletonHolder0483
                        ' at once. This is the same call the retry loop makes when its counter
                        ' reaches its mark.
                        If SelfHolder0193.Compare(strREVOKE_ALL_LTM_SESSIONS, StringResources.GetString(573), IntConstants.GetFlag(48) <> 0) = 0 Then
                            SingletonHolder0483.Invoke()
                            bRevokeRequested = True
                        End If
                    End If
                    If Not bRevokeRequested Then
                        ' This Integer is used as an attempt counter. It starts at one flag value,
                        ' and the loop runs while it stays below another.
                        Dim bLoadedDomainDNSAndIPAddress As Integer = IntConstants.GetFlag(52)
                        While bLoadedDomainDNSAndIPAddress < IntConstants.GetFlag(68)
                            ' A true result ends the retries at once. On false,
                            ' AudioContext.Increment is called with a float value, then the
                            ' counter advances and the next attempt follows.
                            If InstanceHolder09515.Invoke(strUSERSID, strUSERNAME, strCOMPUTERNAME, strREVOKE_ALL_LTM_SESSIONS) Then
                                Exit While
                            Else
                                AudioContext.Increment(IntConstants.GetFloat(56))
                            End If
                            bLoadedDomainDNSAndIPAddress += IntConstants.GetFlag(60)
                            ' SingletonHolder0483 is called once, when the counter reaches this
                            ' exact value. The loop carries on afterwards until the limit is
                            ' reached or an attempt succeeds.
                            If bLoadedDomainDNSAndIPAddress = IntConstants.GetFlag(64) Then
                                SingletonHolder0483.Invoke()
                            End If
                        End While
                    End If
                    ' The revoke path and the retry path both end with these two calls before
                    ' leaving; the second call takes the unique temp folder.
                    InstanceHolder01713.Apply(InstanceHolder1208.Current())
                    SentinelVortex.Invoke(gTempFolderUnique)
                    Exit Sub

                End If

                ' This branch refreshes the license data and may send an activation request. It
                ' repeats the whole pass while bAddedLTM is still set at the end of a pass, up to
                ' the attempt limit.
                If Sentinel85.AreEqual(strCommandLine, StringResources.GetString(631)) Then
                    Dim bAddedLTM As Boolean
                    Dim iAddedLTM As Integer
                    ' A setting read from the file built from the Marker093 path decides whether
                    ' the process priority class and thread priority are changed. Any failure here
                    ' is swallowed, so the licensing work below still runs.
                    Try
                        If SelfHolder0193.Compare(Marker0202.GetTypeName(Marker0202.GetTypeName(IniReader.Invoke(InstanceHolder06410.Build(SingletonHolder0373.Apply(Marker093.Invoke()), StringResources.GetString(664)), StringResources.GetString(683), StringResources.GetString(700), StringResources.GetString(741)))), Marker0202.GetTypeByName(StringResources.GetString(764)), IntConstants.GetFlag(72) <> 0) <> 0 Then
                            SharedHolder0132.Apply(TrailSlot.Invoke(), CType(IntConstants.GetFlag(76), ProcessPriorityClass))
                            SingletonHolder04911.Apply(BriskHarbor.Invoke(), CType(IntConstants.GetFlag(80), System.Threading.ThreadPriority))
                        End If
                    Catch ex As Exception
                    End Try
                    gProductName = StringResources.GetString(383)
                    gProductShortName = StringResources.GetString(428)
                    InstanceHolder08917.Invoke(Me)
                    ' Both values start from flags. iAddedLTM counts passes, and bAddedLTM decides
                    ' whether another pass follows.
                    bAddedLTM = IntConstants.GetFlag(84) <> 0
                    iAddedLTM = IntConstants.GetFlag(88)
                    Do
                        ' The counter is advanced before the limit test. As a result, the log
                        ' message and exit happen on the pass that would exceed the limit, before
                        ' any license work in that pass.
                        iAddedLTM += IntConstants.GetFlag(92)
                        If iAddedLTM > IntConstants.GetFlag(96) Then
                            SelfReferenceHolder70.Log(StringResources.GetString(777))
                            Exit Do
                        End If
                        ' Reset at the start of every pass, so only the steps that set it later in
                        ' this pass can cause a further pass.
                        bAddedLTM = IntConstants.GetFlag(100) <> 0
                        Try
                            ' A manager object is obtained from SingletonHolder05213 on each pass,
                            ' and its settings are assigned again each time.
                            Dim objLicenseManager As jnClassKKLicensingManager2030 = SingletonHolder05213.Invoke()
                            objLicenseManager.LicenceCheckIsRunning = IntConstants.GetFlag(104) <> 0
                            ' Reads a second setting from the same file and section as the
                            ' priority check. On a match, debug logging is turned on and session
                            ' logging is set from one flag; otherwise session logging is set from
                            ' another flag.
                            If SelfHolder0193.Compare(Marker0202.GetTypeName(IniReader.Invoke(InstanceHolder06410.Build(SingletonHolder0373.Apply(Marker093.Invoke()), StringResources.GetString(664)), StringResources.GetString(683), StringResources.GetString(840), StringResources.GetString(865))), Marker0202.GetTypeByName(StringResources.GetString(870)), IntConstants.GetFlag(108) <> 0) = 0 Then
                                ReportRunner.bDebugLogOn = IntConstants.GetFlag(112) <> 0
                                SelfReferenceHolder70.Log(StringResources.GetString(877))
                                objLicenseManager._LogSession = IntConstants.GetFlag(116) <> 0
                            Else
                                objLicenseManager._LogSession = IntConstants.GetFlag(120) <> 0
                            End If
                            ' The file name must be set before LicenseRefresher runs. Every later
                            ' read and write in this pass goes through _LicenseFileName or the
                            ' global it was copied from.
                            objLicenseManager._LicenseFileName = InstanceHolder1208.Current().gReportRunner2030LicensingFileName
                            SelfReferenceHolder70.Log(InstanceHolder06410.Build(StringResources.GetString(926), objLicenseManager._LicenseFileName))
                            LicenseRefresher.Apply(objLicenseManager)
                            SelfReferenceHolder70.Log(StringResources.GetString(1009))
                            InstanceHolder01713.Apply(InstanceHolder1208.Current())

                            ' The account value and the encryption ID are taken after the refresh.
                            ' The encryption ID is then joined into every encrypted value written
                            ' below.
                            Dim strLicenseUserName As String = SelfHolder0773.FormatValues(DriftwoodSlot.GetLocation(objLicenseManager.Account_ID))
                            Dim strCRCIDForEncrypting As String = objLicenseManager.CRCID_For_Encrypting

                            ' The result of InstanceHolder12311 on the current time and the
                            ' expiration date is compared with a flag threshold. That Boolean is
                            ' then compared with another flag, and bExpired is true when the two
                            ' agree.
                            Dim bExpired As Boolean = (InstanceHolder12311.Invoke(Clock.Invoke(), objLicenseManager.ExpirationDate) < IntConstants.GetFlag(124)) = (IntConstants.GetFlag(128) <> 0)

                            ' When LicenseIsLTM is set, only a log line is written, and the mutex
                            ' and activation steps are skipped for this pass.
                            If objLicenseManager.LicenseIsLTM Then
                                SelfReferenceHolder70.Log(StringResources.GetString(1048))
                            Else
                                SelfReferenceHolder70.Log(StringResources.GetString(1055))
                                ' The name and wait time must be set before the object is handed
                                ' to InstanceHolder1123. Its Boolean result decides whether any
                                ' activation work runs.
                                Dim objMutex As jnClassMutex = InstanceHolder13817.Invoke()
                                objMutex._MutexName = StringResources.GetString(1082)
                                objMutex._WaitTimeInSeconds = IntConstants.GetFlag(132)
                                If InstanceHolder1123.Apply(objMutex) Then
                                    SelfReferenceHolder70.Log(StringResources.GetString(1131))
                                    Dim strValue As String = ""
                                    ' bSkipActivation is set only by a same-day match on the
                                    ' stored date. An expired license never reads the stored date,
                                    ' so it always goes on to the activation request.
                                    Dim bSkipActivation As Boolean = False
                                    If bExpired Then
                                        SelfReferenceHolder70.Log(StringResources.GetString(1176))
                                    Else
                                        SelfReferenceHolder70.Log(StringResources.GetString(1223))
                                        ' Reads the key that a successful activation writes
                                        ' further down, using the same file and section.
                                        strValue = IniReader.Invoke(objLicenseManager._LicenseFileName, StringResources.GetString(683), StringResources.GetString(1270), StringResources.GetString(1273))
                                        ' The value is decoded only when it differs from the
                                        ' default passed to the read and is not empty. Otherwise
                                        ' datLicenseDate is not updated in this pass, but the date
                                        ' comparison below still runs.
                                        If SelfHolder0193.Compare(strValue, StringResources.GetString(1273), IntConstants.GetFlag(136) <> 0) <> IntConstants.GetFlag(140) And SelfHolder0193.Compare(strValue, "", IntConstants.GetFlag(144) <> 0) <> IntConstants.GetFlag(148) Then
                                            ' The value passes through ConnectionStringFormatter,
                                            ' then SelfHolder1352.Format is applied with resource
                                            ' 1301 joined to the encryption ID. The writes further
                                            ' down build their values from the same resource and
                                            ' ID.
                                            strValue = ConnectionStringFormatter.Invoke(strValue, StringResources.GetString(1294))
                                            strValue = SelfHolder1352.Format(strValue, InstanceHolder06410.Build(StringResources.GetString(1301), strCRCIDForEncrypting), "")
                                            ' Holder1393 guards the conversion. When it returns
                                            ' false, datLicenseDate keeps its earlier value.
                                            If Holder1393.Invoke(strValue) Then
                                                datLicenseDate = ResolverMarker.Invoke(strValue)
                                            End If
                                            ' Both dates are compared as text produced by
                                            ' JasmineSlot. Only a match sets bSkipActivation; any
                                            ' other result is logged and activation goes ahead.
                                            If SelfHolder0193.Compare(JasmineSlot.Invoke(datLicenseDate), JasmineSlot.Invoke(Clock.Invoke()), IntConstants.GetFlag(152) <> 0) = 0 Then
                                                SelfReferenceHolder70.Log(StringResources.GetString(1304))
                                                bSkipActivation = True
                                            Else
                                                SelfReferenceHolder70.Log(StringResources.GetString(1353))
                                            End If
                                        End If
                                    End If
                                    If Not bSkipActivation Then
                                        SelfReferenceHolder70.Log(StringResources.GetString(1396))
                                        ' The task type and two parameters are loaded into the
                                        ' manager before Sentinel742 is called with it. Parm1 is
                                        ' the account value taken after the refresh.
                                        objLicenseManager._TaskType = StringResources.GetString(1449)
                                        objLicenseManager._Parm1 = strLicenseUserName
                                        objLicenseManager._Parm2 = DriftwoodSlot.GetLocation(SelfHolder0773.FormatValues(InstanceHolder0337.Invoke()))
                                        SelfReferenceHolder70.Log(StringResources.GetString(1544))
                                        ' An exception from the request is logged with its message
                                        ' and ends the whole Do loop. Leaving this way also skips
                                        ' the two mutex calls that follow this block.
                                        Try
                                            Sentinel742.Apply(objLicenseManager)
                                        Catch ex As Exception
                                            SelfReferenceHolder70.Log(InstanceHolder06410.Build(StringResources.GetString(1597), Bryony.GetMessage(ex)))
                                            Exit Do
                                        End Try
                                        ' A response code other than the flag value sets bAddedLTM
                                        ' from a flag and logs the response message. Only the
                                        ' matching code leads to the response being written to the
                                        ' license file.
                                        If objLicenseManager.oRRResponseCode <> IntConstants.GetFlag(156) Then
                                            bAddedLTM = IntConstants.GetFlag(160) <> 0
                                            SelfReferenceHolder70.Log(InstanceHolder06410.Build(StringResources.GetString(1797), DriftwoodSlot.GetLocation(objLicenseManager.oRRResponseMessage)))
                                        Else
                                            SelfReferenceHolder70.Log(StringResources.GetString(1900))
                                            InstanceHolder01713.Apply(InstanceHolder1208.Current())
                                            ' Every write below goes to the same section that the
                                            ' reads above use. Each encrypted value is built by
                                            ' joining a field with resource 1301 and the
                                            ' encryption ID through BuildPath, passing the result
                                            ' through SingletonHolder09412 with a key-specific
                                            ' resource, then through SelfHolder1352.Format with
                                            ' two more resources.
                                            SingletonHolder0834.Invoke(objLicenseManager._LicenseFileName, StringResources.GetString(683), StringResources.GetString(1951), SingletonHolder13914.AppendMessage(StringResources.GetString(1960), SharedHolder126.Apply(objLicenseManager.oRRLicensingResponse), StringResources.GetString(2009), JasmineSlot.Invoke(ResolverMarker.Invoke(Marker1082.Apply(objLicenseManager.oRRLicensingResponse)))))
                                            SingletonHolder0834.Invoke(objLicenseManager._LicenseFileName, StringResources.GetString(683), StringResources.GetString(2042), SelfHolder1352.Format(SingletonHolder09412.Invoke(Holder1332.BuildPath(SharedHolder126.Apply(objLicenseManager.oRRLicensingResponse), StringResources.GetString(1301), strCRCIDForEncrypting), StringResources.GetString(2045)), StringResources.GetString(2054), StringResources.GetString(2065)))
                                            SingletonHolder0834.Invoke(objLicenseManager._LicenseFileName, StringResources.GetString(683), StringResources.GetString(2070), SelfHolder1352.Format(SingletonHolder09412.Invoke(Holder1332.BuildPath(Marker1082.Apply(objLicenseManager.oRRLicensingResponse), StringResources.GetString(1301), strCRCIDForEncrypting), StringResources.GetString(2073)), StringResources.GetString(2082), StringResources.GetString(2093)))
                                            ' This writes the key that the same-day check reads,
                                            ' so a later pass or run that finds a matching date
                                            ' there skips activation.
                                            SingletonHolder0834.Invoke(objLicenseManager._LicenseFileName, StringResources.GetString(683), StringResources.GetString(1270), SelfHolder1352.Format(SingletonHolder09412.Invoke(Holder1332.BuildPath(DriftwoodSlot.GetLocation(InstanceHolder08812.Invoke()), StringResources.GetString(1301), strCRCIDForEncrypting), StringResources.GetString(2098)), StringResources.GetString(2107), StringResources.GetString(2118)))
                                            SingletonHolder0834.Invoke(objLicenseManager._LicenseFileName, StringResources.GetString(683), StringResources.GetString(2123), SelfHolder1352.Format(SingletonHolder09412.Invoke(Holder1332.BuildPath(SingletonHolder29.Apply(objLicenseManager.oRRLicensingResponse), StringResources.GetString(1301), strCRCIDForEncrypting), StringResources.GetString(2126)), StringResources.GetString(2135), StringResources.GetString(2146)))
                                            ' Each of the next two pairs writes one key with one
                                            ' of two values built from the encryption ID. Which
                                            ' value is used depends on whether the response field
                                            ' compares equal to resource 870.
                                            If SelfHolder0193.Compare(SingletonHolder0257.Apply(objLicenseManager.oRRLicensingResponse), StringResources.GetString(870), IntConstants.GetFlag(164) <> 0) = 0 Then
                                                ' This write goes through
                                                ' gReportRunner2030LicensingFileName, the path that
                                                ' _LicenseFileName was copied from at the start of
                                                ' the pass.
                                                SingletonHolder0834.Invoke(InstanceHolder1208.Current().gReportRunner2030LicensingFileName, StringResources.GetString(683), StringResources.GetString(2151), SelfHolder1352.Format(SingletonHolder09412.Invoke(InstanceHolder06410.Build(StringResources.GetString(2154), strCRCIDForEncrypting), StringResources.GetString(2163)), StringResources.GetString(2172), StringResources.GetString(2183)))
                                            Else
                                                SingletonHolder0834.Invoke(InstanceHolder1208.Current().gReportRunner2030LicensingFileName, StringResources.GetString(683), StringResources.GetString(2151), SelfHolder1352.Format(SingletonHolder09412.Invoke(InstanceHolder06410.Build(StringResources.GetString(2188), strCRCIDForEncrypting), StringResources.GetString(2163)), StringResources.GetString(2172), StringResources.GetString(2183)))
                                            End If
                                            If SelfHolder0193.Compare(InstanceHolder07720.Apply(objLicenseManager.oRRLicensingResponse), StringResources.GetString(870), IntConstants.GetFlag(168) <> 0) = 0 Then
                                                SingletonHolder0834.Invoke(InstanceHolder1208.Current().gReportRunner2030LicensingFileName, StringResources.GetString(683), StringResources.GetString(2195), SelfHolder1352.Format(SingletonHolder09412.Invoke(InstanceHolder06410.Build(StringResources.GetString(2154), strCRCIDForEncrypting), StringResources.GetString(2198)), StringResources.GetString(2207), StringResources.GetString(2218)))
                                            Else
                                                SingletonHolder0834.Invoke(InstanceHolder1208.Current().gReportRunner2030LicensingFileName, StringResources.GetString(683), StringResources.GetString(2195), SelfHolder1352.Format(SingletonHolder09412.Invoke(InstanceHolder06410.Build(StringResources.GetString(2188), strCRCIDForEncrypting), StringResources.GetString(2198)), StringResources.GetString(2207), StringResources.GetString(2218)))
                                            End If
                                            ' Or evaluates both comparisons. Either match makes
                                            ' Token050 act on the response with resource 2232
                                            ' before any later fields are read from it.
                                            If SelfHolder0193.Compare(objLicenseManager.InfinityVersionAllowed, StringResources.GetString(2223), IntConstants.GetFlag(172) <> 0) = IntConstants.GetFlag(176) Or SelfHolder0193.Compare(objLicenseManager.InfinityVersionAllowed, StringResources.GetString(1), IntConstants.GetFlag(180) <> 0) = IntConstants.GetFlag(184) Then
                                                Token050.Apply(objLicenseManager.oRRLicensingResponse, StringResources.GetString(2232))
                                            End If
                                            ' When the field from InstanceHolder0665 formats to an
                                            ' empty string, Token050 is applied with resource
                                            ' 2253. This happens before the same field is read
                                            ' again for the write below.
                                            If SelfHolder0193.Compare(SelfHolder0773.FormatValues(InstanceHolder0665.Apply(objLicenseManager.oRRLicensingResponse)), "", IntConstants.GetFlag(188) <> 0) = 0 Then
                                                Token050.Apply(objLicenseManager.oRRLicensingResponse, StringResources.GetString(2253))
                                            End If
                                            SingletonHolder0834.Invoke(InstanceHolder1208.Current().gReportRunner2030LicensingFileName, StringResources.GetString(683), StringResources.GetString(2268), SelfHolder1352.Format(SingletonHolder09412.Invoke(Holder1332.BuildPath(InstanceHolder0665.Apply(objLicenseManager.oRRLicensingResponse), StringResources.GetString(1301), strCRCIDForEncrypting), StringResources.GetString(2271)), StringResources.GetString(2280), StringResources.GetString(2291)))
                                            ' This is a three-way choice on the same response
                                            ' field: equal to resource 865, equal to resource 870,
                                            ' or neither. Every path writes key 2296, but only the
                                            ' first can add the batch key and set bAddedLTM.
                                            If SelfHolder0193.Compare(DriftwoodSlot.GetLocation(SharedHolder137.Apply(objLicenseManager.oRRLicensingResponse)), StringResources.GetString(865), IntConstants.GetFlag(192) <> 0) = 0 Then
                                                SingletonHolder0834.Invoke(objLicenseManager._LicenseFileName, StringResources.GetString(683), StringResources.GetString(2296), SelfHolder1352.Format(SingletonHolder09412.Invoke(InstanceHolder06410.Build(StringResources.GetString(2188), strCRCIDForEncrypting), StringResources.GetString(2299)), StringResources.GetString(2308), StringResources.GetString(2319)))
                                                If objLicenseManager.IsBatchActivated Then
                                                    SingletonHolder0834.Invoke(objLicenseManager._LicenseFileName, StringResources.GetString(683), StringResources.GetString(2324), SelfHolder1352.Format(SingletonHolder09412.Invoke(InstanceHolder06410.Build(StringResources.GetString(2327), strCRCIDForEncrypting), StringResources.GetString(2352)), StringResources.GetString(2361), StringResources.GetString(2372)))
                                                    bAddedLTM = IntConstants.GetFlag(196) <> 0
                                                End If
                                            ElseIf SelfHolder0193.Compare(DriftwoodSlot.GetLocation(SharedHolder137.Apply(objLicenseManager.oRRLicensingResponse)), StringResources.GetString(870), IntConstants.GetFlag(200) <> 0) = 0 Then
                                                If SelfHolder0193.Compare(Marker008.Apply(objLicenseManager.oRRLicensingResponse), StringResources.GetString(870), IntConstants.GetFlag(204) <> 0) = 0 Then
                                                    SingletonHolder0834.Invoke(objLicenseManager._LicenseFileName, StringResources.GetString(683), StringResources.GetString(2296), SelfHolder1352.Format(SingletonHolder09412.Invoke(InstanceHolder06410.Build(StringResources.GetString(2154), strCRCIDForEncrypting), StringResources.GetString(2299)), StringResources.GetString(2308), StringResources.GetString(2319)))
                                                Else
                                                    SingletonHolder0834.Invoke(objLicenseManager._LicenseFileName, StringResources.GetString(683), StringResources.GetString(2296), SelfHolder1352.Format(SingletonHolder09412.Invoke(InstanceHolder06410.Build(StringResources.GetString(2188), strCRCIDForEncrypting), StringResources.GetString(2299)), StringResources.GetString(2308), StringResources.GetString(2319)))
                                                End If
                                            Else
                                                SingletonHolder0834.Invoke(objLicenseManager._LicenseFileName, StringResources.GetString(683), StringResources.GetString(2296), SelfHolder1352.Format(SingletonHolder09412.Invoke(InstanceHolder06410.Build(StringResources.GetString(2188), strCRCIDForEncrypting), StringResources.GetString(2299)), StringResources.GetString(2308), StringResources.GetString(2319)))
                                            End If
                                            ' Each of the viewer-desktop and terminal-server steps
                                            ' needs both its response field and its manager flag.
                                            ' Each writes its own key and sets bAddedLTM, so
                                            ' either one can cause another pass.
                                            If SelfHolder0193.Compare(DriftwoodSlot.GetLocation(InstanceHolder01616.Apply(objLicenseManager.oRRLicensingResponse)), StringResources.GetString(865), IntConstants.GetFlag(208) <> 0) = 0 AndAlso objLicenseManager.IsViewerDesktopActivated Then
                                                SingletonHolder0834.Invoke(objLicenseManager._LicenseFileName, StringResources.GetString(683), StringResources.GetString(2377), SelfHolder1352.Format(SingletonHolder09412.Invoke(InstanceHolder06410.Build(StringResources.GetString(2327), strCRCIDForEncrypting), StringResources.GetString(2380)), StringResources.GetString(2389), StringResources.GetString(2400)))
                                                bAddedLTM = IntConstants.GetFlag(212) <> 0
                                            End If
                                            If SelfHolder0193.Compare(DriftwoodSlot.GetLocation(SharedHolder124.Apply(objLicenseManager.oRRLicensingResponse)), StringResources.GetString(865), IntConstants.GetFlag(216) <> 0) = 0 AndAlso objLicenseManager.IsViewerTerminalServerActivated Then
                                                SingletonHolder0834.Invoke(objLicenseManager._LicenseFileName, StringResources.GetString(683), StringResources.GetString(2405), SelfHolder1352.Format(SingletonHolder09412.Invoke(InstanceHolder06410.Build(StringResources.GetString(2327), strCRCIDForEncrypting), StringResources.GetString(2408)), StringResources.GetString(2417), StringResources.GetString(2428)))
                                                bAddedLTM = IntConstants.GetFlag(220) <> 0
                                            End If
                                        End If
                                    End If
                                    ' Runs only after InstanceHolder1123 accepted the mutex
                                    ' object. SingletonHolder64 is passed the mutex and a flag
                                    ' after the final log line.
                                    InstanceHolder01713.Apply(InstanceHolder1208.Current())
                                    SelfReferenceHolder70.Log(StringResources.GetString(2433))
                                    SingletonHolder64.Apply(objMutex, IntConstants.GetFlag(224) <> 0)
                                Else
                                    SelfReferenceHolder70.Log(StringResources.GetString(2484))
                                End If
                                ' Runs after both mutex outcomes, and the reference is then
                                ' dropped. An exception raised earlier in the pass jumps to the
                                ' empty handler and skips this call.
                                SingletonHolder00410.Apply(objMutex)
                                objMutex = Nothing
                            End If
                        Catch ex As Exception
                        End Try
                        ' An exception anywhere in the pass lands in the empty handler and leaves
                        ' bAddedLTM as it was last set. The loop then ends unless bAddedLTM holds.
                        If Not bAddedLTM Then
                            Exit Do
                        End If
                        SelfReferenceHolder70.Log(StringResources.GetString(2565))
                        SelfReferenceHolder70.Log(StringResources.GetString(2634))
                    Loop

                    ' Reached through any of the loop's exits: the attempt limit, a request
                    ' exception, or a pass that finished with bAddedLTM unset.
                    SelfReferenceHolder70.Log(StringResources.GetString(2703))
                    gbRunningCommandLine = IntConstants.GetFlag(228) <> 0
                    ' Clears the short name on the current instance, unlike the unqualified
                    ' gProductShortName that was set at the start of the branch.
                    InstanceHolder1208.Current().gProductShortName = ""
                    Exit Sub

                End If

                ' This branch processes files from a folder in a repeating loop. It first needs
                ' the license file check and license state that passes the edition tests below.
                If Sentinel85.AreEqual(strCommandLine, StringResources.GetString(2774)) Then
                    gProductName = StringResources.GetString(383)
                    gProductShortName = StringResources.GetString(428)
                    InstanceHolder08917.Invoke(Me)
                    gbRunningCommandLine = IntConstants.GetFlag(232) <> 0
                    SingletonHolder0297.Apply(VortexSlot.Apply(InstanceHolder00315.GetTemplateListBox()))
                    InstanceHolder01713.Apply(InstanceHolder1208.Current())
                    ' When the license file exists, gProductShortName is switched to another
                    ' resource only for the ImagePool call and restored afterwards. Otherwise a
                    ' message is logged, plus a CopyFile call when not running from the command
                    ' line, before SelfHolder1103 is called.
                    If FileExistenceChecker2.Invoke(InstanceHolder1208.Current().gReportRunner2030LicensingFileName) Then
                        gProductShortName = StringResources.GetString(2829)
                        ImagePool.Invoke(Me)
                        gProductShortName = StringResources.GetString(428)
                    Else
                        If Not gbRunningCommandLine Then
                            OsierHolder.CopyFile(Holder1332.BuildPath(StringResources.GetString(2840), InstanceHolder1208.Current().gMireNiaFolder, StringResources.GetString(2996)))
                            SelfReferenceHolder70.Log(StringResources.GetString(3412))
                        Else
                            SelfReferenceHolder70.Log(StringResources.GetString(3412))
                        End If
                        SelfHolder1103.Invoke()
                    End If
                    ' Both failing cases make the same two calls and skip the folder loop, then
                    ' fall through to the shared cleanup.
                    If Not InstanceHolder1208.Current().gLicenseCanRunBatchesOrViewReports Then
                        Holder011.Apply(VortexSlot.Apply(InstanceHolder00315.GetTemplateListBox()))
                        OsierHolder.CopyFile(StringResources.GetString(3658))
                    ElseIf SelfHolder0193.Compare(InstanceHolder1208.Current().gBatchLicenseEdition, StringResources.GetString(2253), IntConstants.GetFlag(236) <> 0) = IntConstants.GetFlag(240) Or SelfHolder0193.Compare(InstanceHolder1208.Current().gBatchLicenseEdition, "", IntConstants.GetFlag(244) <> 0) = IntConstants.GetFlag(248) Then
                        Holder011.Apply(VortexSlot.Apply(InstanceHolder00315.GetTemplateListBox()))
                        OsierHolder.CopyFile(StringResources.GetString(3658))
                    Else
                        AudioContext.Increment(IntConstants.GetFloat(252))
                        ' A folder that fails SelfHolder115.Exists is passed, wrapped in two
                        ' resources, to OsierHolder.CopyFile, and the folder loop never starts.
                        Dim strFolder As String = InstanceHolder853.Invoke(strCommandLine, StringResources.GetString(3802))
                        If Not SelfHolder115.Exists(strFolder) Then
                            OsierHolder.CopyFile(Holder1332.BuildPath(StringResources.GetString(3859), strFolder, StringResources.GetString(3880)))
                        Else
                            ' Each limit must pass Holder0583 and convert through
                            ' InstanceHolder0587 to a value above its flag threshold, or its
                            ' default resource is used instead. The same conversion runs again
                            ' when the limits are passed to SelfHolder0944.
                            Dim strFirstLimit As String = InstanceHolder853.Invoke(strCommandLine, StringResources.GetString(3913))
                            If Holder0583.Invoke(strFirstLimit) Then
                                If InstanceHolder0587.Invoke(strFirstLimit) <= IntConstants.GetFlag(256) Then
                                    strFirstLimit = StringResources.GetString(3966)
                                End If
                            Else
                                strFirstLimit = StringResources.GetString(3966)
                            End If
                            ' The second limit follows the same rule as the first but has its own
                            ' key, threshold flag and default resource.
                            Dim strSecondLimit As String = InstanceHolder853.Invoke(strCommandLine, StringResources.GetString(3969))
                            If Holder0583.Invoke(strSecondLimit) Then
                                If InstanceHolder0587.Invoke(strSecondLimit) <= IntConstants.GetFlag(260) Then
                                    strSecondLimit = StringResources.GetString(4016)
                                End If
                            Else
                                strSecondLimit = StringResources.GetString(4016)
                            End If
                            ' The list control is prepared and its items disposed once, before the
                            ' loop starts, not on each pass.
                            Holder011.Apply(VortexSlot.Apply(InstanceHolder00315.GetTemplateListBox()))
                            Marker030.DisposeList(VortexSlot.Apply(InstanceHolder00315.GetTemplateListBox()))
                            ' The folder is scanned again on every pass. The only exit is a false
                            ' result from SelfHolder0944; an exception instead leaves through the
                            ' outer handler and skips the cleanup below.
                            Do
                                Dim arrFiles As ArrayList
                                Try
                                    SentinelHolder001.Invoke()
                                Catch ex As Exception
                                End Try
                                ' Event rules are checked first, and the file list is recreated
                                ' and cleared each pass, so no list carries over between scans.
                                jnCheckEventRules(strFolder)
                                arrFiles = InstanceHolder01812.Create()
                                SentinelHolder101.ClearList(arrFiles)
                                SelfHolder0514.FindFiles(strFolder, StringResources.GetString(4019), arrFiles)
                                ' Sentinel045 is applied after the search and before the indexed
                                ' loop, so the loop sees the list as that call leaves it.
                                Sentinel045.Apply(arrFiles)
                                ' The index runs from one flag value up to the item count minus
                                ' another flag value, stepping by a third. For n files, the upper
                                ' bound is n minus the offset flag.
                                For i As Integer = IntConstants.GetFlag(268) To SelfHolder136.Count2(arrFiles) - IntConstants.GetFlag(264) Step IntConstants.GetFlag(276)
                                    ' Exit Do leaves the outer Do, not just the For, so a single
                                    ' false result ends folder processing entirely.
                                    If Not SelfHolder0944.Invoke(Token132.ToText(SingletonHolder1388.GetItem(arrFiles, i)), IntConstants.GetFlag(272) <> 0, InstanceHolder0587.Invoke(strFirstLimit), InstanceHolder0587.Invoke(strSecondLimit)) Then
                                        Exit Do
                                    End If
                                Next
                            Loop
                        End If
                    End If
                    ' This cleanup is shared by every path through the branch. The first call is
                    ' retried with errors ignored, then come the same two calls as in the revoke
                    ' branch, and the short name on the current instance is cleared.
                    Try
                        SentinelHolder001.Invoke()
                    Catch ex As Exception
                    End Try
                    InstanceHolder01713.Apply(InstanceHolder1208.Current())
                    SentinelVortex.Invoke(gTempFolderUnique)
                    InstanceHolder1208.Current().gProductShortName = ""
                    Exit Sub
                End If

                ' Two values select this branch. Only the resource 12 value, one of the list box
                ' replacements, takes the command-line path and calls SingletonHolder05912; the
                ' other stores the whole command line in gCurrentXMLFileName.
                If Sentinel85.AreEqual(strCommandLine, StringResources.GetString(4030)) Or Sentinel85.AreEqual(strCommandLine, StringResources.GetString(12)) Then
                    gProductName = StringResources.GetString(4039)
                    gProductShortName = StringResources.GetString(2829)
                    If Sentinel85.AreEqual(strCommandLine, StringResources.GetString(12)) Then
                        gbRunningCommandLine = IntConstants.GetFlag(280) <> 0
                        ' BitmapCodec extracts part of the command line using a flag and a
                        ' resource, and the result is stored on the current instance before
                        ' SingletonHolder05912 runs.
                        If Sentinel85.AreEqual(strCommandLine, StringResources.GetString(4080)) Then
                            InstanceHolder1208.Current().gPassedBatchXMLToOpenForEditing = BitmapCodec.Invoke(strCommandLine, IntConstants.GetFlag(284), StringResources.GetString(4103))
                        End If
                        SingletonHolder05912.Invoke(Me)
                    Else
                        gbRunningCommandLine = IntConstants.GetFlag(288) <> 0
                        gCurrentXMLFileName = strCommandLine
                        gbAuthenticated = IntConstants.GetFlag(292) <> 0
                    End If
                    Exit Sub
                End If

                ' Three values select this branch. Only the value that matches resource 82 sets
                ' gbAuthenticated from the viewer license edition and calls SingletonHolder05912.
                If Sentinel85.AreEqual(strCommandLine, StringResources.GetString(4128)) Or Sentinel85.AreEqual(strCommandLine, StringResources.GetString(4137)) Or Sentinel85.AreEqual(strCommandLine, StringResources.GetString(82)) Then
                    gProductName = StringResources.GetString(4156)
                    gProductShortName = StringResources.GetString(4199)
                    If Sentinel85.AreEqual(strCommandLine, StringResources.GetString(82)) Then
                        gbRunningCommandLine = IntConstants.GetFlag(296) <> 0
                        ' gbAuthenticated depends on whether gViewerLicenseEdition compares equal
                        ' to resource 2232. That is the same resource Token050 may apply to the
                        ' licensing response in the activation branch.
                        If SelfHolder0193.Compare(InstanceHolder1208.Current().gViewerLicenseEdition, StringResources.GetString(2232), IntConstants.GetFlag(300) <> 0) = 0 Then
                            gbAuthenticated = IntConstants.GetFlag(304) <> 0
                        Else
                            gbAuthenticated = IntConstants.GetFlag(308) <> 0
                        End If
                        SingletonHolder05912.Invoke(Me)
                    Else
                        gbRunningCommandLine = IntConstants.GetFlag(312) <> 0
                        gbAuthenticated = IntConstants.GetFlag(316) <> 0
                    End If
                    Exit Sub
                End If

                ' This branch and the next only set the names, plus the command-line flag in the
                ' next one, and then call SingletonHolder05912.
                If Sentinel85.AreEqual(strCommandLine, StringResources.GetString(162)) Then
                    gProductName = StringResources.GetString(4210)
                    gProductShortName = StringResources.GetString(4261)
                    SingletonHolder05912.Invoke(Me)
                    Exit Sub
                End If

                If Sentinel85.AreEqual(strCommandLine, StringResources.GetString(256)) Then
                    gProductName = StringResources.GetString(4272)
                    gProductShortName = StringResources.GetString(428)
                    gbRunningCommandLine = IntConstants.GetFlag(320) <> 0
                    SingletonHolder05912.Invoke(Me)
                    Exit Sub
                End If
            Catch ex As Exception
                ' The exception message is wrapped between two resources through BuildPath and
                ' handed to SingletonHolder10611. Execution then continues to the final
                ' assignment.
                SingletonHolder10611.Invoke(Holder1332.BuildPath(StringResources.GetString(4345), Bryony.GetMessage(ex), StringResources.GetString(4446)))
            End Try
            ' Reached only when no branch exited, either because no test matched or because an
            ' exception was caught above.
            gLicenseCanRunBatchesOrViewReports = IntConstants.GetFlag(324) <> 0
        End Sub
    End Class
End Namespace
