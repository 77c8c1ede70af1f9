' Handles the destination Browse button: the text of ComboBoxDestination chooses a picker, and the
' user's choice is written back into TextBoxDestinationWhere. One branch fills a list through
' DirectoryMailAddressReader.Browse and another loads it from gAppSettingsDefaultMailFileName.
' Both then set up the shared default instance My.Forms.frmActiveDirectoryGroups, show it as a
' modal check-list seeded from the current text, read its ListValuesFormatted and dispose it. The
' second of these also saves the edited list back to the file. A third branch opens a folder or
' save-file dialog, chosen by the selected output format.
Imports Singletons

Partial Public Class frmJob
    Inherits DevComponents.DotNetBar.Office2007Form

    Private Sub JnButtonBrowseDest_Click(sender As System.Object, e As System.EventArgs) Handles JnButtonBrowseDest.Click

        Dim tmpBrowse As New ArrayList
        Dim sTmpBrowse As String = Me.ComboBoxDestination.Text

        ' Text that matches none of the cases, or matches one of the four empty cases at the end,
        ' falls through, and the click changes nothing.
        Select Case sTmpBrowse
            Case StringResources.GetString(420692)

                ' This default entry goes in first so the picker offers it along with the browsed
                ' entries; the same string is the fallback written back below when the selection
                ' comes back unchanged and the textbox is blank.
                Dim iAdded As Integer = tmpBrowse.Add(StringResources.GetString(435139))

                ' When Browse returns False the user is warned and the handler leaves before the
                ' shared form is touched, so no half-configured dialog is shown.
                If Not DirectoryMailAddressReader.Browse(tmpBrowse, IntConstants.GetFlag(108708) <> 0, StringResources.GetString(11229)) Then
                    jnFunctions.jnMsgBoxOKWarningExclamation(StringResources.GetString(439780))
                    Exit Sub
                End If

                ' The current destination text seeds the picker's preselection, and the two
                ' Replace calls then strip two marker substrings from it.
                My.Forms.frmActiveDirectoryGroups.ListValuesAlreadySelected = Me.TextBoxDestinationWhere.Text

                My.Forms.frmActiveDirectoryGroups.ListValuesAlreadySelected = Replace(My.Forms.frmActiveDirectoryGroups.ListValuesAlreadySelected, StringResources.GetString(439986), "")
                My.Forms.frmActiveDirectoryGroups.ListValuesAlreadySelected = Replace(My.Forms.frmActiveDirectoryGroups.ListValuesAlreadySelected, StringResources.GetString(440009), "")

                My.Forms.frmActiveDirectoryGroups.BindList(tmpBrowse)

                ' Selection mode, click behaviour and checkbox visibility all come from flags and
                ' must be set before ShowDialog to take effect for this showing.
                My.Forms.frmActiveDirectoryGroups.CheckedListBox1.SelectionMode = CType(IntConstants.GetFlag(108712), SelectionMode)
                My.Forms.frmActiveDirectoryGroups.CheckedListBox1.CheckOnClick = IntConstants.GetFlag(108716) <> 0

                My.Forms.frmActiveDirectoryGroups.CheckBoxNull.Visible = IntConstants.GetFlag(108720) <> 0
                My.Forms.frmActiveDirectoryGroups.CheckBoxDefault.Visible = IntConstants.GetFlag(108724) <> 0
                My.Forms.frmActiveDirectoryGroups.CheckBoxSpecial.Visible = IntConstants.GetFlag(108728) <> 0

                ' InStr with CompareMethod.Text matches case-insensitively. The first marker found
                ' wins, so text containing both markers checks only CheckBoxDefault, and text
                ' containing neither checks CheckBoxNull.
                If InStr(Me.TextBoxDestinationWhere.Text, StringResources.GetString(440034), CompareMethod.Text) > 0 Then

                    My.Forms.frmActiveDirectoryGroups.CheckBoxDefault.Checked = IntConstants.GetFlag(108732) <> 0

                ElseIf InStr(Me.TextBoxDestinationWhere.Text, StringResources.GetString(440055), CompareMethod.Text) > 0 Then

                    My.Forms.frmActiveDirectoryGroups.CheckBoxSpecial.Checked = IntConstants.GetFlag(108736) <> 0
                Else

                    My.Forms.frmActiveDirectoryGroups.CheckBoxNull.Checked = IntConstants.GetFlag(108740) <> 0
                End If

                Dim eBox As DialogResult = My.Forms.frmActiveDirectoryGroups.ShowDialog()

                ' Only a result that differs from this resource string replaces the textbox, after
                ' trimming and removing one substring. Otherwise a blank textbox gets the default
                ' entry added at the start of this case, and a non-blank one is kept.
                If My.Forms.frmActiveDirectoryGroups.ListValuesFormatted <> StringResources.GetString(573) Then
                    Me.TextBoxDestinationWhere.Text = Replace(Trim(My.Forms.frmActiveDirectoryGroups.ListValuesFormatted), StringResources.GetString(440078), "")
                ElseIf Trim(Me.TextBoxDestinationWhere.Text) = "" Then
                    Me.TextBoxDestinationWhere.Text = StringResources.GetString(435139)
                End If

                ' Disposing the default instance makes the next My.Forms access build a fresh
                ' form, so the settings made here do not carry into a later click.
                My.Forms.frmActiveDirectoryGroups.Dispose()

            Case StringResources.GetString(420425)

                Dim sSelectedPath As String = ""

                ' If the directory part of the current text exists, the dialog opens there with
                ' the full text as file name; otherwise it opens in gOutputFolder with no name.
                If IO.Directory.Exists(IO.Path.GetDirectoryName(Me.TextBoxDestinationWhere.Text)) Then
                    Me.SaveFileDialog1.InitialDirectory = IO.Path.GetDirectoryName(Me.TextBoxDestinationWhere.Text)
                    Me.SaveFileDialog1.FileName = Me.TextBoxDestinationWhere.Text
                Else
                    Me.SaveFileDialog1.InitialDirectory = My.Application.gOutputFolder
                    Me.SaveFileDialog1.FileName = ""
                End If

                ' The output format at ComboBoxOutputFormat.SelectedIndex decides the dialog: if
                ' its Ext matches this resource string a folder is picked, otherwise a file name
                ' is picked.
                If ReportRunner.jnCrystalFormatTypes(Me.ComboBoxOutputFormat.SelectedIndex).Ext = StringResources.GetString(215028) Then
                    Me.FolderBrowseDialog1.RootFolder = CType(IntConstants.GetFlag(108760), Environment.SpecialFolder)
                    Me.FolderBrowseDialog1.SelectedPath = Me.SaveFileDialog1.InitialDirectory
                    Me.FolderBrowseDialog1.ShowNewFolderButton = IntConstants.GetFlag(108764) <> 0
                    Me.FolderBrowseDialog1.Description = StringResources.GetString(215184)
                    Dim eFolderResult As DialogResult = Me.FolderBrowseDialog1.ShowDialog()
                    ' Only OK from the folder dialog sets sSelectedPath, so a cancelled dialog
                    ' leaves it empty and the check below keeps the old text.
                    If eFolderResult = DialogResult.OK Then
                        sSelectedPath = Me.FolderBrowseDialog1.SelectedPath
                    End If
                Else
                    Me.SaveFileDialog1.Filter = StringResources.GetString(215235)
                    Me.SaveFileDialog1.CheckFileExists = IntConstants.GetFlag(108768) <> 0
                    Me.SaveFileDialog1.CheckPathExists = IntConstants.GetFlag(108772) <> 0
                    Me.SaveFileDialog1.OverwritePrompt = IntConstants.GetFlag(108776) <> 0
                    Me.SaveFileDialog1.Title = StringResources.GetString(215274)
                    Dim eResult As DialogResult = Me.SaveFileDialog1.ShowDialog()
                    ' FileName is read whatever the dialog returned, so after a cancel it holds
                    ' the value seeded above, either the existing text or an empty string.
                    sSelectedPath = Me.SaveFileDialog1.FileName
                End If

                ' An empty selection is ignored, which keeps the destination text unchanged after
                ' a cancel.
                If sSelectedPath <> "" Then
                    Me.TextBoxDestinationWhere.Text = sSelectedPath
                End If

            Case StringResources.GetString(420752), StringResources.GetString(418604)

                ' A failed load only warns, and the branch goes on with whatever tmpBrowse holds,
                ' which may be empty.
                If Not TextCatalog.Load(My.Application.gAppSettingsDefaultMailFileName, tmpBrowse) Then
                    jnFunctions.jnMsgBoxOKWarningExclamation(StringResources.GetString(440099) & My.Application.gAppSettingsDefaultMailFileName & StringResources.GetString(440194))
                End If

                tmpBrowse = jnFunctions.jnArrayList_RemoveDuplicates(tmpBrowse, IntConstants.GetFlag(108792) <> 0)

                ' ArrayList.Remove drops only the first matching entry and does nothing when the
                ' entry is absent; duplicates were removed just above.
                tmpBrowse.Remove(StringResources.GetString(440321))
                tmpBrowse.Remove(StringResources.GetString(440376))
                tmpBrowse.Remove(StringResources.GetString(440431))
                tmpBrowse.Remove(StringResources.GetString(440514))

                My.Forms.frmActiveDirectoryGroups.ListValuesAlreadySelected = Replace(Me.TextBoxDestinationWhere.Text, StringResources.GetString(141121), StringResources.GetString(15098))

                My.Forms.frmActiveDirectoryGroups.BindList(tmpBrowse)

                My.Forms.frmActiveDirectoryGroups.CheckedListBox1.SelectionMode = CType(IntConstants.GetFlag(108796), SelectionMode)
                My.Forms.frmActiveDirectoryGroups.CheckedListBox1.CheckOnClick = IntConstants.GetFlag(108800) <> 0

                ' This branch also sets bAllowEditing and shows Label1, neither of which the first
                ' branch changes.
                My.Forms.frmActiveDirectoryGroups.bAllowEditing = IntConstants.GetFlag(108804) <> 0

                My.Forms.frmActiveDirectoryGroups.Label1.Text = StringResources.GetString(339049)
                My.Forms.frmActiveDirectoryGroups.Label1.Visible = IntConstants.GetFlag(108808) <> 0

                Dim eMailBox As DialogResult = My.Forms.frmActiveDirectoryGroups.ShowDialog()

                If My.Forms.frmActiveDirectoryGroups.ListValuesFormatted <> StringResources.GetString(573) Then
                    Me.TextBoxDestinationWhere.Text = Replace(Trim(My.Forms.frmActiveDirectoryGroups.ListValuesFormatted), StringResources.GetString(15098), StringResources.GetString(141121))
                End If

                tmpBrowse.Clear()

                ' The upper bound of a For loop is evaluated once at entry. The item collection is
                ' fetched again through the same accessor chain on each pass, and its items
                ' rebuild tmpBrowse as strings.
                For iItem As Integer = IntConstants.GetFlag(108820) To CheckedItemsReader.GetItemCollection(PickerCheckListAccess.GetItems(ActiveDirectoryPickerAccessor.GetList(InstanceHolder00315.GetTemplateListBox()))).Count - IntConstants.GetFlag(108816) Step IntConstants.GetFlag(108824)
                    Dim iItemAdded As Integer = tmpBrowse.Add(Convert.ToString(CheckedItemsReader.GetItemCollection(PickerCheckListAccess.GetItems(ActiveDirectoryPickerAccessor.GetList(InstanceHolder00315.GetTemplateListBox())))(iItem)))
                Next

                My.Forms.frmActiveDirectoryGroups.Dispose()

                ' The rebuilt list is written to the same file read at the start of this case,
                ' completing the load-edit-save round trip.
                Dim bSaved As Boolean = TextFileWriter.Save(My.Application.gAppSettingsDefaultMailFileName, CType(tmpBrowse.ToArray(GetType(String)), String()), IntConstants.GetFlag(108828) <> 0)

            ' These four destinations have no browse action, so the button does nothing for them.
            Case StringResources.GetString(113550)

            Case StringResources.GetString(418450)

            Case StringResources.GetString(418471)

            Case StringResources.GetString(420707)

        End Select

    End Sub

End Class
