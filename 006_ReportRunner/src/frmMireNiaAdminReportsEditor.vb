' An editor dialog for one report entry: the user picks a report file and enters its name,
' description, type and bracketed tags. Its lists and defaults come from fields on the default
' instance of frmMireNiaAdminReportsList. On OK, the input is validated and the results are
' written back into that same instance's fields. Tags can be typed, picked from a lookup combo or
' built from an Active Directory group chooser. Closing through Cancel asks for confirmation
' first, while closing through OK does not.
Imports System.IO

Public Class frmMireNiaAdminReportsEditor

    ''' <summary>
    ''' Holds the name of the handler that last started a close. FormClosing only prompts when this
    ''' equals the Cancel handler's name, so OK (which clears it) and the window's close box on a
    ''' fresh form close without asking.
    ''' </summary>
    Private strLastButton As String = ""

#Region " variables "

    ''' <summary>
    ''' When True, choosing a new file in the browse handler keeps the current name and description
    ''' instead of replacing them with the file name. It is Friend so other code in the assembly can
    ''' set it.
    ''' </summary>
    Friend bIsCloned As Boolean = False

#End Region

    Private Sub JnButtonCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles JnButtonCancel.Click

        strLastButton = "JnButtonCancel_Click"

        Call Me.Close()

    End Sub

    Private Sub frmMireNiaAdminReportsEditor_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing

        If strLastButton = "JnButtonCancel_Click" Then
            ' Answering No sets e.Cancel, which leaves the form open with its edits. strLastButton
            ' stays set, so a later close by any route prompts again.
            If ConfirmMessage("Close without saving the changes?") = DialogResult.No Then
                e.Cancel = True
            End If
        End If

    End Sub


    Private Sub frmMireNiaAdminReportsEditor_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        If Not gbViewerEnterpriseUsesActiveDirectory Then
            ' not using active directory
            Me.JnButtonChooseActiveDirectoryGroups.Enabled = False
        End If

        ' fill 'types' combo
        Me.ComboBoxTypes.Items.Clear()
        Dim iTypesIndex As Integer
        ' Each list item is added as its string form, so the combo holds copies of the list form's
        ' current types and tags.
        For iTypesIndex = 0 To My.Forms.frmMireNiaAdminReportsList.aArrayListTypes.Count - 1
            Me.ComboBoxTypes.Items.Add(My.Forms.frmMireNiaAdminReportsList.aArrayListTypes.Item(iTypesIndex).ToString)
        Next

        ' fill 'tags' combo
        Me.ComboBoxReportTagsLookup.Items.Clear()
        Dim iTagsIndex As Integer
        For iTagsIndex = 0 To My.Forms.frmMireNiaAdminReportsList.aArrayListReportTags.Count - 1
            Me.ComboBoxReportTagsLookup.Items.Add(My.Forms.frmMireNiaAdminReportsList.aArrayListReportTags.Item(iTagsIndex).ToString)
        Next

        ' new report: use the last saved values
        If Trim(Me.TextBoxFileName.Text.ToString) = "" Then

            ' A blank file name is taken to mean a new report. Its type and tags are only
            ' pre-filled from the last saved values when they are still empty.
            If Trim(Me.ComboBoxTypes.Text.ToString) = "" Then
                Me.ComboBoxTypes.Text = My.Forms.frmMireNiaAdminReportsList.strSaveType
            End If

            If Trim(Me.TextBoxReportTags.Text.ToString) = "" Then
                Me.TextBoxReportTags.Text = My.Forms.frmMireNiaAdminReportsList.strSaveReportTags
            End If
        End If

        Me.TextBoxFileName.Focus()

    End Sub

    Private Function ValidateReportData() As Boolean

        ' The result starts as True. The ElseIf chain stops at the first failed check, shows one
        ' message and returns False.
        ValidateReportData = True

        ' These counts drive the bracket checks. For example, counts of 2 '[', 2 ']' and 1 ','
        ' pass every count test, whereas 2, 2 and 0 fail the separator test.
        Dim iOpenCount As Integer = CountOccurrences(Me.TextBoxReportTags.Text, "[")
        Dim iCloseCount As Integer = CountOccurrences(Me.TextBoxReportTags.Text, "]")
        Dim iSeparatorCount As Integer = CountOccurrences(Me.TextBoxReportTags.Text, ",")

        ' validate data
        If Trim(Me.TextBoxFileName.Text) = "" Then
            MessageBox.Show("Please choose a report file.")
            ValidateReportData = False
        ElseIf Not File.Exists(Trim(Me.TextBoxFileName.Text)) Then
            MessageBox.Show("The report file does not exist.")
            ValidateReportData = False
        ElseIf Trim(Me.TextBoxName.Text) = "" Then
            MessageBox.Show("Please enter a name.")
            ValidateReportData = False
        ElseIf Trim(Me.ComboBoxTypes.Text) = "" Then
            MessageBox.Show("Please choose a report type.")
            ValidateReportData = False
        ElseIf Trim(Me.TextBoxReportTags.Text) = "" Then
            MessageBox.Show("Please enter the report tags.")
            ValidateReportData = False
        ElseIf iOpenCount = 0 Or iCloseCount = 0 Then
            MessageBox.Show("Each report tag must be enclosed in brackets.")
            ValidateReportData = False
        ElseIf iOpenCount <> iCloseCount Then
            If iOpenCount > iCloseCount Then
                MessageBox.Show("A report tag is missing its closing bracket.")
            Else
                MessageBox.Show("A report tag is missing its opening bracket.")
            End If
            ValidateReportData = False
        ElseIf iSeparatorCount <> iOpenCount - 1 Then
            MessageBox.Show("Report tags must be separated by commas.")
            ValidateReportData = False
        ElseIf Strings.Right(Trim(Me.TextBoxReportTags.Text), 1) <> "]" Then
            MessageBox.Show("The report tags must end with a closing bracket.")
            ValidateReportData = False
        End If

    End Function

    Private Sub JnButtonOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles JnButtonOK.Click
        strLastButton = ""

        ' make sure we can save this data
        If ValidateReportData() Then

            ' The strSave* values are the ones that seed the next new report in Load and the
            ' browse dialog's start folder.
            My.Forms.frmMireNiaAdminReportsList.dtDateAndTime = Now
            My.Forms.frmMireNiaAdminReportsList.strFileName = Trim(Me.TextBoxFileName.Text.ToString)
            My.Forms.frmMireNiaAdminReportsList.strName = Trim(Me.TextBoxName.Text.ToString)
            My.Forms.frmMireNiaAdminReportsList.strDescription = Trim(Me.TextBoxDescription.Text.ToString)
            My.Forms.frmMireNiaAdminReportsList.strType = Trim(Me.ComboBoxTypes.Text.ToString)
            My.Forms.frmMireNiaAdminReportsList.strReportTags = Trim(Me.TextBoxReportTags.Text.ToString)
            ' GetDirectoryName is given the untrimmed text, unlike the trimmed fields around it.
            My.Forms.frmMireNiaAdminReportsList.strSaveDirectory = Path.GetDirectoryName(Me.TextBoxFileName.Text)
            My.Forms.frmMireNiaAdminReportsList.strSaveType = Trim(Me.ComboBoxTypes.Text.ToString)
            My.Forms.frmMireNiaAdminReportsList.strSaveReportTags = Trim(Me.TextBoxReportTags.Text.ToString)

            Dim TopIndex As Integer = My.Forms.frmMireNiaAdminReportsList.aArrayListTypes.IndexOf(Trim(Me.ComboBoxTypes.Text))
            Dim TopIndex2 As Integer = My.Forms.frmMireNiaAdminReportsList.aArrayListReportTags.IndexOf(Trim(Me.TextBoxReportTags.Text))

            ' remove old un-used names
            My.Forms.frmMireNiaAdminReportsList.aArrayListReportTags = fReportRemoveUnused(My.Forms.frmMireNiaAdminReportsList.aArrayListReportTags, False)
            ' Both shared lists are replaced by what fReportRemoveUnused returns before the form
            ' closes.
            My.Forms.frmMireNiaAdminReportsList.aArrayListTypes = fReportRemoveUnused(My.Forms.frmMireNiaAdminReportsList.aArrayListTypes, False)

            ' strLastButton was cleared above, so FormClosing closes the form without prompting.
            Call Me.Close()
        End If

    End Sub

    Private Sub JnButtonBrowseReport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles JnButtonBrowseReport.Click

        Dim strNewSentReportTo As String = ""

        ' The dialog opens in the current file's folder if that folder exists, otherwise in the
        ' last saved directory.
        If Trim(Me.TextBoxFileName.Text) <> "" AndAlso Directory.Exists(Path.GetDirectoryName(Me.TextBoxFileName.Text)) Then
            OpenFileDialog1.InitialDirectory = Path.GetDirectoryName(Me.TextBoxFileName.Text)
        Else
            OpenFileDialog1.InitialDirectory = My.Forms.frmMireNiaAdminReportsList.strSaveDirectory
        End If

        OpenFileDialog1.FileName = Me.TextBoxFileName.Text
        OpenFileDialog1.Filter = "Crystal Reports (*.rpt)|*.rpt|All Files (*.*)|*.*"
        OpenFileDialog1.ReadOnlyChecked = True
        OpenFileDialog1.Title = "Select filename"
        Dim Reply As DialogResult = OpenFileDialog1.ShowDialog()

        ' The dialog result is not checked. Only a non-empty name that differs from the current
        ' text changes the field.
        strNewSentReportTo = OpenFileDialog1.FileName

        ' file name found then update field
        If strNewSentReportTo <> "" Then
            If Trim(strNewSentReportTo) <> Trim(Me.TextBoxFileName.Text) Then
                Me.TextBoxFileName.Text = strNewSentReportTo

                If Not bIsCloned Then
                    ' The name and description both default to the file name without its
                    ' extension, so a file Sales.rpt gives "Sales".
                    Me.TextBoxName.Text = Path.GetFileNameWithoutExtension(strNewSentReportTo)
                    Me.TextBoxDescription.Text = Path.GetFileNameWithoutExtension(strNewSentReportTo)
                End If
            End If
        End If

    End Sub

    Private Sub ComboBoxReportTagsLookup_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBoxReportTagsLookup.SelectedIndexChanged

        If ComboBoxReportTagsLookup.SelectedIndex >= 0 Then
            Me.TextBoxReportTags.Text = Me.ComboBoxReportTagsLookup.Text
            ' Resetting to -1 makes the combo act as a one-shot picker. The SelectedIndexChanged
            ' event this raises is skipped by the >= 0 guard.
            ComboBoxReportTagsLookup.SelectedIndex = -1

            Dim bFocused As Boolean = Me.TextBoxReportTags.Focus()

        End If
    End Sub

    Private Sub JnButtonChooseActiveDirectoryGroups_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles JnButtonChooseActiveDirectoryGroups.Click
        ' The current tags are passed to the chooser as its pre-selection, and the chooser is
        ' limited to single selection.
        My.Forms.frmActiveDirectoryGroups.ListValuesAlreadySelected = Me.TextBoxReportTags.Text
        My.Forms.frmActiveDirectoryGroups.BindList(My.Forms.frmMireNiaAdminReportsList.aArrayListADGroups)
        My.Forms.frmActiveDirectoryGroups.CheckedListBox1.SelectionMode = SelectionMode.One
        Dim iReply As DialogResult = My.Forms.frmActiveDirectoryGroups.ShowDialog()
        ' An empty result or "[]" leaves the tags unchanged. Otherwise a space is added after each
        ' comma, so "[A],[B]" becomes "[A], [B]".
        If My.Forms.frmActiveDirectoryGroups.ListValuesFormatted <> "[]" Then
            If My.Forms.frmActiveDirectoryGroups.ListValuesFormatted <> "" Then
                Me.TextBoxReportTags.Text = Replace(Trim(My.Forms.frmActiveDirectoryGroups.ListValuesFormatted), ",", ", ")
            End If
        End If
        My.Forms.frmActiveDirectoryGroups.DefaultValues()
        ' Clearing the default instance makes the next My.Forms access create a fresh chooser.
        My.Forms.frmActiveDirectoryGroups = Nothing
    End Sub

End Class
