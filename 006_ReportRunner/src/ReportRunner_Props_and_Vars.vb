Imports Singletons

Partial Module ReportRunner

    ' *******************************************************************************
    ' This method is called when the exe is called with filenames to run as a batch.
    ' *******************************************************************************
    Public Function jn_Run_A_Passed_Batch_File(ByVal strBatchFileName As String) As Boolean
        ' Runs one batch or burst file in this order: pre-checks, edition checks, load and
        ' sort, reset of results, web portal checks, monitor start, the rule loop, the
        ' remaining mail, the merges, the post-batch file, the summary, the write-back, and
        ' then the monitor, batch master and follow-up steps after BatchFinished.
        Dim bReturnValue As Boolean
        ' This is replaced for each rule inside the loop. The initial value is what the batch
        ' master record sees when no rule reaches that point.
        Dim bIsAGroupBurst As Boolean = IntConstants.GetFlag(159244) <> 0
        Dim strPendingValue As String = InstanceHolder04916.Wrap("")
        Dim bLastReturnCode As Boolean

        Dim i As Integer
        Dim dtBatch As System.Data.DataTable
        Dim strTempFolderPath As String
        Dim strRuleResultMessage As String
        Dim intPauseEvery As Integer
        Dim strPostBatchFile As String
        Dim strRegistryValue As String
        Dim strLicenseEdition As String
        Dim strFolderSetting As String
        Dim intPosition As Integer
        Dim strRegistrySetting As String
        Dim strBurstGroupFile As String
        Dim dtBurstGroup As System.Data.DataTable
        Dim dvBurstGroup As System.Data.DataView
        Dim strBurstGroupType As String
        Dim strAlternateAddress As String
        Dim intGroupIndex As Integer
        Dim strGroupKey As String
        Dim intBurstIndex As Integer
        Dim strBurstAddress As String
        Dim strMailAddress As String
        Dim strMailMode As String
        Dim strBurstTypePrefix As String
        Dim strSecondPart As String

        ' Set here and again after the batch master record, so the flag brackets the whole
        ' run, early exits included.
        bPassedBatchIsComplete = IntConstants.GetFlag(159248) <> 0
        InstanceHolder1188.Run(SharedHolder083.Resolve(InstanceHolder00315.GetTemplateListBox()))
        InstanceHolder01713.Refresh(InstanceHolder1208.Current())

        ' The wait on the setting below applies only when the product short name matches this
        ' value.
        If SelfHolder0193.Compare(Marker0202.GetTypeName(InstanceHolder1208.Current().gProductShortName), Marker0202.GetTypeByName(StringResources.GetString(2829)), IntConstants.GetFlag(159252) <> 0) = 0 Then
            ' This loop has no retry limit. It keeps waiting while the setting holds the wait
            ' value, leaves at once for any other value, and ends the whole batch as an error
            ' when the setting holds the stop value.
            Do
                strRegistryValue = Marker0202.GetTypeName(DriftwoodSlot.GetLocation(InstanceHolder242.Combine(StringResources.GetString(47460), StringResources.GetString(47473))))
                If SelfHolder0193.Compare(strRegistryValue, StringResources.GetString(47448), IntConstants.GetFlag(159256) <> 0) = 0 Then
                    bLastReturnCode = SelfReferenceHolder70.Log(InstanceHolder1208.Current().gSystemDownMessage)
                    bLastReturnCode = SelfReferenceHolder70.Log(InstanceHolder1208.Current().gSystemDownMessage)
                    bLastReturnCode = SelfReferenceHolder70.Log(InstanceHolder1208.Current().gSystemDownMessage)
                    Marker1352.SetText(InstanceHolder0087.GetLabel(SharedHolder083.Resolve(InstanceHolder00315.GetTemplateListBox())), StringResources.GetString(716192))
                    Sentinel70.Apply(ControlHost2.GetProgressBar(SharedHolder083.Resolve(InstanceHolder00315.GetTemplateListBox())), IntConstants.GetFlag(159260) <> 0)
                    AudioContext.Increment(IntConstants.GetFloat(159264))
                    SingletonHolder0483.MarkError()
                    GoTo BatchFinished
                End If
                If SelfHolder0193.Compare(strRegistryValue, StringResources.GetString(47508), IntConstants.GetFlag(159268) <> 0) <> 0 Then
                    Exit Do
                End If
                bLastReturnCode = SelfReferenceHolder70.Log(StringResources.GetString(716326))
                Marker1352.SetText(InstanceHolder0087.GetLabel(SharedHolder083.Resolve(InstanceHolder00315.GetTemplateListBox())), StringResources.GetString(716628))
                AudioContext.Increment(IntConstants.GetFloat(159272))
                bLastReturnCode = SelfReferenceHolder70.Log(StringResources.GetString(716804))
            Loop
            bLastReturnCode = SelfReferenceHolder70.Log(StringResources.GetString(466180))
        End If

        ' The name checks run before the file is touched. Each failure updates the status
        ' label and the bar and then falls through to BatchFinished.
        If SelfHolder0193.Compare(strBatchFileName, StringResources.GetString(48010), IntConstants.GetFlag(159276) <> 0) = 0 Then
            Marker1352.SetText(InstanceHolder0087.GetLabel(SharedHolder083.Resolve(InstanceHolder00315.GetTemplateListBox())), StringResources.GetString(716859))
            Sentinel70.Apply(ControlHost2.GetProgressBar(SharedHolder083.Resolve(InstanceHolder00315.GetTemplateListBox())), IntConstants.GetFlag(159280) <> 0)
            AudioContext.Increment(IntConstants.GetFloat(159284))
            SingletonHolder0483.MarkError()
        ElseIf SelfHolder0193.Compare(strBatchFileName, StringResources.GetString(33310), IntConstants.GetFlag(159288) <> 0) = 0 Then
            Marker1352.SetText(InstanceHolder0087.GetLabel(SharedHolder083.Resolve(InstanceHolder00315.GetTemplateListBox())), StringResources.GetString(716920))
            Sentinel70.Apply(ControlHost2.GetProgressBar(SharedHolder083.Resolve(InstanceHolder00315.GetTemplateListBox())), IntConstants.GetFlag(159292) <> 0)
            AudioContext.Increment(IntConstants.GetFloat(159296))
            SingletonHolder0483.MarkError()
        ElseIf Not FileExistenceChecker2.Exists(strBatchFileName) Then
            Marker1352.SetText(InstanceHolder0087.GetLabel(SharedHolder083.Resolve(InstanceHolder00315.GetTemplateListBox())), StringResources.GetString(716993))
            Sentinel70.Apply(ControlHost2.GetProgressBar(SharedHolder083.Resolve(InstanceHolder00315.GetTemplateListBox())), IntConstants.GetFlag(159300) <> 0)
            AudioContext.Increment(IntConstants.GetFloat(159304))
            bLastReturnCode = SelfReferenceHolder70.Log(Holder1332.BuildPath(StringResources.GetString(717068), strBatchFileName, StringResources.GetString(3880)))
            SelfHolder1142.Show(InstanceHolder06410.Build(StringResources.GetString(717101), strBatchFileName))
            PendingWork.Flush()
            SingletonHolder0483.MarkError()
        ElseIf SentinelBirch.IsMatch(strBatchFileName) Then
            Marker1352.SetText(InstanceHolder0087.GetLabel(SharedHolder083.Resolve(InstanceHolder00315.GetTemplateListBox())), StringResources.GetString(717249))
            Sentinel70.Apply(ControlHost2.GetProgressBar(SharedHolder083.Resolve(InstanceHolder00315.GetTemplateListBox())), IntConstants.GetFlag(159308) <> 0)
            AudioContext.Increment(IntConstants.GetFloat(159312))
            bLastReturnCode = SelfReferenceHolder70.Log(StringResources.GetString(717346))
        Else
            ' *** Check the license edition of the batch
            strLicenseEdition = InstanceHolder1208.Current().gBatchLicenseEdition
            ' The extension and folder restrictions below apply only to these four editions.
            ' Other editions go straight to loading.
            If SelfHolder0193.Compare(strLicenseEdition, StringResources.GetString(2253), IntConstants.GetFlag(159316) <> 0) = 0 OrElse (SelfHolder0193.Compare(strLicenseEdition, StringResources.GetString(253282), IntConstants.GetFlag(159320) <> 0) = 0 OrElse (SelfHolder0193.Compare(strLicenseEdition, StringResources.GetString(50072), IntConstants.GetFlag(159324) <> 0) = 0 OrElse SelfHolder0193.Compare(strLicenseEdition, StringResources.GetString(253287), IntConstants.GetFlag(159328) <> 0) = 0)) Then
                ' The part of the file name must match one of five values. Anything else ends
                ' the batch as an error before loading.
                If Not (SelfHolder0193.Compare(Marker0202.GetTypeName(InstanceHolder0473.GetPart(strBatchFileName)), StringResources.GetString(457853), IntConstants.GetFlag(159332) <> 0) = IntConstants.GetFlag(159336) Or SelfHolder0193.Compare(Marker0202.GetTypeName(InstanceHolder0473.GetPart(strBatchFileName)), StringResources.GetString(459350), IntConstants.GetFlag(159340) <> 0) = IntConstants.GetFlag(159344) Or SelfHolder0193.Compare(Marker0202.GetTypeName(InstanceHolder0473.GetPart(strBatchFileName)), StringResources.GetString(459371), IntConstants.GetFlag(159348) <> 0) = IntConstants.GetFlag(159352) Or SelfHolder0193.Compare(Marker0202.GetTypeName(InstanceHolder0473.GetPart(strBatchFileName)), StringResources.GetString(459392), IntConstants.GetFlag(159356) <> 0) = IntConstants.GetFlag(159360) Or SelfHolder0193.Compare(Marker0202.GetTypeName(InstanceHolder0473.GetPart(strBatchFileName)), StringResources.GetString(459413), IntConstants.GetFlag(159364) <> 0) = IntConstants.GetFlag(159368)) Then
                    Marker1352.SetText(InstanceHolder0087.GetLabel(SharedHolder083.Resolve(InstanceHolder00315.GetTemplateListBox())), StringResources.GetString(716859))
                    bLastReturnCode = SelfReferenceHolder70.Log(Holder1332.BuildPath(StringResources.GetString(717473), strBatchFileName, StringResources.GetString(717536)))
                    Sentinel70.Apply(ControlHost2.GetProgressBar(SharedHolder083.Resolve(InstanceHolder00315.GetTemplateListBox())), IntConstants.GetFlag(159372) <> 0)
                    AudioContext.Increment(IntConstants.GetFloat(159376))
                    SingletonHolder0483.MarkError()
                    GoTo BatchFinished
                End If
                If SelfHolder0193.Compare(Marker0202.GetTypeName(InstanceHolder242.Combine(StringResources.GetString(6725), StringResources.GetString(717635))), StringResources.GetString(205504), IntConstants.GetFlag(159380) <> 0) <> 0 Then
                    ' On these editions the file's folder must match the folder stored under
                    ' the file's name. The write-back at the end saves the folder under the
                    ' same section, keyed by the file name, so a batch that was moved after
                    ' its last run is refused here.
                    If SelfHolder0193.Compare(InstanceHolder02513.GetDirectory(strBatchFileName), InstanceHolder242.Combine(StringResources.GetString(6725), InstanceHolder11722.GetName(strBatchFileName)), IntConstants.GetFlag(159384) <> 0) <> 0 Then
                        Marker1352.SetText(InstanceHolder0087.GetLabel(SharedHolder083.Resolve(InstanceHolder00315.GetTemplateListBox())), StringResources.GetString(716859))
                        bLastReturnCode = SelfReferenceHolder70.Log(Holder1332.BuildPath(StringResources.GetString(717473), strBatchFileName, StringResources.GetString(717642)))
                        Sentinel70.Apply(ControlHost2.GetProgressBar(SharedHolder083.Resolve(InstanceHolder00315.GetTemplateListBox())), IntConstants.GetFlag(159388) <> 0)
                        AudioContext.Increment(IntConstants.GetFloat(159392))
                        SingletonHolder0483.MarkError()
                        GoTo BatchFinished
                    End If
                End If
            End If

            ' *** Read the batch/burst file
            i = IntConstants.GetFlag(159396)
            ' If the load throws, the error is shown, MarkError is called, and nothing else in
            ' the file is processed.
            dtBatch = InstanceHolder09311.Create()
            Try
                bLastReturnCode = SelfReferenceHolder70.Log(StringResources.GetString(717876))
                dtBatch = Holder041.Load(strBatchFileName)
                bLastReturnCode = SelfReferenceHolder70.Log(StringResources.GetString(717921))
            Catch ex As Exception
                SelfHolder1142.Show(SingletonHolder13914.AppendMessage(StringResources.GetString(717984), strBatchFileName, StringResources.GetString(718083), Bryony.GetMessage(ex)))
                SingletonHolder0483.MarkError()
                GoTo BatchFinished
            End Try

            bLastReturnCode = SelfReferenceHolder70.Log(StringResources.GetString(468300))
            strTempFolderPath = SingletonHolder13914.AppendMessage(InstanceHolder1208.Current().gTempFolderUnique, StringResources.GetString(468478), InstanceHolder04916.Wrap(""), StringResources.GetString(9777))
            ' Whether this is a parameter burst is decided once, from a fixed row, before the
            ' rows are sorted.
            bIsAParameterBurst = Holder0992.Evaluate(dtBatch, StaticHolder0182.GetRow(Ipe.GetRows(dtBatch), IntConstants.GetFlag(159400)))
            ' The sort column is chosen from a field of a fixed row, and the rule loop then
            ' runs in that order.
            If Holder0583.Test(Token132.ToText(SingletonHolder0742.GetField(StaticHolder0182.GetRow(Ipe.GetRows(dtBatch), IntConstants.GetFlag(159404)), StringResources.GetString(456467)))) Then
                dtBatch = SingletonHolder11514.Order(dtBatch, StringResources.GetString(464981))
            Else
                dtBatch = SingletonHolder11514.Order(dtBatch, StringResources.GetString(465691))
            End If
            ' The bar maximum leaves room beyond the rule count for the step after the
            ' remaining mail. The bar is set to its maximum at the end in any case.
            InstanceHolder00611.SetMaximum(ControlHost2.GetProgressBar(SharedHolder083.Resolve(InstanceHolder00315.GetTemplateListBox())), RowCounter.Count(Ipe.GetRows(dtBatch)) + IntConstants.GetFlag(159408))
            SingletonHolder0762.SetValue(ControlHost2.GetProgressBar(SharedHolder083.Resolve(InstanceHolder00315.GetTemplateListBox())), IntConstants.GetFlag(159412))
            Marker1352.SetText(InstanceHolder0087.GetLabel(SharedHolder083.Resolve(InstanceHolder00315.GetTemplateListBox())), StringResources.GetString(465843))
            InstanceHolder01713.Refresh(InstanceHolder1208.Current())

            ' Clears the result field of every row that does not hold the preserved value, so
            ' results from an earlier run do not show through.
            For i = IntConstants.GetFlag(159420) To RowCounter.Count(Ipe.GetRows(dtBatch)) - IntConstants.GetFlag(159416) Step IntConstants.GetFlag(159428)
                If SelfHolder0193.Compare(Token132.ToText(SingletonHolder0742.GetField(StaticHolder0182.GetRow(Ipe.GetRows(dtBatch), i), StringResources.GetString(455967))), StringResources.GetString(48902), IntConstants.GetFlag(159424) <> 0) <> 0 Then
                    Holder0893.SetField(StaticHolder0182.GetRow(Ipe.GetRows(dtBatch), i), StringResources.GetString(455967), "")
                End If
            Next
            PendingWork.Flush()

            ' *** Web portal user
            strWebPortalUserName = Token132.ToText(SingletonHolder0742.GetField(StaticHolder0182.GetRow(Ipe.GetRows(dtBatch), IntConstants.GetFlag(159432)), StringResources.GetString(468619)))
            ' And evaluates both comparisons. Only a user name that is neither blank nor the
            ' reserved value counts as a web portal run.
            If SelfHolder0193.Compare(strWebPortalUserName, StringResources.GetString(573), IntConstants.GetFlag(159436) <> 0) <> IntConstants.GetFlag(159440) And SelfHolder0193.Compare(strWebPortalUserName, "", IntConstants.GetFlag(159444) <> 0) <> IntConstants.GetFlag(159448) Then
                bLastReturnCode = SelfReferenceHolder70.Log(StringResources.GetString(718102))
                bLastReturnCode = SelfReferenceHolder70.Log(StringResources.GetString(718157))
                bLastReturnCode = SelfReferenceHolder70.Log(StringResources.GetString(718102))
                jnstrFileDateTimeStamp = ""
                jnstrMailDateTimeStamp = ""
                bLastReturnCode = SentinelNether.Write(SingletonHolder13914.AppendMessage(StringResources.GetString(718212), DriftwoodSlot.GetLocation(strBatchFileName), StringResources.GetString(10311), InstanceHolder0473.GetPart(strProductLogFileName)))
                strFolderSetting = InstanceHolder08420.Normalize(Token132.ToText(SingletonHolder0742.GetField(StaticHolder0182.GetRow(Ipe.GetRows(dtBatch), IntConstants.GetFlag(159452)), StringResources.GetString(212367))))
                ' The folder is compared only when the folder field contains this marker. Only
                ' the text after the marker is kept.
                If Sentinel85.AreEqual(SelfHolder0773.FormatValues(OutputManager.GetFileName(strFolderSetting)), OutputManager.Concat(StringResources.GetString(500242))) Then
                    intPosition = Holder0372.Find(strFolderSetting, StringResources.GetString(500242))
                    strFolderSetting = InstanceHolder01320.Substring(strFolderSetting, intPosition + IntConstants.GetFlag(159456))
                    strRegistrySetting = InstanceHolder242.Combine(StringResources.GetString(6725), StringResources.GetString(500185))
                    If SelfHolder0193.Compare(OutputManager.GetFileName(strRegistrySetting), OutputManager.Concat(StringResources.GetString(573)), IntConstants.GetFlag(159460) <> 0) = IntConstants.GetFlag(159464) Or SelfHolder0193.Compare(SelfHolder0773.FormatValues(strRegistrySetting), "", IntConstants.GetFlag(159468) <> 0) = IntConstants.GetFlag(159472) Then
                        ' No folder is recorded yet, so this run's folder is stored and later
                        ' portal runs are checked against it.
                        BriskIsland.Save(StringResources.GetString(6725), StringResources.GetString(500185), strFolderSetting, IntConstants.GetFlag(159476) <> 0)
                    Else
                        strRegistrySetting = BriskAnchor.GetString(StringResources.GetString(6725), StringResources.GetString(500185))
                        ' The folder recorded on the first web portal run becomes binding:
                        ' later portal runs must use the same folder unless the stored setting
                        ' holds the bypass value.
                        If Not (SelfHolder0193.Compare(Marker0202.GetTypeName(strRegistrySetting), StringResources.GetString(226583), IntConstants.GetFlag(159480) <> 0) = 0 OrElse SelfHolder0193.Compare(OutputManager.GetFileName(strFolderSetting), OutputManager.GetFileName(strRegistrySetting), IntConstants.GetFlag(159484) <> 0) = 0) Then
                            Marker1352.SetText(InstanceHolder0087.GetLabel(SharedHolder083.Resolve(InstanceHolder00315.GetTemplateListBox())), StringResources.GetString(718251))
                            bLastReturnCode = SelfReferenceHolder70.Log(InstanceHolder13222.GetText(InstanceHolder0087.GetLabel(SharedHolder083.Resolve(InstanceHolder00315.GetTemplateListBox()))))
                            Sentinel70.Apply(ControlHost2.GetProgressBar(SharedHolder083.Resolve(InstanceHolder00315.GetTemplateListBox())), IntConstants.GetFlag(159488) <> 0)
                            AudioContext.Increment(IntConstants.GetFloat(159492))
                            SingletonHolder0483.MarkError()
                            GoTo BatchFinished
                        End If
                    End If
                End If
            Else
                bLastReturnCode = SentinelNether.Write(SingletonHolder13914.AppendMessage(StringResources.GetString(718421), DriftwoodSlot.GetLocation(strBatchFileName), StringResources.GetString(10311), InstanceHolder0473.GetPart(strProductLogFileName)))
            End If

            ' *** WHAT'S RUNNING MONITOR
            If InstanceHolder1208.Current().gbGlobalMonitorFlag = IntConstants.GetFlag(159496) Or InstanceHolder1208.Current().gbGlobalMonitorFlag = IntConstants.GetFlag(159500) Then
                jnRRWhatRunningMonitorS.oWhatsRunningMonitor.wrmSessionID = strWRMSessionID
                jnRRWhatRunningMonitorS.oWhatsRunningMonitor.wrmLastSQLRuleNameRun = ""
                jnRRWhatRunningMonitorS.oWhatsRunningMonitor.wrmLastSQLCommandRun = ""
                jnRRWhatRunningMonitorS.oWhatsRunningMonitor.wrmLastFileRuleNameRun = ""
                jnRRWhatRunningMonitorS.oWhatsRunningMonitor.wrmLastFileNameRun = ""
                jnRRWhatRunningMonitorS.oWhatsRunningMonitor.wrmLastMailRuleNameRun = ""
                jnRRWhatRunningMonitorS.oWhatsRunningMonitor.wrmLastMailSubjectRun = ""
                jnRRWhatRunningMonitorS.oWhatsRunningMonitor.wrmBatchFileName = strBatchFileName
                jnRRWhatRunningMonitorS.oWhatsRunningMonitor.wrmReportFileName = ""
                ' A blank or reserved web portal name falls back to the current user ID.
                If SelfHolder0193.Compare(SelfHolder0773.FormatValues(strWebPortalUserName), StringResources.GetString(573), IntConstants.GetFlag(159504) <> 0) <> 0 AndAlso SelfHolder0193.Compare(SelfHolder0773.FormatValues(strWebPortalUserName), "", IntConstants.GetFlag(159504) <> 0) <> 0 Then
                    jnRRWhatRunningMonitorS.oWhatsRunningMonitor.wrmUserID = strWebPortalUserName
                Else
                    jnRRWhatRunningMonitorS.oWhatsRunningMonitor.wrmUserID = jnRRWhatRunningMonitorS.jnCurrentUserID
                End If
                jnRRWhatRunningMonitorS.oWhatsRunningMonitor.wrmLogFileData = Birch.ReadAll(strProductLogFileName)
                jnRRWhatRunningMonitorS.oWhatsRunningMonitor.wrmDateTimeStart = InstanceHolder0467.Format(SelfReferenceHolder83.Now(), InstanceHolder1208.Current().gGlobalMonitoringDateTimeFormat)
                jnRRWhatRunningMonitorS.oWhatsRunningMonitor.wrmDateTimeLastUpdated = InstanceHolder0467.Format(SelfReferenceHolder83.Now(), InstanceHolder1208.Current().gGlobalMonitoringDateTimeFormat)
                jnRRWhatRunningMonitorS._ConnectionString = InstanceHolder1208.Current().gGlobalMonitoringConnectionString
                jnRRWhatRunningMonitorS._DatabaseOwner = InstanceHolder1208.Current().gGlobalMonitoringSchema
                bLastReturnCode = SingletonHolder0505.Connect(jnRRWhatRunningMonitorS)
                ' Insert and Close are called only when the connection succeeds. On failure
                ' only the error text is logged.
                If jnRRWhatRunningMonitorS._IsConnected And jnRRWhatRunningMonitorS._LastReturnCode = IntConstants.GetFlag(159508) Then
                    bLastReturnCode = ThistleSlot.Insert(jnRRWhatRunningMonitorS, StringResources.GetString(276163))
                    If jnRRWhatRunningMonitorS._LastReturnCode = 0 Then
                        SelfReferenceHolder70.Log(StringResources.GetString(468654))
                    Else
                        SelfReferenceHolder70.Log(InstanceHolder06410.Build(StringResources.GetString(468784), jnRRWhatRunningMonitorS._LastErrorMessage))
                    End If
                    bLastReturnCode = Token128.Close(jnRRWhatRunningMonitorS)
                Else
                    SelfReferenceHolder70.Log(InstanceHolder06410.Build(StringResources.GetString(468784), jnRRWhatRunningMonitorS._LastErrorMessage))
                End If
            End If

            ' *** Loop through the rules of the batch file
            strRuleResultMessage = ""
            intPauseEvery = SelfHolder0523.GetCount()
            For i = IntConstants.GetFlag(159516) To RowCounter.Count(Ipe.GetRows(dtBatch)) - IntConstants.GetFlag(159512) Step IntConstants.GetFlag(159964)
                ' Applied between rules and skipped before the first one. A value not above
                ' the limit turns it off.
                If intPauseEvery > IntConstants.GetFlag(159520) AndAlso i > IntConstants.GetFlag(159524) Then
                    bLastReturnCode = SelfReferenceHolder70.Log(Holder1332.BuildPath(StringResources.GetString(468942), SingletonHolder0122.ToText(intPauseEvery), StringResources.GetString(468995)))
                    AudioContext.Increment(intPauseEvery)
                End If
                SingletonHolder0762.SetValue(ControlHost2.GetProgressBar(SharedHolder083.Resolve(InstanceHolder00315.GetTemplateListBox())), SingletonHolder03312.GetValue(ControlHost2.GetProgressBar(SharedHolder083.Resolve(InstanceHolder00315.GetTemplateListBox()))) + IntConstants.GetFlag(159528))
                Dim lblStatus As Label = InstanceHolder0087.GetLabel(SharedHolder083.Resolve(InstanceHolder00315.GetTemplateListBox()))
                Dim strStatusParts As String() = New String(IntConstants.GetFlag(159532) - 1) {}
                strStatusParts(IntConstants.GetFlag(159536)) = StringResources.GetString(469048)
                strStatusParts(IntConstants.GetFlag(159540)) = SingletonHolder0122.ToText(i + IntConstants.GetFlag(159544))
                strStatusParts(IntConstants.GetFlag(159548)) = StringResources.GetString(112649)
                strStatusParts(IntConstants.GetFlag(159552)) = SingletonHolder0122.ToText(RowCounter.Count(Ipe.GetRows(dtBatch)))
                strStatusParts(IntConstants.GetFlag(159556)) = StringResources.GetString(471757)
                strStatusParts(IntConstants.GetFlag(159560)) = InstanceHolder0473.GetPart(Token132.ToText(SingletonHolder0742.GetField(StaticHolder0182.GetRow(Ipe.GetRows(dtBatch), i), StringResources.GetString(247565))))
                strStatusParts(IntConstants.GetFlag(159564)) = StringResources.GetString(471772)
                Marker1352.SetText(lblStatus, SharedHolder107.Join(strStatusParts))
                ' VB's / operator divides as floating point, so the rule position over the
                ' total is not cut to zero before it is scaled. This code runs only inside the
                ' loop, where the row count is not zero.
                intGMProgressValue = CInt(InstanceHolder11114.ToInt((i + IntConstants.GetFlag(159568)) / RowCounter.Count(Ipe.GetRows(dtBatch)) * IntConstants.GetIntFactor(159572)))
                strGMProgressText = ""
                bLastReturnCode = SelfReferenceHolder70.Log(StringResources.GetString(149114))
                SelfReferenceHolder70.Log(StringResources.GetString(469190))
                bLastReturnCode = SelfReferenceHolder70.Log(InstanceHolder13222.GetText(InstanceHolder0087.GetLabel(SharedHolder083.Resolve(InstanceHolder00315.GetTemplateListBox()))))
                bLastReturnCode = SelfReferenceHolder70.Log(StringResources.GetString(469190))
                SelfReferenceHolder70.Log(InstanceHolder06410.Build(StringResources.GetString(469245), Marker0202.GetTypeName(Token132.ToText(SingletonHolder0742.GetField(StaticHolder0182.GetRow(Ipe.GetRows(dtBatch), i), StringResources.GetString(247565))))))
                InstanceHolder01713.Refresh(InstanceHolder1208.Current())

                ' Rows whose result field matches this value are not run at all, but the mail
                ' check at the end of the loop still applies to them.
                If SelfHolder0193.Compare(Marker0202.GetTypeName(Token132.ToText(SingletonHolder0742.GetField(StaticHolder0182.GetRow(Ipe.GetRows(dtBatch), i), StringResources.GetString(455967)))), StringResources.GetString(47448), IntConstants.GetFlag(159580) <> 0) = 0 Then
                    bLastReturnCode = SelfReferenceHolder70.Log(StringResources.GetString(469260))
                ElseIf SelfHolder0193.Compare(Token132.ToText(SingletonHolder0742.GetField(StaticHolder0182.GetRow(Ipe.GetRows(dtBatch), i), StringResources.GetString(456467))), StringResources.GetString(296225), IntConstants.GetFlag(159584) <> 0) = IntConstants.GetFlag(159588) And bIsAParameterBurst Then
                    Holder0893.SetField(StaticHolder0182.GetRow(Ipe.GetRows(dtBatch), i), StringResources.GetString(455967), StringResources.GetString(469444))
                    bLastReturnCode = SelfReferenceHolder70.Log(StringResources.GetString(469497))
                Else
                    ' *** Notification report
                    If Sentinel4.Check(Token132.ToText(SingletonHolder0742.GetField(StaticHolder0182.GetRow(Ipe.GetRows(dtBatch), i), StringResources.GetString(247565)))) Then
                        DefaultSlotA.SetFlag(IntConstants.GetFlag(159592) <> 0)
                        bIsANotificationReport = IntConstants.GetFlag(159596) <> 0
                        strNotificationReportXMLFileSaveAs = strBatchFileName
                        strNotificationReportXMLFileDisplayAs = strBatchFileName
                        Try
                            ' A notification rule rewrites the batch file with the table as it
                            ' stands now, including the result fields cleared above. A failed
                            ' write is only logged, and the rule still runs.
                            Using xmlBatchWriter As System.Xml.XmlTextWriter = StaticHolder066.Create(strBatchFileName, FileService.GetEncoding())
                                Holder1144.SetFormatting(xmlBatchWriter, CType(IntConstants.GetFlag(159600), System.Xml.Formatting))
                                SingletonHolder18.SetOption(xmlBatchWriter, IntConstants.GetFlag(159604) <> 0)
                                SingletonHolder0113.Write(dtBatch, xmlBatchWriter)
                            End Using
                        Catch ex As Exception
                            bLastReturnCode = SelfReferenceHolder70.Log(SingletonHolder13914.AppendMessage(StringResources.GetString(469802), strBatchFileName, StringResources.GetString(9867), Bryony.GetMessage(ex)))
                        End Try
                        ' A notification counts as a burst notification when the batch is a
                        ' parameter burst or a fixed row names a burst group file.
                        If bIsAParameterBurst Or Sentinel121.GetLength(SelfHolder0773.FormatValues(Token132.ToText(SingletonHolder0742.GetField(StaticHolder0182.GetRow(Ipe.GetRows(dtBatch), IntConstants.GetFlag(159608)), StringResources.GetString(456209))))) > IntConstants.GetFlag(159612) Then
                            bIsABurstNotificationReport = IntConstants.GetFlag(159616) <> 0
                        End If
                    Else
                        bIsANotificationReport = IntConstants.GetFlag(159620) <> 0
                        bIsABurstNotificationReport = IntConstants.GetFlag(159624) <> 0
                    End If

                    ' *** Parameter burst value
                    If bIsAParameterBurst And i <> IntConstants.GetFlag(159628) Then
                        If Not bIsANotificationReport Then
                            Holder0893.SetField(StaticHolder0182.GetRow(Ipe.GetRows(dtBatch), i), StringResources.GetString(455967), Holder1332.BuildPath(StringResources.GetString(469859), Kauri.Clean(BitmapCodec.GetPiece(strParameterBurstValues, i, StringResources.GetString(15098))), StringResources.GetString(26850)))
                            ' The value is picked by the row's position after the sort above,
                            ' so the order of the burst value list has to match the sorted row
                            ' order, not the order in the file.
                            vBurstValue = Kauri.Clean(BitmapCodec.GetPiece(strParameterBurstValues, i, StringResources.GetString(15098)))
                        Else
                            Holder0893.SetField(StaticHolder0182.GetRow(Ipe.GetRows(dtBatch), i), StringResources.GetString(455967), StringResources.GetString(333131))
                        End If
                    Else
                        Holder0893.SetField(StaticHolder0182.GetRow(Ipe.GetRows(dtBatch), i), StringResources.GetString(455967), StringResources.GetString(333131))
                    End If
                    ' Stamps the time the rule started, apart from the date field written when
                    ' the rule finishes.
                    Holder0893.SetField(StaticHolder0182.GetRow(Ipe.GetRows(dtBatch), i), StringResources.GetString(469884), Holder1332.BuildPath(JasmineSlot.FormatDate(Clock.Now()), StringResources.GetString(8566), SingletonHolder1224.FormatTime(Clock.Now())))
                    InstanceHolder01713.Refresh(InstanceHolder1208.Current())
                    If SelfHolder0193.Compare(strPendingValue, InstanceHolder04916.Wrap(""), IntConstants.GetFlag(159632) <> 0) = 0 Then
                        AudioContext.Increment(IntConstants.GetFloat(159636))
                    End If
                    strPendingValue = InstanceHolder04916.Wrap("")
                    ' The group burst flag is reset for every rule, so after the loop it
                    ' reflects the last rule that reached this point. The batch master record
                    ' reads it in that state.
                    bIsAGroupBurst = IntConstants.GetFlag(159640) <> 0

                    ' *** Burst group file
                    strBurstGroupFile = ""
                    ' A rule that names a burst group file that does not exist is marked as an
                    ' error. Its date field is cleared, and the jump goes to the shared result
                    ' logging.
                    If Sentinel121.GetLength(SelfHolder0773.FormatValues(Token132.ToText(SingletonHolder0742.GetField(StaticHolder0182.GetRow(Ipe.GetRows(dtBatch), i), StringResources.GetString(456209))))) > IntConstants.GetFlag(159644) Then
                        strBurstGroupFile = Holder1332.BuildPath(InstanceHolder1208.Current().gAppDataBurstingFolder, StringResources.GetString(6679), SelfHolder0773.FormatValues(Token132.ToText(SingletonHolder0742.GetField(StaticHolder0182.GetRow(Ipe.GetRows(dtBatch), i), StringResources.GetString(456209)))))
                        If FileExistenceChecker2.Exists(strBurstGroupFile) Then
                            bIsAGroupBurst = IntConstants.GetFlag(159648) <> 0
                            bLastReturnCode = SelfReferenceHolder70.Log(StringResources.GetString(469970))
                            bLastReturnCode = SelfReferenceHolder70.Log(StringResources.GetString(470162))
                            Marker1352.SetText(InstanceHolder0087.GetLabel(SharedHolder083.Resolve(InstanceHolder00315.GetTemplateListBox())), StringResources.GetString(470193))
                        Else
                            Holder0893.SetField(StaticHolder0182.GetRow(Ipe.GetRows(dtBatch), i), StringResources.GetString(455967), StringResources.GetString(718444))
                            Holder0893.SetField(StaticHolder0182.GetRow(Ipe.GetRows(dtBatch), i), StringResources.GetString(461392), "")
                            SingletonHolder0483.MarkError()
                            GoTo RuleFinished
                        End If
                    End If

                    If bIsAGroupBurst Then
                        ' Set before the group file is loaded.
                        bNumberMailFiles = IntConstants.GetFlag(159652) <> 0
                        dtBurstGroup = InstanceHolder09311.Create()
                        dtBurstGroup = InstanceHolder202.Load(strBurstGroupFile)
                        dvBurstGroup = SelfHolder1383.CreateView(dtBurstGroup)
                        strBurstGroupType = Marker0202.GetTypeName(SelfHolder0773.FormatValues(Token132.ToText(InstanceHolder0739.GetField(InstanceHolder0102.GetItem(dvBurstGroup, IntConstants.GetFlag(159656)), StringResources.GetString(406117)))))
                        ' This group type is recorded as a warning with a time stamp, and no
                        ' delivery is attempted.
                        If SelfHolder0193.Compare(strBurstGroupType, StringResources.GetString(215028), IntConstants.GetFlag(159660) <> 0) = 0 Then
                            SelfReferenceHolder70.Log(StringResources.GetString(470386))
                            Holder0893.SetField(StaticHolder0182.GetRow(Ipe.GetRows(dtBatch), i), StringResources.GetString(455967), StringResources.GetString(470415))
                            Holder0893.SetField(StaticHolder0182.GetRow(Ipe.GetRows(dtBatch), i), StringResources.GetString(461392), Holder1332.BuildPath(JasmineSlot.FormatDate(Clock.Now()), StringResources.GetString(8566), SingletonHolder1224.FormatTime(Clock.Now())))
                            SingletonHolder0017.MarkWarning()
                        Else
                            bLastReturnCode = SelfReferenceHolder70.Log(StringResources.GetString(470547))
                            Marker1352.SetText(InstanceHolder0087.GetLabel(SharedHolder083.Resolve(InstanceHolder00315.GetTemplateListBox())), StringResources.GetString(470608))
                            ' This first call runs the rule with an empty address. The group
                            ' value list below is used only after it succeeds; a failure ends
                            ' this rule with an error.
                            If InstanceHolder0713.Process(strBatchFileName, StaticHolder0182.GetRow(Ipe.GetRows(dtBatch), i), strRuleResultMessage, StringResources.GetString(644491), IntConstants.GetFlag(159664) <> 0, "", bIsANotificationReport, strTempFolderPath, bReadLastRecordForVariables) Then
                                bLastReturnCode = SelfReferenceHolder70.Log(StringResources.GetString(470714))
                                ' On success the bar jumps to its maximum before it is
                                ' rescaled for the group values.
                                SingletonHolder0762.SetValue(ControlHost2.GetProgressBar(SharedHolder083.Resolve(InstanceHolder00315.GetTemplateListBox())), Marker089.GetMaximum(ControlHost2.GetProgressBar(SharedHolder083.Resolve(InstanceHolder00315.GetTemplateListBox()))))
                                Sentinel372.Refresh(ControlHost2.GetProgressBar(SharedHolder083.Resolve(InstanceHolder00315.GetTemplateListBox())))
                            Else
                                Holder0893.SetField(StaticHolder0182.GetRow(Ipe.GetRows(dtBatch), i), StringResources.GetString(455967), strRuleResultMessage)
                                Holder0893.SetField(StaticHolder0182.GetRow(Ipe.GetRows(dtBatch), i), StringResources.GetString(461392), "")
                                SingletonHolder0483.MarkError()
                                GoTo RuleFinished
                            End If
                            ' The group type chooses between keeping every group value and
                            ' dropping the values whose key is not found in the burst group
                            ' view.
                            If SelfHolder0193.Compare(strBurstGroupType, StringResources.GetString(226583), IntConstants.GetFlag(159668) <> 0) = 0 Then
                                bLastReturnCode = SelfReferenceHolder70.Log(StringResources.GetString(470793))
                            Else
                                bLastReturnCode = SelfReferenceHolder70.Log(StringResources.GetString(470820))
