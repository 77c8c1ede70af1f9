Imports jn.Crypto
Imports jn.WinAPI
Imports Singletons

Partial Public Class frmMAINViewer
    Inherits DevComponents.DotNetBar.Office2007RibbonForm


#Region " Form Events"

    ''' <summary>
    ''' Startup runs in a fixed order: enterprise checks, the strHighPath check, column setup for
    ''' the edition, a shared refresh, tree selection, licence notices, then the sound. Two paths
    ''' end the application early. Each one closes this form, sets an exit code and returns.
    ''' </summary>
    Private Sub frmMainViewer_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        MainFormActivator.Activate(Me)
        ControlEnabler2.SetEnabled(SingletonHolder0445.GetControl(Me), IntConstants.GetFlag(75040) <> 0)
        If SelfHolder0142.IsSet() Then
            Marker0342.SetText(InstanceHolder07716.GetControl(Me), StringResources.GetString(326552))
        End If

        InstanceHolder1208.Current().gbInitialStartup = IntConstants.GetFlag(75044) <> 0
        InstanceHolder1092.SetEnabled(OutputOptions.GetControl(Me), IntConstants.GetFlag(75048) <> 0)
        InstanceHolder13117.SetText(Sentinel97.GetControl(Me), StringResources.GetString(326667))

        Holder055.SetText(SingletonHolder1475.GetControl(Me), InstanceHolder1208.Current().gViewerLicenseEdition)
        Holder055.SetText(InstanceHolder13211.GetControl(Me), StringResources.GetString(200021))
        Holder055.SetText(InstanceHolder14119.GetControl(Me), Marker0202.GetTypeName(SentinelHolder134.Extract(InstanceHolder1208.Current().gServerMachineTypeConRdpIcaOth, IntConstants.GetFlag(75052), IntConstants.GetFlag(75056))))
        SelfHolder028.SetValue(InstanceHolder14119.GetControl(Me), InstanceHolder1208.Current().gServerMachineTypeConRdpIcaOth)

        '---Enterprise edition started with batch report and user files.
        If SelfHolder0193.Compare(InstanceHolder1208.Current().gViewerLicenseEdition, StringResources.GetString(2232), IntConstants.GetFlag(75060) <> 0) = IntConstants.GetFlag(75064) And SelfHolder0193.Compare(InstanceHolder1208.Current().gViewerEnterpriseReportsFile, StringResources.GetString(573), IntConstants.GetFlag(75068) <> 0) <> IntConstants.GetFlag(75072) And SelfHolder0193.Compare(InstanceHolder1208.Current().gViewerEnterpriseUsersFile, StringResources.GetString(573), IntConstants.GetFlag(75076) <> 0) <> IntConstants.GetFlag(75080) Then

            Dim bLogEnterprise As Boolean = SelfReferenceHolder70.Log(StringResources.GetString(326724))

            If SelfHolder0193.Compare(InstanceHolder1208.Current().gViewerEnterprise_LMODE, StringResources.GetString(7739), IntConstants.GetFlag(75084) <> 0) = 0 Then
                Dim bLogStandardMode As Boolean = SelfReferenceHolder70.Log(StringResources.GetString(310504))
            Else
                SelfReferenceHolder70.Log(StringResources.GetString(310575))
            End If

            ' Each missing-file check reassigns this flag rather than combining it. It is read
            ' once, after both checks.
            Dim bFilesMissing As Boolean = (IntConstants.GetFlag(75088) And &HFF) <> 0
            If Not FileExistenceChecker2.Exists(InstanceHolder1208.Current().gViewerEnterpriseReportsFile) Then
                bFilesMissing = (IntConstants.GetFlag(75092) And &HFF) <> 0
                Dim bLogReportsMissing As Boolean = SelfReferenceHolder70.Log(Holder1332.BuildPath(StringResources.GetString(326781), InstanceHolder1208.Current().gViewerEnterpriseReportsFile, StringResources.GetString(326844)))
            End If
            If Not FileExistenceChecker2.Exists(InstanceHolder1208.Current().gViewerEnterpriseUsersFile) Then
                bFilesMissing = (IntConstants.GetFlag(75096) And &HFF) <> 0
                SelfReferenceHolder70.Log(Holder1332.BuildPath(StringResources.GetString(327052), InstanceHolder1208.Current().gViewerEnterpriseUsersFile, StringResources.GetString(326844)))
            End If

            ' This runs before the missing-file copy and the template dialog.
            SingletonHolder11213.Update(InstanceHolder1208.Current())
            If bFilesMissing Then
                OsierHolder.CopyFile(StringResources.GetString(327111))
            End If

            ' The template list form is fetched again for each call. All of these settings are
            ' applied before it is shown modally below.
            Sentinel70.Apply(SingletonHolder1254.GetControl(InstanceHolder14017.GetForm(InstanceHolder00315.GetTemplateListBox())), IntConstants.GetFlag(75100) <> 0)
            Sentinel70.Apply(SelfReferenceHolder123.GetControl(InstanceHolder14017.GetForm(InstanceHolder00315.GetTemplateListBox())), IntConstants.GetFlag(75104) <> 0)
            Sentinel70.Apply(Marker0782.GetControl(InstanceHolder14017.GetForm(InstanceHolder00315.GetTemplateListBox())), IntConstants.GetFlag(75108) <> 0)
            Sentinel70.Apply(SelfReferenceHolder92.GetControl(InstanceHolder14017.GetForm(InstanceHolder00315.GetTemplateListBox())), IntConstants.GetFlag(75112) <> 0)
            Sentinel70.Apply(SingletonHolder061.GetControl(InstanceHolder14017.GetForm(InstanceHolder00315.GetTemplateListBox())), IntConstants.GetFlag(75116) <> 0)
            Sentinel146.SetEnabled(InstanceHolder14017.GetForm(InstanceHolder00315.GetTemplateListBox()), IntConstants.GetFlag(75120) <> 0)
            ' This call is modal with this form as owner, so Load waits here until the dialog
            ' closes.
            SingletonHolder0434.ShowDialog(InstanceHolder14017.GetForm(InstanceHolder00315.GetTemplateListBox()), Me)
            SingletonHolder0297.Refresh(InstanceHolder14017.GetForm(InstanceHolder00315.GetTemplateListBox()))
            ' State is saved before the authentication check, so it is kept even when startup ends
            ' just below.
            InstanceHolder01713.Save(InstanceHolder1208.Current())

            ' This is read only after the modal template dialog has closed, so that dialog must
            ' stay before this check. Exit Sub stops the rest of Load from running on a form that
            ' is being closed.
            If Not InstanceHolder1208.Current().gbAuthenticated Then
                Oak.CloseForm(Me)
                InstanceHolder10911.SetExitCode(IntConstants.GetFlag(75124))
                ApplicationExiter.ExitApplication("")
                Exit Sub
            End If

        ElseIf SelfHolder0193.Compare(InstanceHolder1208.Current().gViewerEnterpriseReportsFile, StringResources.GetString(573), IntConstants.GetFlag(75128) <> 0) <> IntConstants.GetFlag(75132) And SelfHolder0193.Compare(InstanceHolder1208.Current().gViewerEnterpriseUsersFile, StringResources.GetString(573), IntConstants.GetFlag(75136) <> 0) <> IntConstants.GetFlag(75140) Then
            Dim bLogEditionRequired As Boolean = SelfReferenceHolder70.Log(StringResources.GetString(327643))
        End If

        InstanceHolder1145.Initialize(Me)

        ' This is compared only after Initialize has run. On a match the form closes with an exit
        ' code and Load returns at once, before any edition setup.
        If SelfHolder0193.Compare(strHighPath, StringResources.GetString(327969), IntConstants.GetFlag(75144) <> 0) = 0 Then
            '
            '   Security Exception.
            '
            Oak.CloseForm(Me)
            InstanceHolder10911.SetExitCode(IntConstants.GetFlag(75148))
            ApplicationExiter.ExitApplication("")
            Exit Sub
        End If

        ' This is the same three-part test as the first enterprise block and the hide step further
        ' down. Change all three together, or the template form may be shown but never hidden and
        ' disposed.
        If SelfHolder0193.Compare(InstanceHolder1208.Current().gViewerLicenseEdition, StringResources.GetString(2232), IntConstants.GetFlag(75152) <> 0) = IntConstants.GetFlag(75156) And SelfHolder0193.Compare(InstanceHolder1208.Current().gViewerEnterpriseReportsFile, StringResources.GetString(573), IntConstants.GetFlag(75160) <> 0) <> IntConstants.GetFlag(75164) And SelfHolder0193.Compare(InstanceHolder1208.Current().gViewerEnterpriseUsersFile, StringResources.GetString(573), IntConstants.GetFlag(75168) <> 0) <> IntConstants.GetFlag(75172) Then

            SelfReferenceHolder70.Log(StringResources.GetString(327984))
            FalconHost.SetVisible(Marker0092.GetControl(Me), IntConstants.GetFlag(75176) <> 0)
            InstanceHolder1206.SetEnabled(Marker0092.GetControl(Me), IntConstants.GetFlag(75180) <> 0)
            InstanceHolder1065.SetVisible(InstanceHolder07211.GetControl(Me), IntConstants.GetFlag(75184) <> 0)
            Vale.SetEnabled(InstanceHolder07211.GetControl(Me), IntConstants.GetFlag(75188) <> 0)

            Dim bLogReportsFile As Boolean = SelfReferenceHolder70.Log(InstanceHolder06410.Build(StringResources.GetString(328111), InstanceHolder1208.Current().gViewerEnterpriseReportsFile))
            SelfReferenceHolder70.Log(InstanceHolder06410.Build(StringResources.GetString(328170), InstanceHolder1208.Current().gViewerEnterpriseUsersFile))

            If FileExistenceChecker2.Exists(InstanceHolder06410.Build(InstanceHolder08420.GetFolder(InstanceHolder1208.Current().gViewerEnterpriseReportsFile), StringResources.GetString(7620))) Then
                Dim bLogFolderFound As Boolean = SelfReferenceHolder70.Log(Holder1332.BuildPath(StringResources.GetString(328229), InstanceHolder08420.GetFolder(InstanceHolder1208.Current().gViewerEnterpriseReportsFile), StringResources.GetString(7620)))
            Else
                Dim bLogFolderMissing As Boolean = SelfReferenceHolder70.Log(Holder1332.BuildPath(StringResources.GetString(328288), InstanceHolder08420.GetFolder(InstanceHolder1208.Current().gViewerEnterpriseReportsFile), StringResources.GetString(7620)))
                Dim bLogFolderHint As Boolean = SelfReferenceHolder70.Log(StringResources.GetString(328347))
            End If

            SingletonHolder1208.LoadSettings(Me)
            SingletonHolder09710.Prepare(Me)

            strCommentsColumnOn = InstanceHolder242.Combine(StringResources.GetString(7475), StringResources.GetString(328430))
            strCommentsColumnHeader = InstanceHolder242.Combine(StringResources.GetString(7475), StringResources.GetString(328463))
            strCommentsColumnContent = InstanceHolder242.Combine(StringResources.GetString(7475), StringResources.GetString(9734))

            ' When a setting compares equal to the resource 573 string, the default is used and
            ' also saved. Later starts then read a stored value.
            If SelfHolder0193.Compare(strCommentsColumnOn, StringResources.GetString(573), IntConstants.GetFlag(75192) <> 0) = 0 Then
                strCommentsColumnOn = StringResources.GetString(5832)
                SingletonMarker027.SaveValue(StringResources.GetString(7475), StringResources.GetString(328430), StringResources.GetString(5832))
            End If
            If SelfHolder0193.Compare(strCommentsColumnHeader, StringResources.GetString(573), IntConstants.GetFlag(75196) <> 0) = 0 Then
                strCommentsColumnHeader = StringResources.GetString(9821)
                SingletonMarker027.SaveValue(StringResources.GetString(7475), StringResources.GetString(328463), StringResources.GetString(9821))
            End If
            If SelfHolder0193.Compare(strCommentsColumnContent, StringResources.GetString(573), IntConstants.GetFlag(75200) <> 0) = 0 Then
                strCommentsColumnContent = StringResources.GetString(9821)
                SingletonMarker027.SaveValue(StringResources.GetString(7475), StringResources.GetString(9734), StringResources.GetString(9821))
            End If

            ' The header text is set only when the on-setting matches. Otherwise the header is set
            ' to "".
            If SelfHolder0193.Compare(strCommentsColumnOn, StringResources.GetString(4016), IntConstants.GetFlag(75204) <> 0) = 0 Then
                SingletonHolder02412.SetHeaderText(SingletonHolder0239.GetColumn(SingletonHolder0676.GetColumns(InstanceHolder0109.GetControl(Me)), IntConstants.GetFlag(75208)), strCommentsColumnHeader)
            Else
                SingletonHolder02412.SetHeaderText(SingletonHolder0239.GetColumn(SingletonHolder0676.GetColumns(InstanceHolder0109.GetControl(Me)), IntConstants.GetFlag(75212)), "")
            End If

        Else

            Dim bLogDefaultStartup As Boolean = SelfReferenceHolder70.Log(StringResources.GetString(328504))

            ' These are the same steps as the enterprise branch, but the settings are read from
            ' and saved to a different section key. The two sets are therefore kept apart.
            strCommentsColumnOn = InstanceHolder242.Combine(StringResources.GetString(9703), StringResources.GetString(328430))
            strCommentsColumnHeader = InstanceHolder242.Combine(StringResources.GetString(9703), StringResources.GetString(328463))
            strCommentsColumnContent = InstanceHolder242.Combine(StringResources.GetString(9703), StringResources.GetString(9734))

            If SelfHolder0193.Compare(strCommentsColumnOn, StringResources.GetString(573), IntConstants.GetFlag(75216) <> 0) = 0 Then
                strCommentsColumnOn = StringResources.GetString(5832)
                SingletonMarker027.SaveValue(StringResources.GetString(9703), StringResources.GetString(328430), StringResources.GetString(5832))
            End If
            If SelfHolder0193.Compare(strCommentsColumnHeader, StringResources.GetString(573), IntConstants.GetFlag(75220) <> 0) = 0 Then
                strCommentsColumnHeader = StringResources.GetString(9821)
                SingletonMarker027.SaveValue(StringResources.GetString(9703), StringResources.GetString(328463), StringResources.GetString(9821))
            End If
            If SelfHolder0193.Compare(strCommentsColumnContent, StringResources.GetString(573), IntConstants.GetFlag(75224) <> 0) = 0 Then
                strCommentsColumnContent = StringResources.GetString(9821)
                SingletonMarker027.SaveValue(StringResources.GetString(9703), StringResources.GetString(9734), StringResources.GetString(9821))
            End If

            If SelfHolder0193.Compare(strCommentsColumnOn, StringResources.GetString(4016), IntConstants.GetFlag(75228) <> 0) = 0 Then
                SingletonHolder02412.SetHeaderText(SingletonHolder0239.GetColumn(SingletonHolder0676.GetColumns(InstanceHolder0109.GetControl(Me)), IntConstants.GetFlag(75232)), strCommentsColumnHeader)
            Else
                SingletonHolder02412.SetHeaderText(SingletonHolder0239.GetColumn(SingletonHolder0676.GetColumns(InstanceHolder0109.GetControl(Me)), IntConstants.GetFlag(75236)), "")
            End If

            ' Only this branch chooses between the no-directory handler and scrolling. The same
            ' test decides below how the startup tree node is picked.
            If SelfHolder0193.Compare(InstanceHolder01320.GetPart(strTreeStartingDirectory, IntConstants.GetFlag(75240)), StringResources.GetString(11536), IntConstants.GetFlag(75244) <> 0) = 0 Then
                TreeNoDirectoryHandler.Handle(Me)
            Else
                ScrollMarker.Scroll(Me)
            End If

        End If

        ' These steps run for every edition, after either branch has set up the comments column.
        SelfHolder0482.Refresh(Me)
        SingletonMarker032.Run()
        SingletonHolder1113.Apply(Me)
        InstanceHolder1054.Run()
        SettingsWatcher.Watch(SingletonHolder0429.GetControl(Me))

        ' The template list form was shown in the first enterprise block. It is hidden and
        ' disposed here, and no later step in this method uses it.
        If SelfHolder0193.Compare(InstanceHolder1208.Current().gViewerLicenseEdition, StringResources.GetString(2232), IntConstants.GetFlag(75248) <> 0) = IntConstants.GetFlag(75252) And SelfHolder0193.Compare(InstanceHolder1208.Current().gViewerEnterpriseReportsFile, StringResources.GetString(573), IntConstants.GetFlag(75256) <> 0) <> IntConstants.GetFlag(75260) And SelfHolder0193.Compare(InstanceHolder1208.Current().gViewerEnterpriseUsersFile, StringResources.GetString(573), IntConstants.GetFlag(75264) <> 0) <> IntConstants.GetFlag(75268) Then
            Oak.Hide(InstanceHolder14017.GetForm(InstanceHolder00315.GetTemplateListBox()))
            Marker030.DisposeList(InstanceHolder14017.GetForm(InstanceHolder00315.GetTemplateListBox()))
        End If

        InstanceHolder01713.Save(InstanceHolder1208.Current())

        ' This is set before the tree selection, docking and window-state steps below.
        bViewerStartupComplete = IntConstants.GetFlag(75272) <> 0
        Dim bLogStartupComplete As Boolean = SelfReferenceHolder70.Log(StringResources.GetString(328543))

        ' On a match, the startup node path is chosen and stored in myFinalSelectedNode. Otherwise
        ' the node already held there is selected again.
        If SelfHolder0193.Compare(InstanceHolder01320.GetPart(strTreeStartingDirectory, IntConstants.GetFlag(75276)), StringResources.GetString(11536), IntConstants.GetFlag(75280) <> 0) = 0 Then
            myFinalSelectedNode = Ash.SelectStartupNodePath(FormAccessor.GetForm(Me))
        Else
            SingletonHolder0925.SelectTreePath(FormAccessor.GetForm(Me), myFinalSelectedNode)
        End If

        InstanceHolder3.SetWindowLastStartupDocking(Me, IntConstants.GetFlag(75284) <> 0)
        ' The state is saved again after the docking step, having been saved once already after
        ' the template form was disposed.
        InstanceHolder01713.Save(InstanceHolder1208.Current())
        WindowStateSetter.SetWindowState(Me, CType(IntConstants.GetFlag(75288), FormWindowState))

        ' This runs only when the edition does not match. The enterprise block calls Update before
        ' its dialog.
        If SelfHolder0193.Compare(InstanceHolder1208.Current().gViewerLicenseEdition, StringResources.GetString(2232), IntConstants.GetFlag(75292) <> 0) <> 0 Then
            SingletonHolder11213.Update(InstanceHolder1208.Current())
        End If

        ' The licence error takes priority. The expiry and other notices are considered only when
        ' the licence allows running batches or viewing reports.
        If Not InstanceHolder1208.Current().gLicenseCanRunBatchesOrViewReports Then
            SingletonHolder10611.ShowMessage(InstanceHolder06410.Build(InstanceHolder1208.Current().gLicenseErrorMessage, StringResources.GetString(328604)))
        ElseIf (If(InstanceHolder1208.Current().gbRunningCommandLine, 1, 0) = IntConstants.GetFlag(75296)) And (If(Sentinel121.GetLength(SelfHolder0773.FormatValues(InstanceHolder1208.Current().gCustomerName)) < IntConstants.GetFlag(75300), 1, 0) = IntConstants.GetFlag(75304)) Then
            If SelfHolder0193.Compare(Marker0202.GetTypeName(InstanceHolder01320.GetPart(InstanceHolder1208.Current().gCustomerName, IntConstants.GetFlag(75308))), StringResources.GetString(203087), IntConstants.GetFlag(75312) <> 0) = 0 Then
                SelfHolder1443.DoThePlay(jnMedia.Sound_Batch_Complete)
                InstanceHolder13619.SetText(OutputOptions.GetControl(Me), StringResources.GetString(328950))
                SingletonHolder0027.SetTooltip(OutputOptions.GetControl(Me), StringResources.GetString(6788))
                SharedHolder115.SetColor(OutputOptions.GetControl(Me), IntConstants.GetFlag(75316))
            ElseIf SelfHolder0193.Compare(InstanceHolder1208.Current().gLicenseExpiresWhenMessage, "", IntConstants.GetFlag(75320) <> 0) <> 0 Then
                SingletonHolder10611.ShowMessage(InstanceHolder1208.Current().gLicenseExpiresWhenMessage)
            End If
        End If

        ' Each edition passes its own value to AudioContext.Increment before the closing sound
        ' plays.
        If InstanceHolder1208.Current().gbIsFreeEdition Then
            SingletonHolder1018.ShowBalloon(NewsXmlLoader.strFreeSalesPitch, StringResources.GetString(329330))
            AudioContext.Increment(IntConstants.GetFloat(75324))
        Else
            AudioContext.Increment(IntConstants.GetFloat(75328))
        End If

        ' This is the same control set on entry to Load, set again now that every startup step has
        ' run.
        ControlEnabler2.SetEnabled(SingletonHolder0445.GetControl(Me), IntConstants.GetFlag(75332) <> 0)
        Sentinel70.Apply(SelfReferenceHolder20.GetControl(Me), IntConstants.GetFlag(75336) <> 0)
        SelfHolder1443.DoThePlay(jnMedia.Sound_Batch_Complete)
        Dim bLogLoadComplete As Boolean = SelfReferenceHolder70.Log(StringResources.GetString(329345))

    End Sub


#End Region


End Class
