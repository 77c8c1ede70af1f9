' Saves the user or group being edited: the OK handler validates the entries, copies trimmed
' text-box and combo values into the security record at iIndex, picks the report-login setting
' from the checked radio button, then closes the form. Two smaller handlers help with entry: a tag
' chosen in the lookup combo is copied into the computer user-name box, and the shared-viewer
' option turns the computer name and password boxes on or off. Every write goes through
' GetThisSecurityClass(iIndex), so iIndex must point at the record being edited before OK is
' pressed.
Partial Public Class frmMireNiaAdminGroupsAndUsersEditor
    Inherits DevComponents.DotNetBar.Office2007Form

    Private Sub JnButtonOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)


        strLastButton = ""

        ' When validation fails nothing is saved and the form stays open, though strLastButton has
        ' already been cleared.
        If ValidateUserEntries(Me) = True Then
            'Fill up this Security with what we hope are the properties...
            GetThisSecurityClass(iIndex).dtDateAndTime = Now
            GetThisSecurityClass(iIndex).strID = Trim(TextBoxLogin.Text)
            GetThisSecurityClass(iIndex).strPassword = Trim(TextBoxPassword.Text)
            GetThisSecurityClass(iIndex).strEmail = Trim(TextBoxEmail.Text)
            GetThisSecurityClass(iIndex).strGroup = Trim(TextBoxGroup.Text)
            GetThisSecurityClass(iIndex).strFirstName = Trim(TextBoxFirstName.Text)
            GetThisSecurityClass(iIndex).strLastName = Trim(TextBoxLastName.Text)
            GetThisSecurityClass(iIndex).strReportTags = Trim(TextBoxComputerUserName.Text)
            ' The three hide settings store the combo's SelectedIndex as text, so an empty
            ' selection is saved as "-1".
            GetThisSecurityClass(iIndex).strHideBottomConfig = CStr(HideBottomToppedComboBox.SelectedIndex)
            GetThisSecurityClass(iIndex).strHideRightConfig = CStr(HideRightToppedComboBox.SelectedIndex)
            GetThisSecurityClass(iIndex).strHideLeftConfig = CStr(HideLeftToppedComboBox.SelectedIndex)
            ' If none of these buttons is checked, strReportLoginConfig keeps its earlier value.
            If RadioButtonReportViewx.Checked = True Then
                GetThisSecurityClass(iIndex).strReportLoginConfig = saReportAnswers(EnumOptions.ReportViewx)
            End If
            If RadioButtonUserEditor.Checked = True Then
                GetThisSecurityClass(iIndex).strReportLoginConfig = saReportAnswers(EnumOptions.UserEditor)
            End If
            If RadioButtonReportRunnerSharedViewer.Checked = True Then
                GetThisSecurityClass(iIndex).strReportLoginConfig = saReportAnswers(EnumOptions.ReportRunnerSharedViewer)
            End If
            ' Computer name and password are saved even while their boxes are disabled.
            GetThisSecurityClass(iIndex).strReportID = Trim(TextBoxComputerName.Text)
            GetThisSecurityClass(iIndex).strReportPassword = Trim(TextBoxComputerPassword.Text)

            ' Group and report tags go into both the current and the save fields with the same
            ' trimmed text.
            GetThisSecurityClass(iIndex).strSaveGroup = Trim(TextBoxGroup.Text)
            GetThisSecurityClass(iIndex).strSaveReportTags = Trim(TextBoxComputerUserName.Text)

            Dim iGroupIndex As Integer = SupportMain.FindGroupIndex(GetThisSecurityClass(iIndex).aArrayListGroups, Trim(TextBoxGroup.Text))

            GetThisSecurityClass(iIndex).aArrayListGroups = modGroups.HelpAddOrRemoveItemToArrayList(GetThisSecurityClass(iIndex).aArrayListGroups, True)
            Dim iComputerIndex As Integer = SupportMain.FindGroupIndex(GetThisSecurityClass(iIndex).aArrayListReportTags, Trim(TextBoxComputerUserName.Text))
            GetThisSecurityClass(iIndex).aArrayListReportTags = modGroups.HelpAddOrRemoveItemToArrayList(GetThisSecurityClass(iIndex).aArrayListReportTags, True)

            Me.Close()
        End If
    End Sub

    Private Sub ComboBoxReportTagsLookup_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If ComboBoxReportTagsLookup.SelectedIndex >= 0 Then
            TextBoxComputerUserName.Text = ComboBoxReportTagsLookup.Text
            ' Resetting to -1 raises this event again, which the >= 0 test ignores, and lets the
            ' same tag be picked a second time.
            ComboBoxReportTagsLookup.SelectedIndex = -1
            TextBoxComputerUserName.Focus()
        End If
    End Sub

    Private Sub RadioButton3_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If RadioButtonReportRunnerSharedViewer.Checked = True Then
            TextBoxComputerName.Enabled = True
            TextBoxComputerPassword.Enabled = True
            TextBoxComputerName.Focus()
        Else

            ' Disabling leaves the text in place, so OK still saves it.
            TextBoxComputerName.Enabled = False
            TextBoxComputerPassword.Enabled = False
        End If
    End Sub
End Class
