' Prepares and checks the inputs of a form for editing groups and report tags. The load handler
' takes one of two paths based on the user settings. When they say Active Directory is used, it
' disables the local editing controls. Otherwise it fills the two database list boxes from the
' settings' group and report tag lists, and seeds blank fields with saved values.
' ValidateGroupsAndUsersData then requires each selection field to be filled and compares the tab
' and comma counts of the group security text and the report tag text, returning False after
' showing a message for the first problem it finds.
Partial Public Class frmMireNiaAdminGroupsAndUsersEditor
    Inherits DevComponents.DotNetBar.Office2007Form

    Private Sub frmMireNiaAdminGroupsAndUsersEditor_Load(sender As Object, e As EventArgs)

        ' With Active Directory, the local group and tag controls and both database lists are
        ' disabled and left unfilled, so nothing can be edited locally.
        If g_VB_Objects.getUserSettings.gbViewerEnterpriseUsesActiveDirectory Then

            Me.cbLocalGroupToEdit.Enabled = False

            Me.cbLocalGroupToDelete.Enabled = False

            Me.cbLocalReportTagToEdit.Enabled = False

            Me.cbLocalReportTagToDelete.Enabled = False

            Me.tbUserReportTagToAdd.Enabled = False

            Me.lbGroupsInDatabase.Enabled = False

            Me.cbUserDatabaseGroupSecurity.Enabled = False

            Me.lbReportTagsInDatabase.Enabled = False

        Else

            Me.lbGroupsInDatabase.Items.Clear()

            ' The group list holds entries in runs of four, and only the first item of each run is
            ' shown: with 10 items, indices 0, 4 and 8 are added.
            For intCounter As Integer = 0 To g_VB_Objects.getUserSettings.aArrayListGroups.Count - 1 Step 4

                Me.lbGroupsInDatabase.Items.Add(g_VB_Objects.getUserSettings.aArrayListGroups.Item(intCounter))

            Next

            Me.lbReportTagsInDatabase.Items.Clear()

            ' Report tags use the same stride of four; a list of one to three items still adds
            ' index 0, and an empty list adds nothing.
            For intCounter As Integer = 0 To g_VB_Objects.getUserSettings.aArrayListReportTags.Count - 1 Step 4

                Me.lbReportTagsInDatabase.Items.Add(g_VB_Objects.getUserSettings.aArrayListReportTags.Item(intCounter))

            Next

            ' Saved values are used as defaults only when no group to edit has been chosen, and
            ' only for fields that are still blank, so text already present is kept.
            If Trim(Me.cbLocalGroupToEdit.Text) = "" Then

                If Trim(Me.lbGroupsInDatabase.Text) = "" Then

                    Me.lbGroupsInDatabase.Text = g_VB_Objects.getUserSettings.strSaveGroup

                End If

                If Trim(Me.cbUserDatabaseGroupSecurity.Text) = "" Then

                    Me.cbUserDatabaseGroupSecurity.Text = g_VB_Objects.getUserSettings.strSaveReportTags

                End If

            End If

            Me.cbLocalGroupToEdit.Focus()

        End If

    End Sub

    Private Function ValidateGroupsAndUsersData() As Boolean

        ' Starts as True; each failing check sets False, and the blank-field checks also leave at
        ' once, so only one message is shown.
        ValidateGroupsAndUsersData = True

        ' Validate groups and users.

        ' get how many tabs and groups are in the group tag list...
        Dim iTagsAndGroupsTabsAndColumns As Integer = _
            getCount(Me.cbUserDatabaseGroupSecurity.Text, g_Const_TAB)

        ' This comma count is later compared with the tab count of the same security text, and
        ' both must be non-zero.
        Dim iTagsAndGroupsGroupEntries As Integer = getCount(Me.cbUserDatabaseGroupSecurity.Text, g_Const_COMMA)

        ' get how many tabs and tags are in the report tag list...
        Dim iTagsAndReportTagsTabsAndColumns As Integer = _
            getCount(Me.tbUserReportTagToAdd.Text, g_Const_TAB)

        ' Fields are checked in this order: group to edit, group to delete, tag to edit, tag to
        ' delete, then the group security text; the first blank one decides the message.
        If Trim(Me.cbLocalGroupToEdit.Text) = "" Then

            MessageBox.Show(
                "Groups are supposed to be selected by the user for editing from the combo " &
                "box before this button is clicked.")

            ValidateGroupsAndUsersData = False

            Exit Function

        End If

        If Trim(Me.cbLocalGroupToDelete.Text) = "" Then

            MessageBox.Show(
                "Groups are supposed to be selected for deletion by the user from the combobox " &
                "before this button is clicked.")

            ValidateGroupsAndUsersData = False

            Exit Function

        End If

        If Trim(Me.cbLocalReportTagToEdit.Text) = "" Then

            MessageBox.Show(
                "Report tags are supposed to be selected by the user for editing from " &
                "the combobox before this button is clicked.")

            ValidateGroupsAndUsersData = False

            Exit Function

        End If

        If Trim(Me.cbLocalReportTagToDelete.Text) = "" Then

            MessageBox.Show(
                "Report tags are supposed to be selected for deletion by the user from " &
                "the combobox before this button is clicked.")

            ValidateGroupsAndUsersData = False

            Exit Function

        End If

        If Trim(Me.cbUserDatabaseGroupSecurity.Text) = "" Then

            MessageBox.Show(
                "A group must be selected for the user by the user before this button is clicked.")

            ValidateGroupsAndUsersData = False

            Exit Function

        End If

        ' Check the number of pieces....

        If iTagsAndGroupsTabsAndColumns = 0 Or
            iTagsAndGroupsGroupEntries = 0 Then

            ' Either count at zero means the security text lacks one kind of separator, so the
            ' pairing checks below are skipped.
            MessageBox.Show(
                "Entries are missing from the group and tag listing and must be reviewed.")

            ValidateGroupsAndUsersData = False

        ElseIf iTagsAndGroupsTabsAndColumns <> iTagsAndGroupsGroupEntries Then

            ' More tabs than commas names the report tag side as short; fewer tabs names the group
            ' side.
            If iTagsAndGroupsTabsAndColumns > iTagsAndGroupsGroupEntries Then

                MessageBox.Show(
                    "Entries in the group and tag are missing from the report tags listing " &
                    "and must be reviewed.")

            Else

                MessageBox.Show(
                    "Entries in the report tag are missing the groups that need the report " &
                    "tag listing and must be reviewed.")
            End If

            ValidateGroupsAndUsersData = False

        ElseIf iTagsAndReportTagsTabsAndColumns <> iTagsAndGroupsTabsAndColumns - 1 Then

            ' Reached only when tabs and commas in the security text are equal and non-zero; the
            ' report tag text must hold exactly one tab fewer, so 3 tabs in the security text
            ' needs 2 in the report tag text.
            MessageBox.Show(
                "Entries are mismatched in the group and tag listing." &
                vbCrLf & vbCrLf &
                "The report tag names must be the group name with the word " &
                Chr(34) & "Reports" & Chr(34) & " at the TAIL end of the group name. " &
                "Example:" & vbCrLf & "Group Name:  Executives, " &
                "AND Report Tags:  ExecutivesReports")

            ValidateGroupsAndUsersData = False

        ElseIf Strings.Right(Trim(Me.cbUserDatabaseGroupSecurity.Text), 1) <> g_Const_COMMA Then

            ' Final check: the trimmed security text must end with the comma constant, otherwise
            ' the same naming message is shown.
            MessageBox.Show(
                "Entries are mismatched in the group and tag listing." &
                vbCrLf & vbCrLf &
                "The report tag names must be the group name with the word " &
                Chr(34) & "Reports" & Chr(34) & " at the TAIL end of the group name. " &
                "Example:" & vbCrLf & "Group Name:  Executives, " &
                "AND Report Tags:  ExecutivesReports")

            ValidateGroupsAndUsersData = False

        End If

    End Function

End Class
