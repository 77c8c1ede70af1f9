' Event handlers for the mail-account setup area of the options form. The Office 365 and Gmail
' buttons try to select an account-type item in the combo, ask the user to confirm, then fill in
' default settings. The JSON button stores a chosen file's base name. The token button launches an
' external process with a login URL and waits for it to finish. Both radio buttons re-run the same
' account-type population.
Partial Public Class frmOptionsAndSettings
    Inherits DevComponents.DotNetBar.Office2007Form

    Private Sub JnButtonOffice365AutoConfigure_Click(sender As Object, e As EventArgs)

        ' When selecting the item returns False, a different prompt is shown, and on confirmation
        ' the check-email button is hidden as well. The other branch only repopulates the
        ' defaults.
        If jnforms.jnCombosSelectItemByText(Me.JnComboOffice365AccountType, GetLocalizationString(itemsOutlookOption3)) = False Then
            If jnMsgBoxEx(GetLocalizationString(askautoconfigureo365), MsgBoxStyle.YesNo, "") = vbYes Then
                InputDialogPopulateOffice365Default()
                Me.ButtonOtherAutoConfiguredCheckEmail.Visible = False
            End If
        Else
            If jnMsgBoxEx(GetLocalizationString(askautoconfigureo365b), MsgBoxStyle.YesNo, "") = vbYes Then
                Call InputDialogPopulateOffice365Default()
            End If
        End If

    End Sub

    Private Sub JnButtonGmailAutoConfigure_Click(sender As Object, e As EventArgs)

        ' Same pattern as the Office 365 handler, using the Gmail item, prompts and defaults.
        If jnforms.jnCombosSelectItemByText(Me.JnComboOffice365AccountType, GetLocalizationString(itemsOutlookOption4)) = False Then
            If jnMsgBoxEx(GetLocalizationString(askautoconfiguregmail), MsgBoxStyle.YesNo, "") = vbYes Then
                InputDialogPopulateGmailDefault()
                Me.ButtonOtherAutoConfiguredCheckEmail.Visible = False
            End If
        Else
            If jnMsgBoxEx(GetLocalizationString(askautoconfiguregmailb), MsgBoxStyle.YesNo, "") = vbYes Then
                Call InputDialogPopulateGmailDefault()
            End If
        End If

    End Sub

    Private Sub JnButtonControlChooseJSON_Click(sender As Object, e As EventArgs)
        Dim strPath As String = ""
        Me.OpenFileDialogHookFileReturnJSON.InitialDirectory = gMireNiaFolder
        Me.OpenFileDialogHookFileReturnJSON.FileName = Me.JnTextBoxControlJSONFile.TextBoxText
        Me.OpenFileDialogHookFileReturnJSON.Filter = GetLocalizationString(4183)
        Me.OpenFileDialogHookFileReturnJSON.AddExtension = True
        Dim result As DialogResult = Me.OpenFileDialogHookFileReturnJSON.ShowDialog()
        ' The dialog result is not consulted. Any non-empty FileName is used, including the value
        ' preset from the text box.
        strPath = Me.OpenFileDialogHookFileReturnJSON.FileName

        If strPath <> "" Then
            ' Only the bare name is kept, so "C:\x\hook.json" becomes "hook".
            Me.JnTextBoxControlJSONFile.TextBoxText = IO.Path.GetFileNameWithoutExtension(strPath)
        End If

    End Sub

    Private Sub JnButtonControlGetToken_Click(sender As Object, e As EventArgs)

        Dim EnableNewDesign As Boolean = jnGetSettingBoolean(GetLocalizationString(4193))

        Dim LogonUrl As String = jnGetAzureLoginUrl(jnGetAzureApplicationClientId()) & GetLocalizationString(4194)

        Dim p As Process = New Process()
        ' Process.Start returns Nothing when no new process is started, hence the check below.
        Dim p2 As Process = Process.Start(LogonUrl, GetLocalizationString(4196) & gMireNiaFolder & GetLocalizationString(4197) & ReportRunner.strProductLogFileName)

        If p2 IsNot Nothing Then
            ' This blocks the UI thread until the launched process exits.
            p2.WaitForExit()
            Dim i As Integer = p2.ExitCode
            p2.Close()
            p2.Dispose()
        End If
        Dim a As Boolean = jnGetSettingBoolean(GetLocalizationString(4198))
    End Sub

    Private Sub RadioButtonSimpleIDPassword_CheckedChanged(sender As Object, e As EventArgs)
        ' Both authentication radio buttons refresh the account-type controls through this same
        ' call.
        PopulateControlAccountType()

    End Sub

    Private Sub RadioButtonTokenOauth2_CheckedChanged(sender As Object, e As EventArgs)
        PopulateControlAccountType()

    End Sub

End Class