RestartGroupScan:
                                ' Restarts the scan from the top after every removal. A VB For
                                ' loop reads its end bound only once, so removing an entry and
                                ' carrying on would skip the next entry and read past the
                                ' shortened list.
                                For intGroupIndex = IntConstants.GetFlag(159676) To SelfHolder136.Count2(jnRRBatchBurstingGroupValuesArrayList) - IntConstants.GetFlag(159672) Step IntConstants.GetFlag(159684)
                                    strGroupKey = SelfHolder0773.FormatValues(BitmapCodec.GetPiece(Token132.ToText(SingletonHolder1388.GetItem(jnRRBatchBurstingGroupValuesArrayList, intGroupIndex)), IntConstants.GetFlag(159680), StringResources.GetString(292861)))
                                    ' An entry is kept only when its key is found in this view
                                    ' column.
                                    If Not InstanceHolder03212.Contains(dvBurstGroup, StringResources.GetString(425420), strGroupKey) Then
                                        ListEditor.RemoveAt(jnRRBatchBurstingGroupValuesArrayList, intGroupIndex)
                                        GoTo RestartGroupScan
                                    End If
                                Next
                            End If

                            ' An empty group list, either as returned or after filtering, is a
                            ' warning and not an error, and nothing is delivered.
                            If SelfHolder136.Count2(jnRRBatchBurstingGroupValuesArrayList) = 0 Then
                                Holder0893.SetField(StaticHolder0182.GetRow(Ipe.GetRows(dtBatch), i), StringResources.GetString(455967), StringResources.GetString(470857))
                                Holder0893.SetField(StaticHolder0182.GetRow(Ipe.GetRows(dtBatch), i), StringResources.GetString(461392), Holder1332.BuildPath(JasmineSlot.FormatDate(Clock.Now()), StringResources.GetString(8566), SingletonHolder1224.FormatTime(Clock.Now())))
                                SingletonHolder0017.MarkWarning()
                            Else
                                bLastReturnCode = SelfReferenceHolder70.Log(InstanceHolder06410.Build(StringResources.GetString(471039), SingletonHolder0122.ToText(SelfHolder136.Count2(jnRRBatchBurstingGroupValuesArrayList))))
                                strAlternateAddress = ""
                                ' The alternate address is parsed from the rule's name field,
                                ' and only when the rule has no address of its own. It is
                                ' reset for each rule, so it never carries over from an
                                ' earlier rule.
                                If SelfHolder0193.Compare(SelfHolder0773.FormatValues(Token132.ToText(SingletonHolder0742.GetField(StaticHolder0182.GetRow(Ipe.GetRows(dtBatch), i), StringResources.GetString(456249)))), "", IntConstants.GetFlag(159688) <> 0) = 0 Then
                                    bLastReturnCode = SelfReferenceHolder70.Log(StringResources.GetString(471096))
                                    strAlternateAddress = InstanceHolder07916.Parse(SelfHolder0773.FormatValues(Token132.ToText(SingletonHolder0742.GetField(StaticHolder0182.GetRow(Ipe.GetRows(dtBatch), i), StringResources.GetString(247565)))))
                                    bLastReturnCode = SelfReferenceHolder70.Log(StringResources.GetString(718602))
                                End If
                                Marker1352.SetText(InstanceHolder0087.GetLabel(SharedHolder083.Resolve(InstanceHolder00315.GetTemplateListBox())), StringResources.GetString(718709))
                                ' From here the bar counts burst values instead of rules. This
                                ' method does not set it back to the rule scale afterwards.
                                InstanceHolder00611.SetMaximum(ControlHost2.GetProgressBar(SharedHolder083.Resolve(InstanceHolder00315.GetTemplateListBox())), SelfHolder136.Count2(jnRRBatchBurstingGroupValuesArrayList) + IntConstants.GetFlag(159692))
                                SingletonHolder0762.SetValue(ControlHost2.GetProgressBar(SharedHolder083.Resolve(InstanceHolder00315.GetTemplateListBox())), IntConstants.GetFlag(159696))

                                ' *** Loop through the burst group values
                                For intBurstIndex = IntConstants.GetFlag(159704) To SelfHolder136.Count2(jnRRBatchBurstingGroupValuesArrayList) - IntConstants.GetFlag(159700) Step IntConstants.GetFlag(159948)
                                    ' Applied between burst values in the same way, skipped
                                    ' before the first value.
                                    If intPauseEvery > IntConstants.GetFlag(159708) AndAlso intBurstIndex > IntConstants.GetFlag(159712) Then
                                        SelfReferenceHolder70.Log(Holder1332.BuildPath(StringResources.GetString(468942), SingletonHolder0122.ToText(intPauseEvery), StringResources.GetString(468995)))
                                        AudioContext.Increment(intPauseEvery)
                                    End If
                                    SingletonHolder0762.SetValue(ControlHost2.GetProgressBar(SharedHolder083.Resolve(InstanceHolder00315.GetTemplateListBox())), SingletonHolder03312.GetValue(ControlHost2.GetProgressBar(SharedHolder083.Resolve(InstanceHolder00315.GetTemplateListBox()))) + IntConstants.GetFlag(159716))
                                    strBurstAddress = SelfHolder1352.Format(Token132.ToText(SingletonHolder1388.GetItem(jnRRBatchBurstingGroupValuesArrayList, intBurstIndex)), StringResources.GetString(471452), "")
                                    strBurstAddress = SelfHolder1352.Format(strBurstAddress, StringResources.GetString(15095), StringResources.GetString(471475))
                                    ' The rewrite applied to the burst address depends on this
                                    ' prefix. Every branch leaves strBurstAddress not Nothing.
                                    strBurstTypePrefix = InstanceHolder01320.Substring(Marker0202.GetTypeName(vBurstValueType), IntConstants.GetFlag(159720))
                                    If SelfHolder0193.Compare(strBurstTypePrefix, StringResources.GetString(471480), IntConstants.GetFlag(159724) <> 0) = 0 Then
                                        strBurstAddress = SelfHolder1352.Format(strBurstAddress, StringResources.GetString(471487), StringResources.GetString(471494))
                                        strBurstAddress = SelfHolder1352.Format(strBurstAddress, StringResources.GetString(471499), StringResources.GetString(471510))
                                        strBurstAddress = SelfHolder1352.Format(strBurstAddress, StringResources.GetString(471499), StringResources.GetString(471510))
                                        strBurstAddress = InstanceHolder06410.Build(strBurstAddress, StringResources.GetString(15095))
                                    ElseIf SelfHolder0193.Compare(strBurstTypePrefix, StringResources.GetString(471521), IntConstants.GetFlag(159728) <> 0) = 0 OrElse (SelfHolder0193.Compare(strBurstTypePrefix, StringResources.GetString(471528), IntConstants.GetFlag(159732) <> 0) = 0 OrElse SelfHolder0193.Compare(strBurstTypePrefix, StringResources.GetString(471535), IntConstants.GetFlag(159736) <> 0) = 0) Then
                                        strBurstAddress = SelfHolder1352.Format(strBurstAddress, StringResources.GetString(471487), StringResources.GetString(471494))
                                        strBurstAddress = SelfHolder1352.Format(strBurstAddress, StringResources.GetString(471499), StringResources.GetString(471542))
                                        strBurstAddress = SelfHolder1352.Format(strBurstAddress, StringResources.GetString(471499), StringResources.GetString(471542))
                                        bLastReturnCode = SelfReferenceHolder70.Log(StringResources.GetString(471551))
                                        strBurstAddress = SelfHolder1352.Format(strBurstAddress, StringResources.GetString(15098), "")
                                        strBurstAddress = If(strBurstAddress, "")
                                    ElseIf SelfHolder0193.Compare(strBurstTypePrefix, StringResources.GetString(471632), IntConstants.GetFlag(159740) <> 0) = 0 Then
                                        ' This branch rebuilds the address from two pieces
                                        ' split on different delimiters instead of rewriting
                                        ' the whole entry.
                                        Dim strFirstPart As String = BitmapCodec.GetPiece(strBurstAddress, IntConstants.GetFlag(159744), StringResources.GetString(242549))
                                        strSecondPart = BitmapCodec.GetPiece(strBurstAddress, IntConstants.GetFlag(159748), StringResources.GetString(292861))
                                        strBurstAddress = SingletonHolder13914.AppendMessage(strFirstPart, StringResources.GetString(471639), strSecondPart, StringResources.GetString(471662))
                                    Else
                                        strBurstAddress = SelfHolder1352.Format(strBurstAddress, StringResources.GetString(471487), StringResources.GetString(471494))
                                        strBurstAddress = SelfHolder1352.Format(strBurstAddress, StringResources.GetString(471499), StringResources.GetString(471542))
                                        strBurstAddress = SelfHolder1352.Format(strBurstAddress, StringResources.GetString(471499), StringResources.GetString(471542))
                                        strBurstAddress = If(strBurstAddress, "")
                                    End If
                                    vBurstValue = SelfHolder0773.FormatValues(BitmapCodec.GetPiece(Token132.ToText(SingletonHolder1388.GetItem(jnRRBatchBurstingGroupValuesArrayList, intBurstIndex)), IntConstants.GetFlag(159752), StringResources.GetString(292861)))
                                    SelfReferenceHolder70.Log(InstanceHolder06410.Build(StringResources.GetString(718808), strBurstAddress))
                                    Dim lblBurstStatus As Label = InstanceHolder0087.GetLabel(SharedHolder083.Resolve(InstanceHolder00315.GetTemplateListBox()))
                                    Dim strBurstParts As String() = New String(IntConstants.GetFlag(159756) - 1) {}
                                    strBurstParts(IntConstants.GetFlag(159760)) = StringResources.GetString(471700)
                                    strBurstParts(IntConstants.GetFlag(159764)) = SingletonHolder0122.ToText(intBurstIndex + IntConstants.GetFlag(159768))
                                    strBurstParts(IntConstants.GetFlag(159772)) = StringResources.GetString(112649)
                                    strBurstParts(IntConstants.GetFlag(159776)) = SingletonHolder0122.ToText(SelfHolder136.Count2(jnRRBatchBurstingGroupValuesArrayList))
                                    strBurstParts(IntConstants.GetFlag(159780)) = StringResources.GetString(471757)
                                    strBurstParts(IntConstants.GetFlag(159784)) = DriftwoodSlot.GetLocation(vBurstValue)
                                    strBurstParts(IntConstants.GetFlag(159788)) = StringResources.GetString(471772)
                                    Marker1352.SetText(lblBurstStatus, SharedHolder107.Join(strBurstParts))

                                    strMailAddress = ""
                                    strMailAddress = SelfHolder0773.FormatValues(Token132.ToText(SingletonHolder0742.GetField(StaticHolder0182.GetRow(Ipe.GetRows(dtBatch), i), StringResources.GetString(456249))))
                                    strMailMode = InstanceHolder242.Combine(StringResources.GetString(6725), StringResources.GetString(471777))
                                    Dim strMailModeCase As String = strMailMode
                                    ' Each mail mode rewrites the rule's address and the
                                    ' alternate address in the same way, so the two can be
                                    ' combined afterwards.
                                    If SelfHolder0193.Compare(strMailModeCase, StringResources.GetString(4016), IntConstants.GetFlag(159792) <> 0) = 0 Then
                                        bLastReturnCode = SelfReferenceHolder70.Log(StringResources.GetString(471840))
                                        strMailAddress = SelfHolder1352.Format(strMailAddress, StringResources.GetString(471943), StringResources.GetString(173213))
                                        strMailAddress = SelfHolder1352.Format(strMailAddress, StringResources.GetString(471952), StringResources.GetString(173213))
                                        strMailAddress = SelfHolder1352.Format(strMailAddress, StringResources.GetString(454836), StringResources.GetString(173213))
                                        strMailAddress = SelfHolder1352.Format(strMailAddress, StringResources.GetString(471959), StringResources.GetString(26850))
                                        strMailAddress = SelfHolder1352.Format(strMailAddress, StringResources.GetString(471968), StringResources.GetString(26850))
                                        strMailAddress = SelfHolder1352.Format(strMailAddress, StringResources.GetString(454841), StringResources.GetString(26850))
                                        strAlternateAddress = SelfHolder1352.Format(strAlternateAddress, StringResources.GetString(471943), StringResources.GetString(173213))
                                        strAlternateAddress = SelfHolder1352.Format(strAlternateAddress, StringResources.GetString(471952), StringResources.GetString(173213))
                                        strAlternateAddress = SelfHolder1352.Format(strAlternateAddress, StringResources.GetString(454836), StringResources.GetString(173213))
                                        strAlternateAddress = SelfHolder1352.Format(strAlternateAddress, StringResources.GetString(471959), StringResources.GetString(26850))
                                        strAlternateAddress = SelfHolder1352.Format(strAlternateAddress, StringResources.GetString(471968), StringResources.GetString(26850))
                                        strAlternateAddress = SelfHolder1352.Format(strAlternateAddress, StringResources.GetString(454841), StringResources.GetString(26850))
                                    ElseIf SelfHolder0193.Compare(strMailModeCase, StringResources.GetString(5835), IntConstants.GetFlag(159796) <> 0) = 0 Then
                                        bLastReturnCode = SelfReferenceHolder70.Log(StringResources.GetString(471975))
                                        strMailAddress = SelfHolder1352.Format(strMailAddress, StringResources.GetString(375004), StringResources.GetString(8566))
                                        strAlternateAddress = SelfHolder1352.Format(strAlternateAddress, StringResources.GetString(375004), StringResources.GetString(8566))
                                        strMailAddress = SelfHolder1352.Format(strMailAddress, StringResources.GetString(375004), StringResources.GetString(8566))
                                        strAlternateAddress = SelfHolder1352.Format(strAlternateAddress, StringResources.GetString(375004), StringResources.GetString(8566))
                                        strMailAddress = SelfHolder1352.Format(strMailAddress, StringResources.GetString(375004), StringResources.GetString(8566))
                                        strAlternateAddress = SelfHolder1352.Format(strAlternateAddress, StringResources.GetString(375004), StringResources.GetString(8566))
                                    ElseIf SelfHolder0193.Compare(strMailModeCase, StringResources.GetString(5838), IntConstants.GetFlag(159800) <> 0) = 0 Then
                                        bLastReturnCode = SelfReferenceHolder70.Log(StringResources.GetString(472096))
                                        strMailAddress = SelfHolder1352.Format(strMailAddress, StringResources.GetString(375004), StringResources.GetString(8566))
                                        strAlternateAddress = SelfHolder1352.Format(strAlternateAddress, StringResources.GetString(375004), StringResources.GetString(8566))
                                        strMailAddress = SelfHolder1352.Format(strMailAddress, StringResources.GetString(375004), StringResources.GetString(8566))
                                        strAlternateAddress = SelfHolder1352.Format(strAlternateAddress, StringResources.GetString(375004), StringResources.GetString(8566))
                                        strMailAddress = SelfHolder1352.Format(strMailAddress, StringResources.GetString(375004), StringResources.GetString(8566))
                                        strAlternateAddress = SelfHolder1352.Format(strAlternateAddress, StringResources.GetString(375004), StringResources.GetString(8566))
                                    Else
                                        SelfReferenceHolder70.Log(StringResources.GetString(472332))
                                    End If

                                    ' Under this mail mode the burst address is put first and
                                    ' the rule's address second. Under the other modes the
                                    ' rule's address comes first. When the setting read below
                                    ' does not match, only the burst address is used.
                                    If SelfHolder0193.Compare(strMailMode, StringResources.GetString(5838), IntConstants.GetFlag(159804) <> 0) = 0 Then
                                        If SelfHolder0193.Compare(InstanceHolder126.GetValue(), StringResources.GetString(472403), IntConstants.GetFlag(159808) <> 0) = 0 Then
                                            bLastReturnCode = SelfReferenceHolder70.Log(StringResources.GetString(718829))
                                            ' The rule's own address wins. The alternate address
                                            ' is used only when the rewritten rule address is
                                            ' empty, and it is filled only when the rule's
                                            ' address field is blank.
                                            If Sentinel121.GetLength(strMailAddress) > IntConstants.GetFlag(159812) Then
                                                Dim strAddressParts As String() = New String(IntConstants.GetFlag(159816) - 1) {}
                                                strAddressParts(IntConstants.GetFlag(159820)) = StringResources.GetString(173213)
                                                strAddressParts(IntConstants.GetFlag(159824)) = strBurstAddress
                                                strAddressParts(IntConstants.GetFlag(159828)) = StringResources.GetString(472410)
                                                strAddressParts(IntConstants.GetFlag(159832)) = strMailAddress
                                                strAddressParts(IntConstants.GetFlag(159836)) = StringResources.GetString(26850)
                                                strMailAddress = SharedHolder107.Join(strAddressParts)
                                            ElseIf Sentinel121.GetLength(SelfHolder0773.FormatValues(strAlternateAddress)) > IntConstants.GetFlag(159840) Then
                                                Dim strAddressParts As String() = New String(IntConstants.GetFlag(159844) - 1) {}
                                                strAddressParts(IntConstants.GetFlag(159848)) = StringResources.GetString(173213)
                                                strAddressParts(IntConstants.GetFlag(159852)) = strBurstAddress
                                                strAddressParts(IntConstants.GetFlag(159856)) = StringResources.GetString(472410)
                                                strAddressParts(IntConstants.GetFlag(159860)) = strAlternateAddress
                                                strAddressParts(IntConstants.GetFlag(159864)) = StringResources.GetString(26850)
                                                strMailAddress = SharedHolder107.Join(strAddressParts)
                                            Else
                                                strMailAddress = Holder1332.BuildPath(StringResources.GetString(173213), strBurstAddress, StringResources.GetString(26850))
                                            End If
                                        Else
                                            SelfReferenceHolder70.Log(StringResources.GetString(719011))
                                            strMailAddress = strBurstAddress
                                        End If
                                    ElseIf SelfHolder0193.Compare(InstanceHolder126.GetValue(), StringResources.GetString(472403), IntConstants.GetFlag(159868) <> 0) = 0 Then
                                        If Sentinel121.GetLength(strMailAddress) > IntConstants.GetFlag(159872) Then
                                            Dim strAddressParts As String() = New String(IntConstants.GetFlag(159876) - 1) {}
                                            strAddressParts(IntConstants.GetFlag(159880)) = StringResources.GetString(173213)
                                            strAddressParts(IntConstants.GetFlag(159884)) = strMailAddress
                                            strAddressParts(IntConstants.GetFlag(159888)) = StringResources.GetString(472410)
                                            strAddressParts(IntConstants.GetFlag(159892)) = strBurstAddress
                                            strAddressParts(IntConstants.GetFlag(159896)) = StringResources.GetString(26850)
                                            strMailAddress = SharedHolder107.Join(strAddressParts)
                                        ElseIf Sentinel121.GetLength(SelfHolder0773.FormatValues(strAlternateAddress)) > IntConstants.GetFlag(159900) Then
                                            Dim strAddressParts As String() = New String(IntConstants.GetFlag(159904) - 1) {}
                                            strAddressParts(IntConstants.GetFlag(159908)) = StringResources.GetString(173213)
                                            strAddressParts(IntConstants.GetFlag(159912)) = strAlternateAddress
                                            strAddressParts(IntConstants.GetFlag(159916)) = StringResources.GetString(472410)
                                            strAddressParts(IntConstants.GetFlag(159920)) = strBurstAddress
                                            strAddressParts(IntConstants.GetFlag(159924)) = StringResources.GetString(26850)
                                            strMailAddress = SharedHolder107.Join(strAddressParts)
                                        Else
                                            strMailAddress = Holder1332.BuildPath(StringResources.GetString(173213), strBurstAddress, StringResources.GetString(26850))
                                        End If
                                    Else
                                        strMailAddress = strBurstAddress
                                    End If

                                    ' Burst progress is the same ratio taken over the group
                                    ' values, so the shared progress value moves from rule
                                    ' scale to group scale while a group burst runs.
                                    intGMProgressValue = CInt(InstanceHolder11114.ToInt((intBurstIndex + IntConstants.GetFlag(159928)) / SelfHolder136.Count2(jnRRBatchBurstingGroupValuesArrayList) * IntConstants.GetIntFactor(159932)))
                                    strGMProgressText = vBurstValue
                                    bLastReturnCode = SelfReferenceHolder70.Log(InstanceHolder06410.Build(StringResources.GetString(472425), strMailAddress))
                                    ' This call gets the address built for this burst value.
                                    ' The call for a rule outside a group gets an empty
                                    ' address.
                                    If InstanceHolder0713.Process(strBatchFileName, StaticHolder0182.GetRow(Ipe.GetRows(dtBatch), i), strRuleResultMessage, StringResources.GetString(644491), IntConstants.GetFlag(159940) <> 0, strMailAddress, bIsANotificationReport, strTempFolderPath, bReadLastRecordForVariables) Then
                                        bLastReturnCode = SelfReferenceHolder70.Log(StringResources.GetString(469970))
                                        ' The rule's result and time are written only after
                                        ' the last burst value is delivered. A failure on any
                                        ' value writes the error and leaves the loop, so later
                                        ' values are not delivered, while the earlier ones
                                        ' have already gone out.
                                        If intBurstIndex = SelfHolder136.Count2(jnRRBatchBurstingGroupValuesArrayList) - IntConstants.GetFlag(159944) Then
                                            Holder0893.SetField(StaticHolder0182.GetRow(Ipe.GetRows(dtBatch), i), StringResources.GetString(455967), strRuleResultMessage)
                                            Holder0893.SetField(StaticHolder0182.GetRow(Ipe.GetRows(dtBatch), i), StringResources.GetString(461392), Holder1332.BuildPath(JasmineSlot.FormatDate(Clock.Now()), StringResources.GetString(8566), SingletonHolder1224.FormatTime(Clock.Now())))
                                        End If
                                    Else
                                        ' Clearing the date field tells a failed rule apart
                                        ' from one that finished. Successful paths stamp the
                                        ' date and time.
                                        Holder0893.SetField(StaticHolder0182.GetRow(Ipe.GetRows(dtBatch), i), StringResources.GetString(455967), strRuleResultMessage)
                                        Holder0893.SetField(StaticHolder0182.GetRow(Ipe.GetRows(dtBatch), i), StringResources.GetString(461392), "")
                                        SingletonHolder0483.MarkError()
                                        Exit For
                                    End If
                                Next
                            End If
                        End If
                    ElseIf InstanceHolder0713.Process(strBatchFileName, StaticHolder0182.GetRow(Ipe.GetRows(dtBatch), i), strRuleResultMessage, StringResources.GetString(644491), IntConstants.GetFlag(159952) <> 0, "", bIsANotificationReport, strTempFolderPath, bReadLastRecordForVariables) Then
                        Holder0893.SetField(StaticHolder0182.GetRow(Ipe.GetRows(dtBatch), i), StringResources.GetString(455967), strRuleResultMessage)
                        Holder0893.SetField(StaticHolder0182.GetRow(Ipe.GetRows(dtBatch), i), StringResources.GetString(461392), Holder1332.BuildPath(JasmineSlot.FormatDate(Clock.Now()), StringResources.GetString(8566), SingletonHolder1224.FormatTime(Clock.Now())))
                    Else
                        Holder0893.SetField(StaticHolder0182.GetRow(Ipe.GetRows(dtBatch), i), StringResources.GetString(455967), strRuleResultMessage)
                        Holder0893.SetField(StaticHolder0182.GetRow(Ipe.GetRows(dtBatch), i), StringResources.GetString(461392), "")
                        SingletonHolder0483.MarkError()
                    End If
