' A dialog for adding or editing one file-watch rule: the user names the rule, picks a file to
' watch and a batch file to run, and chooses a move, delete or rename option for the file. On OK
' the entries are checked, trimmed and written into shared fields on the frmEventsListFiles
' default instance, which reads them once this dialog closes; Cancel blanks only the rule name
' there. The browse buttons also start from values already stored on that list form, so it must be
' filled in before this dialog opens. strLastButton links the button handlers to FormClosing so
' only an unsaved close is questioned.
Imports DevComponents.DotNetBar

Public Class frmEventsEditorFiles
    ''' <summary>
    ''' Stays "" until Cancel or OK is clicked; each of those handlers sets it before calling
    ''' Me.Close() so FormClosing can tell a deliberate close from the window's close box.
    ''' </summary>
    Dim strLastButton As String = ""

#Region "Button Clicks"

    Private Sub JnButtonCancel_Click(sender As Object, e As EventArgs) Handles JnButtonCancel.Click
        strLastButton = "Cancel"
        frmEventsListFiles.strRuleName = ""  'put an official identifier of "" in the rule name so we know the rule wasn't really used
        Me.Close()
    End Sub

#End Region

    ''' <summary>
    ''' Activated fires each time the form becomes active, so focus goes back to the rule name box
    ''' each time, not only on first display.
    ''' </summary>
    Private Sub frmEventsEditor_Activated(sender As Object, e As EventArgs) Handles Me.Activated

        TextBoxRuleName.Focus()

    End Sub
    Private Sub frmEventsEditor_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing

        ' The Cancel and OK buttons both set strLastButton, so only closing through the window's
        ' close box reaches this prompt when warnings are on. Answering No keeps the form open.
        If strLastButton <> "Cancel" AndAlso strLastButton <> "OK" Then
            ' The quit warning appears only when the stored general setting equals _UseWarnings;
            ' any other stored value closes silently.
            If GetSetting(_RegSection, _RegSectionGeneral, _RegUseWarnings) = _UseWarnings Then
                ' DefaultButton2 makes No the default answer, so pressing Enter cancels the close
                ' and keeps the edits.
                Dim strResponse As MsgBoxResult = MsgBox("Are you sure you want to Quit and lose your changes?", MsgBoxStyle.YesNo Or MsgBoxStyle.DefaultButton2 Or MsgBoxStyle.Exclamation, GetSetting(_RegSection, _RegSectionGeneral, _RegAppName))
                If strResponse = MsgBoxResult.No Then ' User chose No.
                    e.Cancel = True
                End If
            End If
        End If

    End Sub
    ''' <summary>
    ''' Load only tries to put focus in the rule name box; Activated repeats this once the form is
    ''' shown.
    ''' </summary>
    Private Sub frmEventsEditor_Load(sender As Object, e As EventArgs) Handles Me.Load

        Dim bolLoadOK As Boolean

        bolLoadOK = TextBoxRuleName.Focus()

    End Sub

    ''' <summary>
    ''' The rule name is always required, while the watch file and batch file are required only when
    ''' the rule is switched on. The first empty field found turns its label red, gets focus, and
    ''' the handler returns without saving or closing. For example, a disabled rule with just a name
    ''' and no files passes.
    ''' </summary>
    Private Sub JnButtonOK_Click(sender As Object, e As EventArgs) Handles JnButtonOK.Click
        If Trim(TextBoxRuleName.Text) = "" Then
            JnLabelRuleName.ForeColor = Color.Red
            Dim boolLoadOK As Boolean = TextBoxRuleName.Focus()
            Exit Sub
        End If

        If Me.SwitchButtonEnableDisable.Value = True Then
            If Trim(TextBoxWatchThisFile.Text) = "" Then
                JnLabelWatchFileName.ForeColor = Color.Red
                Dim boolLoadOK As Boolean = TextBoxWatchThisFile.Focus()
                Exit Sub
            End If
            If Trim(TextBoxBatchTemplate.Text) = "" Then
                JnLabelBatch.ForeColor = Color.Red
                Dim boolLoadOK As Boolean = TextBoxBatchTemplate.Focus()
                Exit Sub
            End If
        End If

        ' Set before the values are copied and before Me.Close(), so FormClosing skips the
        ' lose-changes prompt.
        strLastButton = "OK"

        frmEventsListFiles.strRuleName = Trim(TextBoxRuleName.Text)
        frmEventsListFiles.strWatchThisFileName = Trim(TextBoxWatchThisFile.Text)
        frmEventsListFiles.strRunThisBatch = Trim(TextBoxBatchTemplate.Text)
        frmEventsListFiles.strMoveToThisDirectory = Trim(TextBoxMoveToDirectory.Text)
        ' Each radio button is stored as its own _CheckedTrue or _CheckedFalse flag rather than as
        ' one choice value.
        If RadioButtonMoveFile.Checked = True Then
            frmEventsListFiles.strFlagMoveFile = _CheckedTrue
        Else
            frmEventsListFiles.strFlagMoveFile = _CheckedFalse
        End If
        If RadioButtonDeleteFile.Checked = True Then
            frmEventsListFiles.strFlagDeleteFile = _CheckedTrue
        Else
            frmEventsListFiles.strFlagDeleteFile = _CheckedFalse
        End If

        If RadioButtonRenameFile.Checked = True Then
            frmEventsListFiles.strFlagRenameFile = _CheckedTrue
        Else
            frmEventsListFiles.strFlagRenameFile = _CheckedFalse
        End If

        If SwitchButtonEnableDisable.Value = True Then
            frmEventsListFiles.strStatus = _C_Enabled
        Else
            frmEventsListFiles.strStatus = _C_Disabled
        End If


        ' Stamps the rule with the current date and time in the machine's short date and short
        ' time formats, joined by a space.
        frmEventsListFiles.strDateLastUpdated = FormatDateTime(Now, vbShortDate) & " " & FormatDateTime(Now, vbShortTime)


        Me.Close()
    End Sub
    Private Sub JnButtonBrowseBatchFileName_Click(sender As Object, e As EventArgs) Handles JnButtonBrowseBatchTemplate.Click

        Dim strShortenFileName As String = ""

        ' The starting folder comes from the batch path stored on the list form, not from the text
        ' box; a rule with no batch yet starts in the batches folder.
        If System.IO.Path.IsPathRooted(Trim(frmEventsListFiles.strRunThisBatch)) Then
            SaveFileDialog1.InitialDirectory = System.IO.Path.GetDirectoryName(frmEventsListFiles.strRunThisBatch)
        Else
            SaveFileDialog1.InitialDirectory = _objGeneralSettings.gAppDataBatchesFolder
        End If

        SaveFileDialog1.FileName = ""
        SaveFileDialog1.Title = "Select a Batch File"
        ' CheckFileExists and CheckPathExists are off, so a name that does not exist yet can be
        ' chosen; the save dialog is used here as a path picker.
        SaveFileDialog1.CheckFileExists = False
        SaveFileDialog1.CheckPathExists = False
        SaveFileDialog1.Filter = "BAT files (.BAT)|*.BAT|All files (*.*)|*.*"
        SaveFileDialog1.RestoreDirectory = True

        Dim dlgResult As DialogResult = SaveFileDialog1.ShowDialog()

        ' A cancelled dialog leaves FileName as the "" set above, so the text box keeps its
        ' current value.
        Dim strFullFileName As String = SaveFileDialog1.FileName

        ' The list form's error tooltip is cleared whether or not a file was chosen.
        frmEventsListFiles.ClearErrToolTip()

        If Trim(strFullFileName) <> "" Then
            strShortenFileName = strFullFileName
        End If


        If Trim(strShortenFileName) <> "" Then
            TextBoxBatchTemplate.Text = strShortenFileName
        End If
    End Sub
    ''' <summary>
    ''' These three handlers drive the same two controls: choosing Move enables the move-to
    ''' directory box and its browse button, while choosing Delete or Rename disables them.
    ''' </summary>
    Private Sub RadioButtonMoveFile_CheckedChanged(sender As Object, e As EventArgs) Handles RadioButtonMoveFile.CheckedChanged
        If Me.RadioButtonMoveFile.Checked = True Then
            Me.JnButtonBrowseMoveDirectory.Enabled = True
            Me.TextBoxMoveToDirectory.Enabled = True
        Else
            Me.JnButtonBrowseMoveDirectory.Enabled = False
            Me.TextBoxMoveToDirectory.Enabled = False
        End If
    End Sub
    Private Sub RadioButtonDeleteFile_CheckedChanged(sender As Object, e As EventArgs) Handles RadioButtonDeleteFile.CheckedChanged
        If Me.RadioButtonDeleteFile.Checked = True Then
            Me.JnButtonBrowseMoveDirectory.Enabled = False
            Me.TextBoxMoveToDirectory.Enabled = False
        Else
            Me.JnButtonBrowseMoveDirectory.Enabled = True
            Me.TextBoxMoveToDirectory.Enabled = True
        End If
    End Sub
    Private Sub RadioButtonRenameFile_CheckedChanged(sender As Object, e As EventArgs) Handles RadioButtonRenameFile.CheckedChanged
        If Me.RadioButtonRenameFile.Checked = True Then
            Me.JnButtonBrowseMoveDirectory.Enabled = False
            Me.TextBoxMoveToDirectory.Enabled = False
        Else
            Me.JnButtonBrowseMoveDirectory.Enabled = True
            Me.TextBoxMoveToDirectory.Enabled = True
        End If
    End Sub
    Private Sub JnButtonBrowseMoveDirectory_Click(sender As Object, e As EventArgs) Handles JnButtonBrowseMoveDirectory.Click
        Dim StrShortenDirectory As String = ""

        ' Unlike the batch browse, the text box is first reset to the stored directory, or blanked
        ' when none is stored, so text typed since opening is replaced even if the folder dialog
        ' is cancelled.
        If System.IO.Path.IsPathRooted(Trim(frmEventsListFiles.strMoveToThisDirectory)) Then
            ' GetDirectoryName returns the parent of the stored directory, so a stored C:\Out\Done
            ' starts the browser in C:\Out.
            FolderBrowseDialog1.SelectedPath = System.IO.Path.GetDirectoryName(Trim(frmEventsListFiles.strMoveToThisDirectory))
            TextBoxMoveToDirectory.Text = frmEventsListFiles.strMoveToThisDirectory
        Else
            FolderBrowseDialog1.SelectedPath = _objGeneralSettings.gOutputFolder
            TextBoxMoveToDirectory.Text = ""
        End If

        FolderBrowseDialog1.ShowNewFolderButton = True
        ' With MyComputer as the root, every drive can be browsed; the starting SelectedPath must
        ' lie under this root to be preselected.
        FolderBrowseDialog1.RootFolder = Environment.SpecialFolder.MyComputer


        Dim dlgResult As DialogResult = FolderBrowseDialog1.ShowDialog()

        ' If the user cancels, SelectedPath still holds the starting folder, so it is only used
        ' when the user clicks OK.
        Dim strFullDirectoryName As String = ""
        If dlgResult = DialogResult.OK Then strFullDirectoryName = FolderBrowseDialog1.SelectedPath

        If Trim(strFullDirectoryName) <> "" Then
            StrShortenDirectory = strFullDirectoryName
        End If

        If Trim(StrShortenDirectory) <> "" Then
            TextBoxMoveToDirectory.Text = StrShortenDirectory
        End If

    End Sub
    Private Sub JnButtonBrowseWatchFileName_Click(sender As Object, e As EventArgs) Handles JnButtonBrowseWatchFileName.Click

        Dim strShortenFileName As String = ""

        If System.IO.Path.IsPathRooted(Trim(frmEventsListFiles.strWatchThisFileName)) Then
            SaveFileDialog1.InitialDirectory = System.IO.Path.GetDirectoryName(Trim(frmEventsListFiles.strWatchThisFileName))
        Else
            ' With no rooted stored path, browsing starts in the run-reports subfolder of the
            ' application data folder.
            SaveFileDialog1.InitialDirectory = System.IO.Path.Combine(_objGeneralSettings.gAppDataFolder, _DataFolder_RunReports)
        End If

        ' The text box is reset to the stored watch file before the dialog opens, so a cancelled
        ' browse leaves the stored value rather than any text typed since.
        TextBoxWatchThisFile.Text = frmEventsListFiles.strWatchThisFileName

        SaveFileDialog1.FileName = ""
        SaveFileDialog1.Title = "Select a File to Watch"
        SaveFileDialog1.CheckFileExists = False
        SaveFileDialog1.CheckPathExists = False
        ' Both filter entries match every file, so picking either one makes no difference to what
        ' is listed.
        SaveFileDialog1.Filter = "data files (.*)|*.*|All files (*.*)|*.*"
        SaveFileDialog1.RestoreDirectory = True

        Dim dlgResult As DialogResult = SaveFileDialog1.ShowDialog()

        Dim strFullFileName As String = SaveFileDialog1.FileName

        frmEventsListFiles.ClearErrToolTip()

        If Trim(strFullFileName) <> "" Then
            strShortenFileName = strFullFileName
        End If

        If Trim(strShortenFileName) <> "" Then
            TextBoxWatchThisFile.Text = strShortenFileName
        End If

    End Sub

End Class
