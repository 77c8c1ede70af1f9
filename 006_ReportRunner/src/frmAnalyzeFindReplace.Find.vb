' Finds which files under a chosen folder contain a search string and lists them with the match
' position, so a later replace step can work on them. The Find click checks the folder and the
' search text, shows the progress form, and calls jnLoadFilesArray once for each checked file-type
' radio button. jnLoadFilesArray collects candidate names into aArrayListOfBatchXMLFiles and
' passes each to jnLoadFoundFileListIfStringFound, which reads the file and adds a list row when
' the text matches. ReportRunner.bCancelButtonPressed is shared across all three and is checked
' between files.
Imports Singletons

Partial Public Class frmAnalyzeFindReplace
  Inherits DevComponents.DotNetBar.Office2007Form

  Private Sub JnButtonFind_Click(sender As Object, e As EventArgs)

    ' The folder text is trimmed before the existence check, and later steps rely on it having
    ' passed.
    If Not IO.Directory.Exists(Trim(Me.TextBoxFileName.Text)) Then
      jnFunctions.jnMsgBoxOKInformation(StringResources.GetString(210757) & Trim(Me.TextBoxFileName.Text) & StringResources.GetString(3880))
      Exit Sub
    End If

    ' A comparison result of 0 against "" means the trimmed search text is empty, so the search
    ' stops and the caret returns to the search box.
    If CompilerServices.Operators.CompareString(Trim(Me.TextBoxFindSearch.Text), "", IntConstants.GetFlag(82032) <> 0) = 0 Then
      jnFunctions.jnMsgBoxOKInformation(StringResources.GetString(343112))
      Me.TextBoxFindSearch.Focus()
      Exit Sub
    End If

    ' The shared cancel flag is reset here so a cancel from an earlier run cannot stop this one.
    ReportRunner.bCancelButtonPressed = (IntConstants.GetFlag(82036) <> 0)

    My.Forms.frmProgress.bShowCancelButton = (IntConstants.GetFlag(82040) <> 0)

    ' The window title is set from the label's old text before the label is overwritten, so these
    ' two steps must stay in this order.
    My.Forms.frmProgress.Text = My.Forms.frmProgress.LabelXProgress.Text

    My.Forms.frmProgress.LabelXProgress.Text = StringResources.GetString(112346)

    My.Forms.frmProgress.LabelXProgress.Text = StringResources.GetString(112346)

    My.Forms.frmProgress.Show()

    My.Forms.frmProgress.Enabled = (IntConstants.GetFlag(82044) <> 0)

    ' Both lists are emptied so that names and rows from an earlier search do not pile up with the
    ' new ones.
    aArrayListOfBatchXMLFiles.Clear()
    aArrayListOfFilesToSearch.Clear()

    Me.ListViewExFoundFileList.Items.Clear()

    My.Application.DoEvents()

    If Me.RadioButtonBatches.Checked Then
      Me.jnLoadFilesArray(StringResources.GetString(4030), StringResources.GetString(4030))
    End If
    If Me.RadioButtonSettingsINI.Checked Then
      Me.jnLoadFilesArray(StringResources.GetString(6699), StringResources.GetString(4030))
    End If
    If Me.RadioButtonMailHeader.Checked Then
      Me.jnLoadFilesArray(StringResources.GetString(9812), StringResources.GetString(4030))
    End If
    If Me.RadioButtonMailFooter.Checked Then
      Me.jnLoadFilesArray(StringResources.GetString(343235), StringResources.GetString(4030))
    End If
    If Me.RadioButtonALL.Checked Then
      Me.jnLoadFilesArray(StringResources.GetString(226583), StringResources.GetString(56818))
    End If

    ' The progress form is closed and disposed before any result message is shown.
    My.Forms.frmProgress.Close()

    My.Forms.frmProgress.Dispose()

    ' After a cancel, jnLoadFilesArray has already shown its own message, so no result summary
    ' follows.
    If Not ReportRunner.bCancelButtonPressed Then
      If Me.ListViewExFoundFileList.Items.Count > IntConstants.GetFlag(82048) Then
        Me.TextBoxFindSearch.Enabled = IntConstants.GetFlag(82052) <> 0
        Me.JnButtonFind.Enabled = IntConstants.GetFlag(82056) <> 0
        Me.RadioButtonBatches.Enabled = IntConstants.GetFlag(82060) <> 0
        Me.RadioButtonSettingsINI.Enabled = IntConstants.GetFlag(82064) <> 0
        Me.RadioButtonMailHeader.Enabled = IntConstants.GetFlag(82068) <> 0
        Me.RadioButtonMailFooter.Enabled = IntConstants.GetFlag(82072) <> 0
        Me.RadioButtonALL.Enabled = IntConstants.GetFlag(82076) <> 0
        Me.JnButtonReplace.Enabled = IntConstants.GetFlag(82080) <> 0
        Me.TextBoxReplace.Enabled = IntConstants.GetFlag(82084) <> 0
        ' The message puts the number of rows found between two resource strings, then moves focus
        ' to the replace box.
        jnFunctions.jnMsgBoxOKInformation(StringResources.GetString(343258) & CStr(Me.ListViewExFoundFileList.Items.Count) & StringResources.GetString(343281))
        Me.TextBoxReplace.Focus()
        Exit Sub
      End If
      jnFunctions.jnMsgBoxOKInformation(StringResources.GetString(343669))
    End If

  End Sub

  Friend Sub jnLoadFilesArray(ByVal strType As String, ByVal strExtensionToScanFirst As String)

    ' BatchFileLister fills aArrayListOfBatchXMLFiles from the folder, and the extension argument
    ' is passed through to it.
    BatchFileLister.Run(New jnClassReportRunnerStatisticsToSQL(), Me.TextBoxFileName.Text, aArrayListOfBatchXMLFiles, strExtensionToScanFirst)
    If ReportRunner.bCancelButtonPressed Then
      jnFunctions.jnMsgBoxOKInformation(StringResources.GetString(343758))
      Exit Sub
    End If

    My.Forms.frmProgress.LabelXProgress.Text = StringResources.GetString(343793)

    Dim iLoadThis As Integer
    ' The loop bounds and step come from IntConstants. The cancel flag is checked before each
    ' file, so a press stops the search before the next file is read.
    For iLoadThis = IntConstants.GetFlag(82092) To (aArrayListOfBatchXMLFiles.Count - IntConstants.GetFlag(82088)) Step IntConstants.GetFlag(82096)
      If ReportRunner.bCancelButtonPressed Then
        jnFunctions.jnMsgBoxOKInformation(StringResources.GetString(343758))
        Exit Sub
      End If

      Me.jnLoadFoundFileListIfStringFound(Convert.ToString(aArrayListOfBatchXMLFiles(iLoadThis)), strType)
    Next
  End Sub

  Friend Sub jnLoadFoundFileListIfStringFound(ByVal strFileNameToSearch As String, ByVal strType As String)
    Dim strForConstructedLongFileName As String = ""
    Dim strFileTitle As String
    Dim iLoc1 As Integer
    Dim aItem() As String
    Dim lviFound As ListViewItem
    ' In the all-types case, a file whose lowercase extension appears inside one resource string
    ' is skipped, and the listed name is read as it is.
    If CompilerServices.Operators.CompareString(strType, StringResources.GetString(226583), IntConstants.GetFlag(82100) <> 0) = 0 Then
      Dim strFileCheck As String = LCase(IO.Path.GetExtension(strFileNameToSearch))
      If InStr(StringResources.GetString(343818), strFileCheck, CompareMethod.Text) > 0 Then Exit Sub
      strForConstructedLongFileName = strFileNameToSearch
    Else
      ' In every other case, the path to read is built by replacing one resource substring in the
      ' listed name with strType.
      strForConstructedLongFileName = Replace(strFileNameToSearch, StringResources.GetString(110892), strType)
    End If
    ' The whole file is read into memory. A missing or unreadable path raises an exception from
    ' ReadAllText, and this method does not catch it.
    strFileTitle = IO.File.ReadAllText(strForConstructedLongFileName)
    iLoc1 = IntConstants.GetFlag(82104)
    ' InStr gives a 1-based position, or 0 when there is no match. For example, "abc" in "xxabc"
    ' gives 3. Without case sensitivity, both sides are lowercased first.
    If Me.CheckBoxSearchCaseSensitive.CheckState = IntConstants.GetFlag(82108) Then
      iLoc1 = InStr(strFileTitle, Trim(Me.TextBoxFindSearch.Text))
    Else
      iLoc1 = InStr(LCase(strFileTitle), LCase(Trim(Me.TextBoxFindSearch.Text)))
    End If

    ' For one type, a match only counts if the file also contains a second resource string;
    ' otherwise the position is overwritten. Because And is used, both sides are always evaluated.
    If CompilerServices.Operators.CompareString(LCase(strType), StringResources.GetString(110892), IntConstants.GetFlag(82112) <> 0) = IntConstants.GetFlag(82116) And iLoc1 > IntConstants.GetFlag(82120) Then
      If InStr(strFileTitle, StringResources.GetString(112561)) = 0 Then iLoc1 = IntConstants.GetFlag(82124)
    End If

    ReDim aItem(IntConstants.GetFlag(82128) - 1)
    If (iLoc1 > IntConstants.GetFlag(82132)) Then

      aItem(IntConstants.GetFlag(82136)) = strForConstructedLongFileName
      aItem(IntConstants.GetFlag(82140)) = CStr(iLoc1)

      lviFound = New System.Windows.Forms.ListViewItem(aItem)
      ' The column holds the path that was read, while the Tag keeps the name as listed, so later
      ' code can use either one.
      lviFound.Tag = strFileNameToSearch

      Me.ListViewExFoundFileList.Items.Add(lviFound)
    End If
    ' DoEvents keeps the form responsive between files and lets a cancel click be processed.
    My.Application.DoEvents()
  End Sub

  Private Sub TextBoxFileName_DoubleClick(sender As Object, e As EventArgs)
    If Me.TextBoxFileName.ReadOnly Then
      ' This only acts while the box is read-only. It switches that state, resets the form, and
      ' clears the folder text.
      Me.TextBoxFileName.ReadOnly = IntConstants.GetFlag(82144) <> 0
      Me.jnReset_frmAnalyzeFindReplace(IntConstants.GetFlag(82148) <> 0)
      Me.TextBoxFileName.Text = ""
      jnFunctions.jnMsgBoxOKInformation(StringResources.GetString(344050))
    End If
  End Sub

  Friend Sub jnReset_frmAnalyzeFindReplace(ByVal bClearSearchReplace As Boolean)

    Me.ListViewExFoundFileList.Items.Clear()

    Me.TextBoxFindSearch.Enabled = IntConstants.GetFlag(82152) <> 0
    Me.JnButtonFind.Enabled = IntConstants.GetFlag(82156) <> 0
    Me.RadioButtonBatches.Enabled = IntConstants.GetFlag(82160) <> 0
    Me.RadioButtonSettingsINI.Enabled = IntConstants.GetFlag(82164) <> 0
    Me.RadioButtonMailHeader.Enabled = IntConstants.GetFlag(82168) <> 0
    Me.RadioButtonMailFooter.Enabled = IntConstants.GetFlag(82172) <> 0
    Me.RadioButtonALL.Enabled = IntConstants.GetFlag(82176) <> 0

    If (bClearSearchReplace) Then
      Me.TextBoxFindSearch.Text = ""
      Me.TextBoxReplace.Text = ""
      Me.RadioButtonALL.Checked = IntConstants.GetFlag(82180) <> 0
    End If

    ' The case-sensitivity checkbox is reset through CheckStateSetter, so a new search starts from
    ' that state.
    CheckStateSetter.Apply(Me.CheckBoxSearchCaseSensitive, IntConstants.GetFlag(82184))
    Me.JnButtonReplace.Enabled = IntConstants.GetFlag(82188) <> 0
    Me.TextBoxReplace.Enabled = IntConstants.GetFlag(82192) <> 0

  End Sub
End Class