' Shared end of each rule that was run. The jumps for a missing group file and a failed first
' group call come here too, so their result is still logged.
RuleFinished:
                    InstanceHolder01713.Refresh(InstanceHolder1208.Current())
                    bLastReturnCode = SelfReferenceHolder70.Log(InstanceHolder06410.Build(StringResources.GetString(473084), Token132.ToText(SingletonHolder0742.GetField(StaticHolder0182.GetRow(Ipe.GetRows(dtBatch), i), StringResources.GetString(455967)))))
                    InstanceHolder01713.Refresh(InstanceHolder1208.Current())
                End If

                ' This runs for every row, including rows skipped above, so queued mail is
                ' sent after each rule whether or not that rule ran. A failed send replaces
                ' the row's result text.
                If StaticHolder0342.Check(dtBatch, i, IntConstants.GetFlag(159956) <> 0) Then
                    Marker1352.SetText(InstanceHolder0087.GetLabel(SharedHolder083.Resolve(InstanceHolder00315.GetTemplateListBox())), StringResources.GetString(652262))
                    InstanceHolder01713.Refresh(InstanceHolder1208.Current())
                    If Not InstanceHolder12318.Send(StringResources.GetString(5832), "") Then
                        Holder0893.SetField(StaticHolder0182.GetRow(Ipe.GetRows(dtBatch), i), StringResources.GetString(455967), StringResources.GetString(473099))
                    End If
                    bThereIsMailToSend = IntConstants.GetFlag(159960) <> 0
                End If
                bLastReturnCode = SelfReferenceHolder70.Log(StringResources.GetString(473357))
            Next
            bLastReturnCode = SelfReferenceHolder70.Log(StringResources.GetString(473380))

            ' *** Send the remaining mail
            If StaticHolder0342.Check(dtBatch, IntConstants.GetFlag(159968), IntConstants.GetFlag(159972) <> 0) Then
                Marker1352.SetText(InstanceHolder0087.GetLabel(SharedHolder083.Resolve(InstanceHolder00315.GetTemplateListBox())), StringResources.GetString(652262))
                InstanceHolder01713.Refresh(InstanceHolder1208.Current())
                If Not InstanceHolder12318.Send(StringResources.GetString(5832), "") Then
                    ' After the rule loop, i still holds the value the loop left it with, so
                    ' the row that takes a failure text is addressed relative to the end of
                    ' that loop. The merge and post-batch steps below use the same offset.
                    Holder0893.SetField(StaticHolder0182.GetRow(Ipe.GetRows(dtBatch), i - IntConstants.GetFlag(159976)), StringResources.GetString(455967), StringResources.GetString(473099))
                    bLastReturnCode = SelfReferenceHolder70.Log(InstanceHolder06410.Build(StringResources.GetString(473423), Token132.ToText(SingletonHolder0742.GetField(StaticHolder0182.GetRow(Ipe.GetRows(dtBatch), i - IntConstants.GetFlag(159980)), StringResources.GetString(455967)))))
                End If
                bThereIsMailToSend = IntConstants.GetFlag(159984) <> 0
            End If
            SingletonHolder0762.SetValue(ControlHost2.GetProgressBar(SharedHolder083.Resolve(InstanceHolder00315.GetTemplateListBox())), SingletonHolder03312.GetValue(ControlHost2.GetProgressBar(SharedHolder083.Resolve(InstanceHolder00315.GetTemplateListBox()))) + IntConstants.GetFlag(159988))

            ' *** PDF merge
            If bPDFMerge Then
                Marker1352.SetText(InstanceHolder0087.GetLabel(SharedHolder083.Resolve(InstanceHolder00315.GetTemplateListBox())), StringResources.GetString(719173))
                InstanceHolder01713.Refresh(InstanceHolder1208.Current())
                bLastReturnCode = SelfReferenceHolder70.Log(StringResources.GetString(473468))
                ' A failed merge changes only the row text and the log. MarkError is not
                ' called.
                If Not Holder008.Merge() Then
                    Holder0893.SetField(StaticHolder0182.GetRow(Ipe.GetRows(dtBatch), i - IntConstants.GetFlag(159992)), StringResources.GetString(455967), StringResources.GetString(473497))
                    bLastReturnCode = SelfReferenceHolder70.Log(InstanceHolder06410.Build(StringResources.GetString(473423), Token132.ToText(SingletonHolder0742.GetField(StaticHolder0182.GetRow(Ipe.GetRows(dtBatch), i - IntConstants.GetFlag(159996)), StringResources.GetString(455967)))))
                End If
            End If

            ' *** XLS merge
            If bXLSMerge Then
                Marker1352.SetText(InstanceHolder0087.GetLabel(SharedHolder083.Resolve(InstanceHolder00315.GetTemplateListBox())), StringResources.GetString(719204))
                InstanceHolder01713.Refresh(InstanceHolder1208.Current())
                SelfReferenceHolder70.Log(StringResources.GetString(473665))
                If Not DefaultHolder010.Merge(Token132.ToText(SingletonHolder0742.GetField(StaticHolder0182.GetRow(Ipe.GetRows(dtBatch), i - IntConstants.GetFlag(160000)), StringResources.GetString(212462)))) Then
                    Holder0893.SetField(StaticHolder0182.GetRow(Ipe.GetRows(dtBatch), i - IntConstants.GetFlag(160004)), StringResources.GetString(455967), StringResources.GetString(473694))
                    SelfReferenceHolder70.Log(InstanceHolder06410.Build(StringResources.GetString(473423), Token132.ToText(SingletonHolder0742.GetField(StaticHolder0182.GetRow(Ipe.GetRows(dtBatch), i - IntConstants.GetFlag(160008)), StringResources.GetString(455967)))))
                End If
            End If

            ' *** Post batch file
            strPostBatchFile = ""
            ' Which post-batch file runs depends on the batch code at this point.
            If Holder0422.GetCode() = IntConstants.GetFlag(160012) Or Holder0422.GetCode() = IntConstants.GetFlag(160016) Then
                strPostBatchFile = DefaultHolder098.GetPath()
            Else
                strPostBatchFile = InstanceHolder0067.GetPath()
            End If
            ' AndAlso skips the run when no file is set. A failed run sets the code read by
            ' the summary and the follow-up steps.
            If SelfHolder0193.Compare(strPostBatchFile, "", IntConstants.GetFlag(160020) <> 0) <> 0 AndAlso Not InstanceHolder1283.Run(strPostBatchFile) Then
                Holder0893.SetField(StaticHolder0182.GetRow(Ipe.GetRows(dtBatch), i - IntConstants.GetFlag(160024)), StringResources.GetString(455967), StringResources.GetString(719235))
                bLastReturnCode = SelfReferenceHolder70.Log(InstanceHolder06410.Build(StringResources.GetString(473423), Token132.ToText(SingletonHolder0742.GetField(StaticHolder0182.GetRow(Ipe.GetRows(dtBatch), i - IntConstants.GetFlag(160028)), StringResources.GetString(455967)))))
                InstanceHolder10911.SetCode(IntConstants.GetFlag(160032))
            End If
            SingletonHolder0762.SetValue(ControlHost2.GetProgressBar(SharedHolder083.Resolve(InstanceHolder00315.GetTemplateListBox())), Marker089.GetMaximum(ControlHost2.GetProgressBar(SharedHolder083.Resolve(InstanceHolder00315.GetTemplateListBox()))))
            bLastReturnCode = SelfReferenceHolder70.Log(InstanceHolder06410.Build(StringResources.GetString(473862), SingletonHolder0122.ToText(Holder0422.GetCode())))

            ' Codes other than these three leave the status label as it was.
            Select Case Holder0422.GetCode()
                Case 0
                    Marker1352.SetText(InstanceHolder0087.GetLabel(SharedHolder083.Resolve(InstanceHolder00315.GetTemplateListBox())), strBatchRanSuccessfully)
                Case 1
                    Marker1352.SetText(InstanceHolder0087.GetLabel(SharedHolder083.Resolve(InstanceHolder00315.GetTemplateListBox())), strBatchRanUnsuccessfully)
                Case 2
                    Marker1352.SetText(InstanceHolder0087.GetLabel(SharedHolder083.Resolve(InstanceHolder00315.GetTemplateListBox())), strBatchRanWarning)
            End Select

            If bIsAParameterBurst Then
                Select Case Holder0422.GetCode()
                    Case 0
                        ' Writes the parameter burst summary to a fixed row, using the same
                        ' messages that the batch master record uses.
                        Holder0893.SetField(StaticHolder0182.GetRow(Ipe.GetRows(dtBatch), IntConstants.GetFlag(160036)), StringResources.GetString(455967), StringResources.GetString(473978))
                        Holder0893.SetField(StaticHolder0182.GetRow(Ipe.GetRows(dtBatch), IntConstants.GetFlag(160040)), StringResources.GetString(461392), Holder1332.BuildPath(JasmineSlot.FormatDate(Clock.Now()), StringResources.GetString(8566), SingletonHolder1224.FormatTime(Clock.Now())))
                    Case 1
                        Holder0893.SetField(StaticHolder0182.GetRow(Ipe.GetRows(dtBatch), IntConstants.GetFlag(160044)), StringResources.GetString(455967), StringResources.GetString(719292))
                    Case 2
                        Holder0893.SetField(StaticHolder0182.GetRow(Ipe.GetRows(dtBatch), IntConstants.GetFlag(160048)), StringResources.GetString(455967), StringResources.GetString(474136))
                        Holder0893.SetField(StaticHolder0182.GetRow(Ipe.GetRows(dtBatch), IntConstants.GetFlag(160052)), StringResources.GetString(461392), Holder1332.BuildPath(JasmineSlot.FormatDate(Clock.Now()), StringResources.GetString(8566), SingletonHolder1224.FormatTime(Clock.Now())))
                End Select
                If bIsABurstNotificationReport Then
                    If RowCounter.Count(Ipe.GetRows(dtBatch)) > IntConstants.GetFlag(160056) Then
                        ' The For bound is taken once at the start. Each pass deletes whatever
                        ' row is now at the tail, so the remaining indices stay valid while
                        ' rows go.
                        For i = IntConstants.GetFlag(160064) To RowCounter.Count(Ipe.GetRows(dtBatch)) - IntConstants.GetFlag(160060) Step IntConstants.GetFlag(160072)
                            InstanceHolder07615.Delete(StaticHolder0182.GetRow(Ipe.GetRows(dtBatch), RowCounter.Count(Ipe.GetRows(dtBatch)) - IntConstants.GetFlag(160068)))
                        Next
                    End If
                Else
                    For i = IntConstants.GetFlag(160080) To RowCounter.Count(Ipe.GetRows(dtBatch)) - IntConstants.GetFlag(160076) Step IntConstants.GetFlag(160088)
                        InstanceHolder07615.Delete(StaticHolder0182.GetRow(Ipe.GetRows(dtBatch), RowCounter.Count(Ipe.GetRows(dtBatch)) - IntConstants.GetFlag(160084)))
                    Next
                End If
                dtBatch.AcceptChanges()
            End If
            InstanceHolder01713.Refresh(InstanceHolder1208.Current())
            AudioContext.Increment(IntConstants.GetFloat(160092))

            ' *** Write the results back to the batch file
            bLastReturnCode = SelfReferenceHolder70.Log(StringResources.GetString(474524))
            ' Overwrites the batch file with the results. A failed write is only logged and
            ' does not change the batch code.
            Try
                Using xmlResultWriter As System.Xml.XmlTextWriter = StaticHolder066.Create(strBatchFileName, FileService.GetEncoding())
                    Holder1144.SetFormatting(xmlResultWriter, CType(IntConstants.GetFlag(160096), System.Xml.Formatting))
                    SingletonHolder18.SetOption(xmlResultWriter, IntConstants.GetFlag(160100) <> 0)
                    SingletonHolder0113.Write(dtBatch, xmlResultWriter)
                End Using
                If SelfHolder0193.Compare(Marker0202.GetTypeName(InstanceHolder0473.GetPart(strBatchFileName)), StringResources.GetString(457853), IntConstants.GetFlag(160104) <> 0) = IntConstants.GetFlag(160108) Or SelfHolder0193.Compare(Marker0202.GetTypeName(InstanceHolder0473.GetPart(strBatchFileName)), StringResources.GetString(459350), IntConstants.GetFlag(160112) <> 0) = IntConstants.GetFlag(160116) Or SelfHolder0193.Compare(Marker0202.GetTypeName(InstanceHolder0473.GetPart(strBatchFileName)), StringResources.GetString(459371), IntConstants.GetFlag(160120) <> 0) = IntConstants.GetFlag(160124) Or SelfHolder0193.Compare(Marker0202.GetTypeName(InstanceHolder0473.GetPart(strBatchFileName)), StringResources.GetString(459392), IntConstants.GetFlag(160128) <> 0) = IntConstants.GetFlag(160132) Or SelfHolder0193.Compare(Marker0202.GetTypeName(InstanceHolder0473.GetPart(strBatchFileName)), StringResources.GetString(459413), IntConstants.GetFlag(160136) <> 0) = IntConstants.GetFlag(160140) Then
                    ' Records the folder of the batch file under its name. The edition check
                    ' at the start of a later run compares against this value.
                    SingletonMarker027.Save(StringResources.GetString(6725), Marker0202.GetTypeName(InstanceHolder11722.GetName(strBatchFileName)), InstanceHolder02513.GetDirectory(strBatchFileName))
                End If
            Catch ex As Exception
                bLastReturnCode = SelfReferenceHolder70.Log(SingletonHolder13914.AppendMessage(StringResources.GetString(719428), strBatchFileName, StringResources.GetString(719517), Bryony.GetMessage(ex)))
            End Try
        End If

