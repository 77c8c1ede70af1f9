' Runs the viewer's startup sequence when the main form loads, as one long handler that works
' through its steps in a fixed order. It sets ribbon labels from flags and resource strings. When
' the license edition and both enterprise file paths pass a three-part comparison, it logs the
' mode, warns about missing files, shows the splash form modally and ends the process if the user
' is not authenticated. After the drive tree is initialized, it loads three comments-column
' settings from one of two sections, selects the starting tree node, restores docking and window
' state, and reports license status. Form fields such as strCommentsColumnOn, myFinalSelectedNode
' and bViewerStartupComplete carry results out of this handler.
Imports jn.Crypto
Imports jn.WinAPI
Imports Singletons

Partial Public Class frmMAINViewer
    Inherits DevComponents.DotNetBar.Office2007RibbonForm


#Region " Form Events"

    Private Sub frmMainViewer_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Me.Activate()
        ' The color picker's enabled state is set here from one flag and set again at the end of
        ' the handler from another. The later value is the one the user sees once loading
        ' finishes.
        Me.ColorPickerDropDownViewer.Enabled = IntConstants.GetFlag(75040) <> 0
        If ViewerStartupNoticeSwitch.IsSet() Then
            Me.LabelItem1.Text = StringResources.GetString(326552)
        End If

        My.Application.gbInitialStartup = IntConstants.GetFlag(75044) <> 0
        Me.LabelItemCustomerName.Enabled = IntConstants.GetFlag(75048) <> 0
        Me.LabelItem2.Text = StringResources.GetString(326667)

        ' Writes the current license edition into the control that SingletonHolder1475 returns for
        ' this form.
        Holder055.SetText(SingletonHolder1475.GetControl(Me), InstanceHolder1208.Current().gViewerLicenseEdition)
        Me.LabelItemUserIDLoggedIn.Text = StringResources.GetString(200021)
        ' Mid throws when its start is below 1 or its length is negative, so both flag values are
        ' clamped first. For example, a start flag of 0 becomes 1 and a length of -3 becomes 0,
        ' which gives an empty label instead of an exception. The label shows the lowercased
        ' slice, and the tooltip keeps the full value.
        Me.LabelItemMachineTypeConRdpIcaOth.Text = LCase(Mid(My.Application.gServerMachineTypeConRdpIcaOth, Math.Max(1, IntConstants.GetFlag(75052)), Math.Max(0, IntConstants.GetFlag(75056))))
        Me.LabelItemMachineTypeConRdpIcaOth.Tooltip = My.Application.gServerMachineTypeConRdpIcaOth

        '---Enterprise edition started with batch report and user files.
        If SelfHolder0193.Compare(InstanceHolder1208.Current().gViewerLicenseEdition, StringResources.GetString(2232), IntConstants.GetFlag(75060) <> 0) = IntConstants.GetFlag(75064) And SelfHolder0193.Compare(InstanceHolder1208.Current().gViewerEnterpriseReportsFile, StringResources.GetString(573), IntConstants.GetFlag(75068) <> 0) <> IntConstants.GetFlag(75072) And SelfHolder0193.Compare(InstanceHolder1208.Current().gViewerEnterpriseUsersFile, StringResources.GetString(573), IntConstants.GetFlag(75076) <> 0) <> IntConstants.GetFlag(75080) Then

            Dim bLogEnterprise As Boolean = ReportRunner.jnJNRRLogFileUpdate(StringResources.GetString(326724))

            ' The third argument of CompareString selects a text comparison, which ignores case,
            ' when the flag is nonzero. When it is zero, the comparison is binary. The same
            ' pattern appears in every CompareString and SelfHolder0193.Compare call in this
            ' handler.
            If CompilerServices.Operators.CompareString(My.Application.gViewerEnterprise_LMODE, StringResources.GetString(7739), IntConstants.GetFlag(75084) <> 0) = 0 Then
                Dim bLogStandardMode As Boolean = ReportRunner.jnJNRRLogFileUpdate(StringResources.GetString(310504))
            Else
                ReportRunner.jnJNRRLogFileUpdate(StringResources.GetString(310575))
            End If

            ' Only the low 8 bits of each flag decide the Boolean. For example, a flag of &H100
            ' masks to 0 and yields False. Each missing file overwrites bFilesMissing rather than
            ' OR-ing into it. So when both files are missing, the users-file flag at the second
            ' check alone decides whether the warning appears.
            Dim bFilesMissing As Boolean = (IntConstants.GetFlag(75088) And &HFF) <> 0
            If Not IO.File.Exists(My.Application.gViewerEnterpriseReportsFile) Then
                bFilesMissing = (IntConstants.GetFlag(75092) And &HFF) <> 0
                Dim bLogReportsMissing As Boolean = ReportRunner.jnJNRRLogFileUpdate(StringResources.GetString(326781) & My.Application.gViewerEnterpriseReportsFile & StringResources.GetString(326844))
            End If
            If Not IO.File.Exists(My.Application.gViewerEnterpriseUsersFile) Then
                bFilesMissing = (IntConstants.GetFlag(75096) And &HFF) <> 0
                ReportRunner.jnJNRRLogFileUpdate(StringResources.GetString(327052) & My.Application.gViewerEnterpriseUsersFile & StringResources.GetString(326844))
            End If

            ' Lets queued window messages run before the modal warning box takes over the message
            ' loop.
            My.Application.DoEvents()
            If bFilesMissing Then
                jnFunctions.jnMsgBoxOKWarningExclamation(StringResources.GetString(327111))
            End If

            ' These splash controls are all configured before the splash is shown, because
            ' ShowDialog blocks and nothing after it runs until the splash closes.
            My.Forms.frmSplashScreenViewer.ButtonChangePassword.Visible = IntConstants.GetFlag(75100) <> 0
            My.Forms.frmSplashScreenViewer.JnLabelCancel.Visible = IntConstants.GetFlag(75104) <> 0
            My.Forms.frmSplashScreenViewer.ProgressBarX1.Visible = IntConstants.GetFlag(75108) <> 0
            My.Forms.frmSplashScreenViewer.lblStatus.Visible = IntConstants.GetFlag(75112) <> 0
            My.Forms.frmSplashScreenViewer.lblBarStatus.Visible = IntConstants.GetFlag(75116) <> 0
            My.Forms.frmSplashScreenViewer.Enabled = IntConstants.GetFlag(75120) <> 0
            ' ShowDialog returns only when the splash closes, so gbAuthenticated is checked below
            ' only after the user has finished with it.
            My.Forms.frmSplashScreenViewer.ShowDialog(Me)
            My.Forms.frmSplashScreenViewer.Show()
            My.Application.DoEvents()

            ' When authentication has not succeeded, the form is hidden and Environment.Exit ends
            ' the process with a flag-derived exit code. The rest of startup never runs.
            If Not My.Application.gbAuthenticated Then
                Me.Hide()
                Environment.Exit(IntConstants.GetFlag(75124))
                ApplicationExiter.ExitApplication("")
                Exit Sub
            End If

        ElseIf CompilerServices.Operators.CompareString(My.Application.gViewerEnterpriseReportsFile, StringResources.GetString(573), IntConstants.GetFlag(75128) <> 0) <> IntConstants.GetFlag(75132) And CompilerServices.Operators.CompareString(My.Application.gViewerEnterpriseUsersFile, StringResources.GetString(573), IntConstants.GetFlag(75136) <> 0) <> IntConstants.GetFlag(75140) Then
            Dim bLogEditionRequired As Boolean = ReportRunner.jnJNRRLogFileUpdate(StringResources.GetString(327643))
        End If

        ' The drive tree is initialized before strHighPath is tested, so that test sees the state
        ' left after initialization.
        DriveTreeLoader.Initialize(Me)

        If CompilerServices.Operators.CompareString(strHighPath, StringResources.GetString(327969), IntConstants.GetFlag(75144) <> 0) = 0 Then
            '
            '   Security Exception.
            '
            Me.Hide()
            Environment.Exit(IntConstants.GetFlag(75148))
            ApplicationExiter.ExitApplication("")
            Exit Sub
        End If

        ' This is a three-part test of the same shape as the enterprise check above, but with its
        ' own flag arguments. It chooses between the enterprise layout and the default startup
        ' path.
        If SelfHolder0193.Compare(InstanceHolder1208.Current().gViewerLicenseEdition, StringResources.GetString(2232), IntConstants.GetFlag(75152) <> 0) = IntConstants.GetFlag(75156) And SelfHolder0193.Compare(InstanceHolder1208.Current().gViewerEnterpriseReportsFile, StringResources.GetString(573), IntConstants.GetFlag(75160) <> 0) <> IntConstants.GetFlag(75164) And SelfHolder0193.Compare(InstanceHolder1208.Current().gViewerEnterpriseUsersFile, StringResources.GetString(573), IntConstants.GetFlag(75168) <> 0) <> IntConstants.GetFlag(75172) Then

            ReportRunner.jnJNRRLogFileUpdate(StringResources.GetString(327984))
            Me.BarRightDataConnection.Visible = IntConstants.GetFlag(75176) <> 0
            Me.BarRightDataConnection.Visible = IntConstants.GetFlag(75180) <> 0
            Me.BarBottomRecordSelection.Visible = IntConstants.GetFlag(75184) <> 0
            Me.BarBottomRecordSelection.Enabled = IntConstants.GetFlag(75188) <> 0

            Dim bLogReportsFile As Boolean = ReportRunner.jnJNRRLogFileUpdate(StringResources.GetString(328111) & My.Application.gViewerEnterpriseReportsFile)
            ReportRunner.jnJNRRLogFileUpdate(StringResources.GetString(328170) & My.Application.gViewerEnterpriseUsersFile)

            ' GetDirectoryName returns the folder without a trailing separator. For example,
            ' C:\Reports\list.txt gives C:\Reports. The resource text is then appended by plain
            ' concatenation to form the file path that is tested.
            If IO.File.Exists(IO.Path.GetDirectoryName(My.Application.gViewerEnterpriseReportsFile) & StringResources.GetString(7620)) Then
                Dim bLogFolderFound As Boolean = ReportRunner.jnJNRRLogFileUpdate(StringResources.GetString(328229) & IO.Path.GetDirectoryName(My.Application.gViewerEnterpriseReportsFile) & StringResources.GetString(7620))
            Else
                Dim bLogFolderMissing As Boolean = ReportRunner.jnJNRRLogFileUpdate(StringResources.GetString(328288) & IO.Path.GetDirectoryName(My.Application.gViewerEnterpriseReportsFile) & StringResources.GetString(7620))
                Dim bLogFolderHint As Boolean = ReportRunner.jnJNRRLogFileUpdate(StringResources.GetString(328347))
            End If

            ' The form and report list are repainted before the column settings are read and
            ' applied.
            Me.Refresh()
            Me.ListViewExReportFileList.Refresh()

            ' All three comments-column settings come from the section named by resource 7475. The
            ' default branch below reads them from resource 9703 instead, so the two startup paths
            ' keep separate settings.
            strCommentsColumnOn = ReportRunner.jnGetJNRRSetting(StringResources.GetString(7475), StringResources.GetString(328430))
            strCommentsColumnHeader = ReportRunner.jnGetJNRRSetting(StringResources.GetString(7475), StringResources.GetString(328463))
            strCommentsColumnContent = ReportRunner.jnGetJNRRSetting(StringResources.GetString(7475), StringResources.GetString(9734))

            ' Any setting that compares equal to resource 573 is replaced with a default and
            ' written back to the same section and key. Later startups then read the stored
            ' default instead of repeating this step.
            If CompilerServices.Operators.CompareString(strCommentsColumnOn, StringResources.GetString(573), IntConstants.GetFlag(75192) <> 0) = 0 Then
                strCommentsColumnOn = StringResources.GetString(5832)
                ReportRunner.jnSetJNRRSetting(StringResources.GetString(7475), StringResources.GetString(328430), StringResources.GetString(5832))
            End If
            If CompilerServices.Operators.CompareString(strCommentsColumnHeader, StringResources.GetString(573), IntConstants.GetFlag(75196) <> 0) = 0 Then
                strCommentsColumnHeader = StringResources.GetString(9821)
                ReportRunner.jnSetJNRRSetting(StringResources.GetString(7475), StringResources.GetString(328463), StringResources.GetString(9821))
            End If
            If CompilerServices.Operators.CompareString(strCommentsColumnContent, StringResources.GetString(573), IntConstants.GetFlag(75200) <> 0) = 0 Then
                strCommentsColumnContent = StringResources.GetString(9821)
                ReportRunner.jnSetJNRRSetting(StringResources.GetString(7475), StringResources.GetString(9734), StringResources.GetString(9821))
            End If

            ' The comments column gets its header text only when the on-setting matches resource
            ' 4016. Otherwise the header is blanked. The column index comes from a flag.
            If CompilerServices.Operators.CompareString(strCommentsColumnOn, StringResources.GetString(4016), IntConstants.GetFlag(75204) <> 0) = 0 Then
                Me.ListViewExReportFileList.Columns(IntConstants.GetFlag(75208)).Text = strCommentsColumnHeader
            Else
                Me.ListViewExReportFileList.Columns(IntConstants.GetFlag(75212)).Text = ""
            End If

        Else

            Dim bLogDefaultStartup As Boolean = ReportRunner.jnJNRRLogFileUpdate(StringResources.GetString(328504))

            strCommentsColumnOn = ReportRunner.jnGetJNRRSetting(StringResources.GetString(9703), StringResources.GetString(328430))
            strCommentsColumnHeader = ReportRunner.jnGetJNRRSetting(StringResources.GetString(9703), StringResources.GetString(328463))
            strCommentsColumnContent = ReportRunner.jnGetJNRRSetting(StringResources.GetString(9703), StringResources.GetString(9734))

            If CompilerServices.Operators.CompareString(strCommentsColumnOn, StringResources.GetString(573), IntConstants.GetFlag(75216) <> 0) = 0 Then
                strCommentsColumnOn = StringResources.GetString(5832)
                ReportRunner.jnSetJNRRSetting(StringResources.GetString(9703), StringResources.GetString(328430), StringResources.GetString(5832))
            End If
            If CompilerServices.Operators.CompareString(strCommentsColumnHeader, StringResources.GetString(573), IntConstants.GetFlag(75220) <> 0) = 0 Then
                strCommentsColumnHeader = StringResources.GetString(9821)
                ReportRunner.jnSetJNRRSetting(StringResources.GetString(9703), StringResources.GetString(328463), StringResources.GetString(9821))
            End If
            If CompilerServices.Operators.CompareString(strCommentsColumnContent, StringResources.GetString(573), IntConstants.GetFlag(75224) <> 0) = 0 Then
                strCommentsColumnContent = StringResources.GetString(9821)
                ReportRunner.jnSetJNRRSetting(StringResources.GetString(9703), StringResources.GetString(9734), StringResources.GetString(9821))
            End If

            If CompilerServices.Operators.CompareString(strCommentsColumnOn, StringResources.GetString(4016), IntConstants.GetFlag(75228) <> 0) = 0 Then
                Me.ListViewExReportFileList.Columns(IntConstants.GetFlag(75232)).Text = strCommentsColumnHeader
            Else
                Me.ListViewExReportFileList.Columns(IntConstants.GetFlag(75236)).Text = ""
            End If

            ' A flag-sized prefix of strTreeStartingDirectory is compared with a resource string.
            ' This decides whether the tree is handled as having no start directory or is scrolled
            ' to its current selection.
            If CompilerServices.Operators.CompareString(Strings.Left(strTreeStartingDirectory, IntConstants.GetFlag(75240)), StringResources.GetString(11536), IntConstants.GetFlag(75244) <> 0) = 0 Then
                TreeNoDirectoryHandler.Handle(Me)
            Else
                TreeSelectionScroller.Scroll(Me)
            End If

        End If

        ' Refresh, layout and DoEvents are interleaved so that the tree is repainted after pending
        ' layout messages have been processed.
        Me.Refresh()
        Application.DoEvents()
        Me.PerformLayout()
        Application.DoEvents()
        Me.treeFiles.Refresh()

        ' The splash form is hidden and disposed only when this edition-and-paths test passes.
        If SelfHolder0193.Compare(InstanceHolder1208.Current().gViewerLicenseEdition, StringResources.GetString(2232), IntConstants.GetFlag(75248) <> 0) = IntConstants.GetFlag(75252) And SelfHolder0193.Compare(InstanceHolder1208.Current().gViewerEnterpriseReportsFile, StringResources.GetString(573), IntConstants.GetFlag(75256) <> 0) <> IntConstants.GetFlag(75260) And SelfHolder0193.Compare(InstanceHolder1208.Current().gViewerEnterpriseUsersFile, StringResources.GetString(573), IntConstants.GetFlag(75264) <> 0) <> IntConstants.GetFlag(75268) Then
            My.Forms.frmSplashScreenViewer.Hide()
            My.Forms.frmSplashScreenViewer.Dispose()
        End If

        My.Application.DoEvents()

        ' The startup-complete flag is set only after splash cleanup and before the final tree
        ' selection, docking and license messages.
        bViewerStartupComplete = IntConstants.GetFlag(75272) <> 0
        Dim bLogStartupComplete As Boolean = ReportRunner.jnJNRRLogFileUpdate(StringResources.GetString(328543))

        ' This repeats the prefix test on strTreeStartingDirectory. In the first case a startup
        ' node is chosen and stored in myFinalSelectedNode. Otherwise the node already held in
        ' that field is reselected in the tree.
        If CompilerServices.Operators.CompareString(Strings.Left(strTreeStartingDirectory, IntConstants.GetFlag(75276)), StringResources.GetString(11536), IntConstants.GetFlag(75280) <> 0) = 0 Then
            myFinalSelectedNode = StartFolderNodeSelector.SelectStartupNodePath(Me.treeFiles)
        Else
            TreeNodeSelector.SelectTreePath(Me.treeFiles, myFinalSelectedNode)
        End If

        DockingLayoutRestorer.SetWindowLastStartupDocking(Me, IntConstants.GetFlag(75284) <> 0)
        My.Application.DoEvents()
        ' The window state comes from an integer flag cast to FormWindowState.
        Me.WindowState = CType(IntConstants.GetFlag(75288), FormWindowState)

        If SelfHolder0193.Compare(InstanceHolder1208.Current().gViewerLicenseEdition, StringResources.GetString(2232), IntConstants.GetFlag(75292) <> 0) <> 0 Then
            My.Application.DoEvents()
        End If

        ' When the license cannot run batches or view reports, the license error message is
        ' combined with a resource string and shown. The customer-name branch is then skipped.
        If Not InstanceHolder1208.Current().gLicenseCanRunBatchesOrViewReports Then
            SingletonHolder10611.ShowMessage(InstanceHolder06410.Build(InstanceHolder1208.Current().gLicenseErrorMessage, StringResources.GetString(328604)))
        ElseIf (If(My.Application.gbRunningCommandLine, 1, 0) = IntConstants.GetFlag(75296)) And (If(Len(Trim(My.Application.gCustomerName)) < IntConstants.GetFlag(75300), 1, 0) = IntConstants.GetFlag(75304)) Then
            ' A flag-sized, lowercased prefix of the customer name is compared with a resource
            ' string. A match plays a sound and restyles the customer-name label. Otherwise the
            ' expiry message is shown when Compare reports a difference from the literal.
            If CompilerServices.Operators.CompareString(LCase(Strings.Left(My.Application.gCustomerName, IntConstants.GetFlag(75308))), StringResources.GetString(203087), IntConstants.GetFlag(75312) <> 0) = 0 Then
                jnMedia.jnPlayWAV(jnMedia.Sound_Batch_Complete)
                Me.LabelItemCustomerName.Text = StringResources.GetString(328950)
                Me.LabelItemCustomerName.Tooltip = StringResources.GetString(6788)
                ButtonColorTableSetter.SetColor(ViewerCustomerNameLabel.GetControl(Me), IntConstants.GetFlag(75316))
            ElseIf SelfHolder0193.Compare(InstanceHolder1208.Current().gLicenseExpiresWhenMessage, "", IntConstants.GetFlag(75320) <> 0) <> 0 Then
                SingletonHolder10611.ShowMessage(InstanceHolder1208.Current().gLicenseExpiresWhenMessage)
            End If
        End If

        ' The free edition shows a balloon with the sales text and increments AudioContext by one
        ' float flag. Every other edition increments it by a different float flag.
        If My.Application.gbIsFreeEdition Then
            ViewerBalloonTip.ShowBalloon(NewsXmlLoader.strFreeSalesPitch, StringResources.GetString(329330))
            AudioContext.Increment(IntConstants.GetFloat(75324))
        Else
            AudioContext.Increment(IntConstants.GetFloat(75328))
        End If

        Me.ColorPickerDropDownViewer.Enabled = IntConstants.GetFlag(75332) <> 0
        Me.ProgressBarViewer.Visible = IntConstants.GetFlag(75336) <> 0
        jnMedia.jnPlayWAV(jnMedia.Sound_Batch_Complete)
        ' The closing log entry is written after the progress bar state is set and the completion
        ' sound has been started.
        Dim bLogLoadComplete As Boolean = ReportRunner.jnJNRRLogFileUpdate(StringResources.GetString(329345))

    End Sub


#End Region


End Class
