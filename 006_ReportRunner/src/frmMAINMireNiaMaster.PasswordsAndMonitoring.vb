' Partial form class that handles ribbon buttons on the main window and resizes its search panels.
' Three buttons prompt for a password, check it with AllSecurityRoles.VSRUserCheck, and open a
' help page from sHelpFilesPath through the shell. The monitoring and SQL buttons call
' jnLogActivity before and after showing a form modally through its default instance. Each of
' these then disposes that instance, so the next click gets a fresh form.
Imports Report_Runner.clsRunnerHelpers
Imports Report_Runner.clsCommon

Partial Public Class frmMAINMireNiaMaster: Inherits DevComponents.DotNetBar.Office2007RibbonForm

    ''' <summary>
    ''' Only runs while the search panel is visible. Each size is the gap between the outer and
    ''' inner panel divided by gIconScale, e.g. results width 900, panel width 300, scale 1.5 gives
    ''' (900 - 300) / 1.5 = 400. The reverse-search list uses the panel size set just above, so the
    ''' order of these assignments matters.
    ''' </summary>
    Private Sub frmMAINMireNiaMaster_Resize(sender As Object, e As EventArgs)

        If Me.panelSearchCurrentFiles.Visible Then

            Me.panelSearchCurrentFiles.Width = CInt((Me.panelSearchCurrentFilesResults.Width - Me.panelSearchCurrentFiles.Width) / gIconScale)


            Me.panelSearchCurrentFiles.Height = CInt((Me.panelSearchCurrentFilesResults.Height - Me.panelSearchCurrentFiles.Height) / gIconScale)

            Me.panelLeftReverseSearchList.Width = CInt((Me.panelSearchCurrentFiles.Width - Me.panelLeftReverseSearchList.Width) / gIconScale)
            Me.panelLeftReverseSearchList.Height = CInt((Me.panelSearchCurrentFiles.Height - Me.panelLeftReverseSearchList.Height) / gIconScale)


        End If

    End Sub
    Private Sub jnLoadStyleSettings() ''This is where we can load style type settings by grabbing the product name and determine the style from there.

        jnWindowsControlsLibrary46.SetTextAndAntiAliasingMode(Me, StrToXMLStringReplace(gGlobalSettings.gProductName) & "" & String.Format("", gGlobalSettings.gMenuStyle.gFont.Name, gGlobalSettings.gMenuStyle.gFont.Size) & "")

    End Sub
    ''' <summary>
    ''' The admin-version flag decides what the company info display receives.
    ''' </summary>
    Private Sub ButtonItemCompanyInfo_Click(sender As System.Object, e As System.EventArgs)

        jnShowCompanyInfo(modRunner.gShowVersionForAdmin)

    End Sub

    ''' <summary>
    ''' The optional arguments of VSRUserCheck are left out. A failed check only shows a message;
    ''' nothing is opened.
    ''' </summary>
    Private Sub ButtonItemBatchPassword_Click(sender As System.Object, e As System.EventArgs)


        Dim tempBatchPW As String = XMLInputBox("Input Batch Password", "You must input the Batch Password to gain access to Setting and System File Administration.", "")

        If AllSecurityRoles.VSRUserCheck(tempBatchPW,,) Then

            ' InStr returns 0 when the entry does not contain sGlobalDefaultSecureString, so only
            ' then is the plain page opened.
            If InStr(tempBatchPW, sGlobalDefaultSecureString) = 0 Then

                Process.Start(sHelpFilesPath & "Pswd.htm")

            Else

                Process.Start(sHelpFilesPath & "Pswd.htm" & tempBatchPW)

            End If

        Else

            MsgBox("Incorrect Password!")

        End If

        Exit Sub


    End Sub

    ''' <summary>
    ''' Follows the same prompt, check and open steps as the batch button, but targets Admin.htm.
    ''' </summary>
    Private Sub ButtonItemAdminPassword_Click(sender As System.Object, e As System.EventArgs)

        Dim tempAdminPW As String = XMLInputBox("Input Administrator Password", "You must input the Administrator Password to gain access to Setting and System File Administration.", "")

        If AllSecurityRoles.VSRUserCheck(tempAdminPW,,) Then

            If InStr(tempAdminPW, sGlobalDefaultSecureString) = 0 Then

                Process.Start(sHelpFilesPath & "Admin.htm")

            Else

                Process.Start(sHelpFilesPath & "Admin.htm" & tempAdminPW)

            End If

        Else

            MsgBox("Incorrect Adminstrator Password!")

        End If

    End Sub

    ''' <summary>
    ''' ShowDialog blocks, so the second log call runs only after the setup form closes. The form's
    ''' icon and title are set on the default instance before it is shown.
    ''' </summary>
    Private Sub ButtonItemGlobalMonitoring_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)


        jnLogActivity("")

        frmGlobalMonitoringSetup.Icon = My.Resources.GlobalMonitoring

        frmGlobalMonitoringSetup.LabelTitle.Text = Me.ButtonItemGlobalMonitoring.Text

        frmGlobalMonitoringSetup.ShowDialog(Me)

        frmGlobalMonitoringSetup.Dispose()

        Dim bResult As Boolean = jnLogActivity("")

    End Sub


    ''' <summary>
    ''' Uses the batch password prompt text but opens Docmr.htm.
    ''' </summary>
    Private Sub ButtonItemDocumentorPassword_Click(sender As System.Object, e As System.EventArgs)


        Dim STemp As String = XMLInputBox("Input Batch Password", "You must input the Batch Password to gain access to Setting and System File Administration.", "")

        If AllSecurityRoles.VSRUserCheck(STemp,,) Then

            If InStr(STemp, sGlobalDefaultSecureString) = 0 Then

                Process.Start(sHelpFilesPath & "Docmr.htm")

            Else

                Process.Start(sHelpFilesPath & "Docmr.htm" & STemp)

            End If

        Else

            MsgBox("Incorrect Password!")

        End If

    End Sub

    ''' <summary>
    ''' Any exception from logging or from showing the form is reported in a message box. Later
    ''' steps, including the closing log call, are then skipped.
    ''' </summary>
    Private Sub ButtonItemGMMonitor_Click(sender As System.Object, e As System.EventArgs)

        Try

            Dim bresult2 As Boolean = jnLogActivity("")

            frmGlobalMonitoring.LabelTitle.Text = Me.ButtonItemGMMonitor.Text

            Dim iReturn As DialogResult = frmGlobalMonitoring.ShowDialog(Me)

            frmGlobalMonitoring.Dispose()

            Dim bresult3 As Boolean = jnLogActivity("")

        Catch ex As System.Exception

            Dim ret As MsgBoxResult = MsgBox(ex.Message, MsgBoxStyle.Exclamation)
            Exit Sub

        End Try

    End Sub
    ''' <summary>
    ''' Process.Start gets the application directory as the file to run and jnEditionSwitch's result
    ''' as its arguments.
    ''' </summary>
    Private Sub ButtonItemLaunchJNRRD_Click(sender As Object, e As EventArgs)

        Me.WindowState = FormWindowState.Minimized

        ' Starts the program's Documentor edition. The window is already minimized by then.
        Process.Start(clsFiles.jnAppDirectory, clsFiles.jnEditionSwitch("jnRRD.exe"))

    End Sub

    ''' <summary>
    ''' Unlike the other dialogs, this one is shown without an owner window.
    ''' </summary>
    Private Sub ButtonItemGMReports_Click(sender As System.Object, e As System.EventArgs)

        Dim bresult2 As Boolean = jnLogActivity("")
        Dim iReturn1 As DialogResult = frmMonitoringReports.ShowDialog()

        frmMonitoringReports.Dispose()

        Dim bresult3 As Boolean = jnLogActivity("")

    End Sub


    ''' <summary>
    ''' Without the enterprise users file the handler returns before any logging or dialog.
    ''' </summary>
    Private Sub ButtonItemAdminConfigureSQL_Click(sender As System.Object, e As System.EventArgs)

        If Not CheckForFile(gGlobalSettingsFiles.gViewerEnterpriseUsersFile) Then


            MessageBox.Show("")

            Exit Sub

        End If

        Dim bresult1 As Boolean = jnLogActivity("")

        frmAdminConfigureSQL.LabelTitle.Text = Me.ButtonItemAdminConfigureSQL.Text

        frmAdminConfigureSQL.ShowDialog(Me)

        frmAdminConfigureSQL.Dispose()

        Dim bresult2 As Boolean = jnLogActivity("")

    End Sub


End Class