' Every early exit jumps here. The monitor update, the batch master record and the follow-up steps
' therefore run even when the file was never read, and on those paths no start record has been
' inserted by this call.
BatchFinished:
        ' *** WHAT'S RUNNING MONITOR - final update
        If InstanceHolder1208.Current().gbGlobalMonitorFlag = IntConstants.GetFlag(160144) Or InstanceHolder1208.Current().gbGlobalMonitorFlag = IntConstants.GetFlag(160148) Then
            jnRRWhatRunningMonitorS._ConnectionString = InstanceHolder1208.Current().gGlobalMonitoringConnectionString
            jnRRWhatRunningMonitorS._DatabaseOwner = InstanceHolder1208.Current().gGlobalMonitoringSchema
            bLastReturnCode = SingletonHolder0505.Connect(jnRRWhatRunningMonitorS)
            If jnRRWhatRunningMonitorS._IsConnected And jnRRWhatRunningMonitorS._LastReturnCode = IntConstants.GetFlag(160152) Then
                bLastReturnCode = StaticHolder1192.Update(jnRRWhatRunningMonitorS, strWRMSessionID)
                If jnRRWhatRunningMonitorS._LastReturnCode = 0 Then
                    bLastReturnCode = SelfReferenceHolder70.Log(StringResources.GetString(468654))
                Else
                    bLastReturnCode = SelfReferenceHolder70.Log(InstanceHolder06410.Build(StringResources.GetString(468784), jnRRWhatRunningMonitorS._LastErrorMessage))
                End If
                bLastReturnCode = Token128.Close(jnRRWhatRunningMonitorS)
            Else
                SelfReferenceHolder70.Log(InstanceHolder06410.Build(StringResources.GetString(468784), jnRRWhatRunningMonitorS._LastErrorMessage))
            End If
        End If
        ' The monitor object is not used again in this method after this point.
        jnRRWhatRunningMonitorS = Nothing

        ' *** Batch master record
        If InstanceHolder1208.Current().gbGlobalMonitorFlag = IntConstants.GetFlag(160156) Or InstanceHolder1208.Current().gbGlobalMonitorFlag = IntConstants.GetFlag(160160) Then
            jnRRBatchS.oBatchMaster.bmBatchFileName = strBatchFileName
            jnRRBatchS.oBatchMaster.bmBatchLogFileName = Holder1332.BuildPath(InstanceHolder0403.GetFolder(), StringResources.GetString(11536), strProductLogFileName)
            ' The default count holds for a batch that is neither kind of burst.
            jnRRBatchS.oBatchMaster.bmBurstCount = IntConstants.GetFlag(160164)
            If bIsAGroupBurst Then
                jnRRBatchS.oBatchMaster.bmIsAGH1Burst = StringResources.GetString(7472)
                jnRRBatchS.oBatchMaster.bmBurstCount = vBurstGroupTotal
            Else
                jnRRBatchS.oBatchMaster.bmIsAGH1Burst = StringResources.GetString(258278)
            End If
            If bIsAParameterBurst Then
                jnRRBatchS.oBatchMaster.bmIsAParameterBurst = StringResources.GetString(7472)
                ' This is checked after the group burst count, so a batch that is both kinds
                ' records the parameter burst count.
                jnRRBatchS.oBatchMaster.bmBurstCount = InstanceHolder0656.CountParts(strParameterBurstValues, StringResources.GetString(15098))
            Else
                jnRRBatchS.oBatchMaster.bmIsAParameterBurst = StringResources.GetString(258278)
            End If
            jnRRBatchS.oBatchMaster.bmDateTimeEnd = InstanceHolder0467.Format(SelfReferenceHolder83.Now(), InstanceHolder1208.Current().gGlobalMonitoringDateTimeFormat)
            jnRRBatchS.oBatchMaster.bmBatchExitReturnCode = Holder0422.GetCode()
            If bIsAParameterBurst Then
                Select Case Holder0422.GetCode()
                    Case 0
                        jnRRBatchS.oBatchMaster.bmBatchMessage = StringResources.GetString(473978)
                    Case 1
                        jnRRBatchS.oBatchMaster.bmBatchMessage = StringResources.GetString(719292)
                    Case 2
                        jnRRBatchS.oBatchMaster.bmBatchMessage = StringResources.GetString(474136)
                End Select
            Else
                Select Case Holder0422.GetCode()
                    Case 0
                        jnRRBatchS.oBatchMaster.bmBatchMessage = strBatchRanSuccessfully
                    Case 1
                        jnRRBatchS.oBatchMaster.bmBatchMessage = strBatchRanUnsuccessfully
                    Case 2
                        jnRRBatchS.oBatchMaster.bmBatchMessage = strBatchRanWarning
                End Select
            End If
            ' A web portal run records the portal user and a fixed server label on the master
            ' record.
            If SelfHolder0193.Compare(SelfHolder0773.FormatValues(strWebPortalUserName), StringResources.GetString(573), IntConstants.GetFlag(160168) <> 0) <> 0 AndAlso SelfHolder0193.Compare(SelfHolder0773.FormatValues(strWebPortalUserName), "", IntConstants.GetFlag(160168) <> 0) <> 0 Then
                jnRRBatchS.oBatchMaster.bmUserID = strWebPortalUserName
                jnRRBatchS.oBatchMaster.bmManualScheduledEventServer = StringResources.GetString(474213)
            End If
            jnRRBatchS._ConnectionString = InstanceHolder1208.Current().gGlobalMonitoringConnectionString
            jnRRBatchS._DatabaseOwner = InstanceHolder1208.Current().gGlobalMonitoringSchema
            SingletonHolder0505.Connect(jnRRBatchS)
            If jnRRBatchS._IsConnected And jnRRBatchS._LastReturnCode = IntConstants.GetFlag(160172) Then
                ThistleSlot.Insert(jnRRBatchS, StringResources.GetString(474216))
                If jnRRBatchS._LastReturnCode = 0 Then
                    bLastReturnCode = SelfReferenceHolder70.Log(StringResources.GetString(474253))
                Else
                    bLastReturnCode = SelfReferenceHolder70.Log(InstanceHolder06410.Build(StringResources.GetString(474374), jnRRBatchS._LastErrorMessage))
                End If
                bLastReturnCode = Token128.Close(jnRRBatchS)
            Else
                bLastReturnCode = SelfReferenceHolder70.Log(InstanceHolder06410.Build(StringResources.GetString(474374), jnRRBatchS._LastErrorMessage))
            End If
        End If
        jnRRBatchS = Nothing
        bPassedBatchIsComplete = IntConstants.GetFlag(160176) <> 0

        ' When the pre-batch SQL failed, the result notification step is skipped and only a
        ' log line is written.
        If Not InstanceHolder1208.Current().gPreBatchSQLFailed Then
            bLastReturnCode = SelfReferenceHolder70.Log(StringResources.GetString(719534))
            If InstanceHolder1208.Current().gbRunningCommandLine And SelfHolder0193.Compare(InstanceHolder1208.Current().gProductShortName, StringResources.GetString(2829), IntConstants.GetFlag(160180) <> 0) = IntConstants.GetFlag(160184) Then
                Dim strResultPath As String = ""
                ' The result path is chosen by the batch code and is sent only when it is not
                ' blank.
                If Holder0422.GetCode() = IntConstants.GetFlag(160188) Or Holder0422.GetCode() = IntConstants.GetFlag(160192) Then
                    strResultPath = SingletonHolder1185.GetPath()
                Else
                    strResultPath = SingletonHolder0045.GetPath()
                End If
                If SelfHolder0193.Compare(SelfHolder0773.FormatValues(strResultPath), "", IntConstants.GetFlag(160196) <> 0) <> 0 Then
                    bLastReturnCode = SelfReferenceHolder70.Log(InstanceHolder06410.Build(StringResources.GetString(719599), strResultPath))
                    SingletonHolder00213.Send(Marker031.GetTarget(), strResultPath)
                Else
                    bLastReturnCode = SelfReferenceHolder70.Log(StringResources.GetString(719646))
                End If
            End If
            bLastReturnCode = SelfReferenceHolder70.Log(StringResources.GetString(719701))
        Else
            bLastReturnCode = SelfReferenceHolder70.Log(StringResources.GetString(719784))
        End If

        ' The event server is told the outcome. Only the failure branch also runs the extra
        ' step.
        If InstanceHolder1208.Current().gbIsEventServer Then
            If Holder0422.GetCode() = IntConstants.GetFlag(160200) Or Holder0422.GetCode() = IntConstants.GetFlag(160204) Then
                InstanceHolder08018.Send(strBatchFileName, StringResources.GetString(11469))
            Else
                InstanceHolder08018.Send(strBatchFileName, StringResources.GetString(330556))
                Marker051.Run()
            End If
        End If

        ' Any exception from this last step is discarded, so the function still returns.
        Try
            bLastReturnCode = SelfReferenceHolder70.Log(StringResources.GetString(720104))
            SingletonHolder0939.Run()
        Catch ex As Exception
        End Try
        bReturnValue = Holder0422.GetCode() <> 1
        Return bReturnValue
    End Function

End Module
