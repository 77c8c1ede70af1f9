' Sets up the main viewer's title, tray-icon text, ribbon style and colour tint from registry
' values, and handles the help and support link buttons. It also saves and restores the status bar
' and progress bar, opens the target stored on a balloon tip, moves through news popups and turns
' debug logging off. Option Compare Text makes the `=` and `<>` string tests below
' case-insensitive, including the sentinel checks on registry values and the prefix check on the
' balloon target.
Option Compare Text

Imports Singletons

Partial Public Class frmMAINViewer
    Inherits DevComponents.DotNetBar.Office2007RibbonForm

    Public Sub jnDisableInterface()
    End Sub
    Private Sub jnEnableInterface()
    End Sub

    Private Sub jnSetViewerBackgrounds()
        clsMarsUI.MainUI.SetView(Me)
    End Sub

    ''' <summary>
    ''' Reads the saved style and tint first and calls jnRefreshStyle only after both are set, so
    ''' the refresh applies the loaded values. If no tint is saved yet, it writes an empty tint to
    ''' the registry.
    ''' </summary>
    Private Sub jnLoadStyleSettings()

        ' This and the closing jnWriteDebugLog call mark the start and end of the method in the
        ' debug log.
        Dim bLogStarted As Boolean = jnWriteDebugLog(StringResources.GetString(329372))

        ' Major and Minor are passed as the format's arguments, so for version 4.2 the values 4
        ' and 2 are placed wherever the format string puts them.
        Me.Text = Trim(gProductName) & StringResources.GetString(203749) & String.Format(StringResources.GetString(188841), My.Application.Info.Version.Major, My.Application.Info.Version.Minor) & StringResources.GetString(162088)

        Dim brandingDescription As String
        brandingDescription = gProductName & StringResources.GetString(203754) & String.Format(StringResources.GetString(188841), My.Application.Info.Version.Major, My.Application.Info.Version.Minor)

        Dim strStyle, strAlpha, strRed, strGreen, strBlue As String

        If gDeveloperAuthorized = True Then
            ' Strips the edition text only when the developer flag is set and the description
            ' reaches a length threshold. If the text is not found, Replace leaves the string
            ' unchanged.
            If Len(brandingDescription) >= IntConstants.GetFlag(75340) Then
                Dim strEdition As String = GetEditionName()

                brandingDescription = Replace(brandingDescription, StringResources.GetString(203761) & strEdition & StringResources.GetString(8566), "")
            End If
        End If

        Me.NotifyIcon1.Text = brandingDescription

        strStyle = clsMarsUI.MainUI.ReadRegistry(StringResources.GetString(203772), StringResources.GetString(203795))

        ' A value equal to the sentinel resource means no style is saved, so a flag constant is
        ' used. Any other value goes through CInt, which throws on non-numeric text.
        If strStyle = StringResources.GetString(573) Then
            Me.StyleManager1.ManagerStyle = IntConstants.GetFlag(75348)
        Else
            Me.StyleManager1.ManagerStyle = CInt(strStyle)
        End If

        strAlpha = clsMarsUI.MainUI.ReadRegistry(StringResources.GetString(203772), StringResources.GetString(203806))

        ' Set from a flag compared with zero, and set again after the tint block.
        bColorPopupShowing = IntConstants.GetFlag(75352) <> 0

        If strAlpha = StringResources.GetString(573) Then
            Me.RibbonControl1.BackColor = Color.Empty

            ' Color.Empty has A, R, G and B all zero, so four "0" values are saved. On the
            ' next load the Else branch reads those zeros back as Color.Empty.
            clsMarsUI.MainUI.SaveRegistry(StringResources.GetString(203772), StringResources.GetString(203806), CStr(Me.RibbonControl1.BackColor.A))
            clsMarsUI.MainUI.SaveRegistry(StringResources.GetString(203772), StringResources.GetString(203819), CStr(Me.RibbonControl1.BackColor.R))
            clsMarsUI.MainUI.SaveRegistry(StringResources.GetString(203772), StringResources.GetString(203832), CStr(Me.RibbonControl1.BackColor.G))
            clsMarsUI.MainUI.SaveRegistry(StringResources.GetString(203772), StringResources.GetString(203845), CStr(Me.RibbonControl1.BackColor.B))

            Me.StyleManagerAmbient1.ManagerColorTint = Color.Empty
        Else
            ' Each component goes through CInt, and Color.FromArgb throws ArgumentException if any
            ' value falls outside 0 to 255.
            strAlpha = clsMarsUI.MainUI.ReadRegistry(StringResources.GetString(203772), StringResources.GetString(203806))
            strRed = clsMarsUI.MainUI.ReadRegistry(StringResources.GetString(203772), StringResources.GetString(203819))
            strGreen = clsMarsUI.MainUI.ReadRegistry(StringResources.GetString(203772), StringResources.GetString(203832))
            strBlue = clsMarsUI.MainUI.ReadRegistry(StringResources.GetString(203772), StringResources.GetString(203845))

            Dim savedTint As Color = Color.FromArgb(CInt(strAlpha), CInt(strRed), CInt(strGreen), CInt(strBlue))
            ' FromArgb(0, 0, 0, 0) is transparent black and is not equal to Color.Empty, because
            ' Color equality also compares the empty state. Saved values of "0", "0", "0", "0"
            ' give ToArgb 0 here, so they are mapped back to Color.Empty.
            If savedTint.ToArgb() = 0 Then
                savedTint = Color.Empty
            End If
            Me.StyleManagerAmbient1.ManagerColorTint = savedTint
        End If

        bColorPopupShowing = IntConstants.GetFlag(75360) <> 0

        ' Hiding the style and colour controls comes after the refresh, so the saved style is
        ' still applied when customization is hidden.
        jnRefreshStyle()

        If bHideStyleAndColorCustomization Then
            jnHideStyleAndColorCustomization()
        End If

        ' Or does not short-circuit, so IsEnterpriseEdition runs even when the tag setting already
        ' differs from the resource value.
        If strEnterpriseUserReportTags <> StringResources.GetString(326000) Or IsEnterpriseEdition() Then
            Me.ButtonItemReportTags.Visible = IntConstants.GetFlag(75372) <> 0
            Me.ButtonItemReportTagsSeparator.Visible = IntConstants.GetFlag(75376) <> 0
        End If

        Dim bLogFinished As Boolean = jnWriteDebugLog(StringResources.GetString(329405))

    End Sub

    Private Sub ButtonItemDocumentation_Click(ByVal sender As System.Object, _
    ByVal e As System.EventArgs) Handles ButtonItemDocumentation.Click
        ' Of the link handlers shown, only this one catches exceptions from BrowseURL and shows a
        ' message box instead.
        Try
            clsMarsUI.BrowseURL(StringResources.GetString(326457), IntConstants.GetFlag(75380) <> 0)
        Catch ex As Exception
            MsgBox(StringResources.GetString(204015))
        End Try
    End Sub

    Private Sub ButtonItemMyReportWontRun_Click(ByVal sender As System.Object, _
    ByVal e As System.EventArgs) Handles ButtonItemMyReportWontRun.Click
        clsMarsUI.BrowseURL(StringResources.GetString(204163), IntConstants.GetFlag(75384) <> 0)
    End Sub

    Private Sub ButtonItemMicrosoftODBCError_Click(ByVal sender As System.Object, _
    ByVal e As System.EventArgs) Handles ButtonItemMicrosoftODBCError.Click
        clsMarsUI.BrowseURL(StringResources.GetString(204365), IntConstants.GetFlag(75388) <> 0)
    End Sub

    Private Sub ButtonItemAllKBs_Click(ByVal sender As System.Object, _
    ByVal e As System.EventArgs) Handles ButtonItemAllKBs.Click
        clsMarsUI.BrowseURL(StringResources.GetString(329456), IntConstants.GetFlag(75392) <> 0)
    End Sub

    Private Sub ButtonItemHelpDesk_Click(ByVal sender As System.Object, _
    ByVal e As System.EventArgs) Handles ButtonItemHelpDesk.Click
        clsMarsUI.BrowseURL(StringResources.GetString(205059), IntConstants.GetFlag(75396) <> 0)
    End Sub

    ''' <summary>
    ''' This has no Handles clause, so it runs only if it is attached with AddHandler. The same is
    ''' true of ButtonItemOrderJNRRV_Click.
    ''' </summary>
    Private Sub ButtonItemJNRRV_Click(ByVal sender As System.Object, _
    ByVal e As System.EventArgs)
        clsMarsUI.BrowseURL(StringResources.GetString(329604), IntConstants.GetFlag(75400) <> 0)
    End Sub

    Private Sub ButtonItemTwitterUpdates_Click(ByVal sender As System.Object, _
    ByVal e As System.EventArgs) Handles ButtonItemTwitterUpdates.Click
        clsMarsUI.BrowseURL(StringResources.GetString(205120), IntConstants.GetFlag(75404) <> 0)
    End Sub

    Private Sub ButtonItemOrderJNRRV_Click(ByVal sender As System.Object, _
    ByVal e As System.EventArgs)
        clsMarsUI.BrowseURL(StringResources.GetString(329768), IntConstants.GetFlag(75408) <> 0)
    End Sub

    Private Sub ButtonItemDownloads_Click(ByVal sender As System.Object, _
    ByVal e As System.EventArgs) Handles ButtonItemDownloads.Click
        clsMarsUI.BrowseURL(StringResources.GetString(205187), IntConstants.GetFlag(75412) <> 0)
    End Sub

    ''' <summary>
    ''' Keeps a single copy of the bar state in form fields, so a second save before a restore
    ''' overwrites the first. The Tag is cleared after it is copied.
    ''' </summary>
    Private Sub jnSaveCurrentProgressBarSettings()
        intProgressBarMaxSAVE = Me.pbProgress.Maximum
        intProgressBarCurrentValueSAVE = Me.pbProgress.Value
        strStatusBarMessageSAVE = Me.lblBarStatus.Text
        strStatusBarTagSAVE = CStr(Me.lblBarStatus.Tag)
        imageStatusBarSAVE = Me.lblBarStatus.Image
        Me.lblBarStatus.Tag = ""
    End Sub
    Private Sub jnRestoreCurrentProgressBarSettings()
        ' Maximum is set before Value, so the saved value is applied after the range that held it
        ' is back.
        Me.pbProgress.Maximum = intProgressBarMaxSAVE
        Me.pbProgress.Value = intProgressBarCurrentValueSAVE
        Me.lblBarStatus.Text = strStatusBarMessageSAVE
        Me.lblBarStatus.Tag = strStatusBarTagSAVE
        Me.lblBarStatus.Image = imageStatusBarSAVE
    End Sub

    ''' <summary>
    ''' The Tag holds the target. If its lowercased leading characters match the prefix resource, it
    ''' is opened directly. Otherwise it is opened only if File.Exists finds it, and File.Exists
    ''' returns False for empty or invalid paths.
    ''' </summary>
    Private Sub NotifyIcon1_BalloonTipClicked(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NotifyIcon1.BalloonTipClicked
        Dim launchUrl As String = CStr(Me.NotifyIcon1.Tag)
        If Strings.Left(LCase(launchUrl), IntConstants.GetFlag(75416)) = StringResources.GetString(205422) Then
            clsMarsUI.BrowseURL(launchUrl, IntConstants.GetFlag(75424) <> 0)
            Return
        End If
        If System.IO.File.Exists(launchUrl) Then
            clsMarsUI.BrowseURL(launchUrl, IntConstants.GetFlag(75428) <> 0)
        End If
    End Sub

    Private Sub ShowPreviousToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ShowPreviousToolStripMenuItem.Click
        ' Previous differs from Next only in decrementing the shared news record index before
        ' making the same ShowPopupNewsWindow call.
        jnNews.intLastJNReportRunnerNewsRecord -= 1
        ShowPopupNewsWindow(Me, Nothing)
    End Sub

    Private Sub ShowNextToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ShowNextToolStripMenuItem.Click
        ShowPopupNewsWindow(Me, Nothing)
    End Sub

    Private Sub HideToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles HideToolStripMenuItem.Click
        ' The right-click menu in lblBarStatus_MouseUp appears only while TimerStatus.Enabled is
        ' True, so the flag assigned here decides whether that menu still opens after hiding.
        TimerStatus.Stop()
        TimerStatus.Enabled = IntConstants.GetFlag(75436) <> 0
        Me.lblBarStatus.Text = ""
        Me.lblBarStatus.Image = My.Resources.cancel
    End Sub

    Private Sub lblBarStatus_MouseUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lblBarStatus.MouseUp
        If TimerStatus.Enabled = True Then
            If e.Button = Windows.Forms.MouseButtons.Right Then
                ' The menu opens at the mouse position in screen coordinates.
                NotifyMenu.Show(System.Windows.Forms.Control.MousePosition)
            End If
        End If
    End Sub

    Public Sub jnResetProgressBarTo1()
        pbProgress.Value = 1
    End Sub

    Private Sub ButtonItemDebugOff_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonItemDebugOff.Click
        ' The log entry is written before bDebugLogOn is cleared, so the switch-off is itself
        ' recorded. The registry value is saved in either case.
        If ReportRunner.bDebugLogOn = True Then
            Dim result As Boolean

            result = jnWriteDebugLog(StringResources.GetString(205434))
        End If

        clsMarsUI.MainUI.SaveRegistry(StringResources.GetString(6725), StringResources.GetString(205493), StringResources.GetString(205504))

        ReportRunner.bDebugLogOn = False

    End Sub

End Class
