' Builds and drives the viewer's folder tree and report list for a network starting directory.
' LoadUNCDrives clears the tree and places one root node for the configured starting directory,
' LoadUNCDirectories adds a child node for each subfolder under a given node, and LoadUNCFiles
' fills the list view with the report files of a chosen directory, optionally adding comment text
' read from per-report text files. These methods share form-level fields such as the
' startup-complete flag, the starting directory, the search text and the last directory submitted.
' The remaining handlers open the log folder, hide sign-on fields and open a report from outside
' files.
Imports System.IO
Imports jnWindowsControlsLibrary
Imports Microsoft.Win32

Partial Public Class frmMAINViewer
    Inherits DevComponents.DotNetBar.Office2007RibbonForm

    ''' <summary>
    ''' Returns the text of the first checked list view item, scanning from index 0, or an empty
    ''' string when nothing is checked or the list is empty.
    ''' </summary>
    Private Function GetCurrentReportNameNotFileName() As String

        Dim strReturn As String = String.Empty

        For i As Integer = 0 To listView.Items.Count - 1             'Added 11/29/2018
            If listView.Items(i).Checked = True Then
                strReturn = listView.Items(i).Text
                Exit For
            End If

        Next

        Return strReturn

    End Function


    Private Sub LoadUNCDrives()

        'New code to load treeview with first UNC directory selected in preferences.  Did this because some drives in the list may go to the internet and therefore take a long time to refresh.
        Call DebugLogIt("new" & NEWLINECHARACTER & ">" & NEWLINECHARACTER & "1. Calling TreeView1.Nodes.Clear")

        Dim strTreeStartingDirectoryUNC As String = Mid(strTreeStartingDirectory, 3)
        Dim TreeNode1 As DevComponents.AdvTree.Node = Nothing      'Added 11/2/2018

        ' Repainting is suspended while the tree is rebuilt, and clearing it removes every
        ' previous node, so only the starting-directory root remains.
        TreeView1.BeginUpdate()
        TreeView1.Nodes.Clear()

        Dim TreeNodeNew As DevComponents.AdvTree.Node = New DevComponents.AdvTree.Node
        TreeNodeNew.Text = strTreeStartingDirectory
        TreeNodeNew.Name = strTreeStartingDirectory
        TreeNode1 = TreeNodeNew
        TreeNodeNew.Image = My.Resources.FolderOpen
        ' The two extra cells fill the tree's extra columns with a type label and an empty cell,
        ' matching the layout of the folder nodes that LoadUNCDirectories adds.
        TreeNodeNew.Cells.Add(New DevComponents.AdvTree.Cell("UNC Directory"))
        TreeNodeNew.Cells.Add(New DevComponents.AdvTree.Cell())
        TreeView1.Nodes.Add(TreeNodeNew)
        ' The expand sign shows even though the root has no children yet, so the user can expand
        ' the root before its subfolders are loaded.
        TreeNodeNew.ExpandVisibility = DevComponents.AdvTree.eNodeExpandVisibility.Visible

        ' The root is selected and expanded by code only during startup, and after that the user's
        ' selection is left alone. TreeNode1 was set just above, so the Nothing check passes here.
        If bViewerStartupComplete = False Then
            If TreeNode1 Is Nothing = False Then
                TreeView1.SelectNode(TreeNode1, DevComponents.AdvTree.eTreeAction.Code)
                TreeView1.SelectedNode.Expand()
            End If
        End If

        TreeView1.EndUpdate()

        '4/12/2021
        _RightAlignFileSizeStyle = New DevComponents.DotNetBar.ElementStyle

        '4/12/2021
        _RightAlignFileSizeStyle.TextAlignment = DevComponents.DotNetBar.eStyleTextAlignment.Far

        Call DebugLogIt("end" & NEWLINECHARACTER & ">" & NEWLINECHARACTER & "Leaving LoadUNCDrives" & NEWLINECHARACTER & ">" & NEWLINECHARACTER)

    End Sub


    ''' <summary>
    ''' Adds a child node for each subfolder of strdirectory beneath parent. It returns True on
    ''' success, or False after a message box if listing the folder throws. Existing children of
    ''' parent are not removed first.
    ''' </summary>
    Private Function LoadUNCDirectories(ByVal parent As DevComponents.AdvTree.Node,
                                        ByVal strdirectory As String _
                                        ) As Boolean

        Call DebugLogIt("new" & NEWLINECHARACTER & ">" & NEWLINECHARACTER & "Entering LoadUNCDirectories")

        LoadUNCDirectories = False

        Dim strStartingDirectory As String = ""
        Dim TreeNode1 As DevComponents.AdvTree.Node = Nothing

        ' During startup, parent is the default node to select. After startup,
        ' strStartingDirectory stays empty and TreeNode1 stays Nothing, so the selection is not
        ' changed.
        If bViewerStartupComplete = False Then
            strStartingDirectory = strTreeStartingDirectory
            TreeNode1 = parent
        End If

        Try
            For Each SubFolder As String In Directory.GetDirectories(strdirectory)
                ' Only Name gets the trimmed folder name, while Text keeps it as returned.
                Dim itemright As String = Trim(Path.GetFileName(SubFolder))

                Dim ParentNode As DevComponents.AdvTree.Node
                ParentNode = New DevComponents.AdvTree.Node
                ParentNode.Text = Path.GetFileName(SubFolder)
                ParentNode.Name = itemright

                If UCase(ParentNode.FullPath) = UCase(strStartingDirectory) Then
                    TreeNode1 = ParentNode
                End If

                ParentNode.Image = My.Resources.FolderClosed
                ParentNode.ImageExpanded = My.Resources.FolderOpen
                ParentNode.Cells.Add(New DevComponents.AdvTree.Cell("File Folder"))
                ParentNode.Cells.Add(New DevComponents.AdvTree.Cell())
                ParentNode.ExpandVisibility = DevComponents.AdvTree.eNodeExpandVisibility.Visible

                parent.Nodes.Add(ParentNode)

            Next

            'NOTE: If statement added 11/2/2018 so that the treenode doesn't point to null which crashes the program.
            If TreeNode1 Is Nothing = False Then
                TreeView1.SelectedNode = TreeNode1
                TreeView1.SelectedNode = TreeNode1
            End If

            ' True is set only after every subfolder has been added. An exception partway through
            ' leaves the earlier nodes in the tree but returns False.
            LoadUNCDirectories = True

        Catch ex As Exception

            MsgBox("Missing or inaccessible UNC directory.")

            LoadUNCDirectories = False

        End Try

        Call DebugLogIt("end" & NEWLINECHARACTER & ">" & NEWLINECHARACTER & "Leaving LoadUNCDirectories")

    End Function

    ''' <summary>
    ''' Lists the files in strDirectory whose extension matches either report extension and records
    ''' the directory in TreeView1.Tag. When strEnterpriseUserReportTags is not empty, nothing is
    ''' loaded, but the list is still cleared.
    ''' </summary>
    Private Sub LoadUNCFiles(ByVal strDirectory As String)

        Call DebugLogIt("new" & NEWLINECHARACTER & ">" & NEWLINECHARACTER & "Entering LoadUNCFiles")

        '11/15/2018
        Dim bOpenLastPreviewedReportInDifferentDirectory As Boolean = False

        Try

            listView.Items.Clear()
            listView.BeginUpdate()

            If strEnterpriseUserReportTags = "" Then

                TreeView1.Tag = strDirectory

                For Each SubFilePath As String In Directory.GetFiles(strDirectory)

                    ' Both sides are upper-cased, so an extension that differs only in case still
                    ' matches.
                    If UCase(Path.GetExtension(SubFilePath)) = UCase(strReportFileNameExtension) Or UCase(Path.GetExtension(SubFilePath)) = UCase(strReportFileNameExtension2) Then

                        Dim lvi1 As ListViewItem
                        lvi1 = New ListViewItem
                        lvi1.Text = Path.GetFileName(SubFilePath)

                        'Added 8/9/2019 for debug log.  Uses the directory of the report if the user chooses to  show the comments in a column.
                        Dim lvi1sia As ListViewItem.ListViewSubItem

                        ' Image index 1 of the list's image list marks report entries.
                        lvi1.ImageIndex = 1

                        ' With the comments column on, the comment text comes from a file named
                        ' after the report plus .txt in the settings.report folder. If the read
                        ' fails, the path is logged and the item gets no subitem.
                        If strCommentsColumnOn = bYes Then
                            If FileExists(gAppSettingsFolder & "SettingsFiles" & "\" & "settings.report" & "\" & lvi1.Text & ".txt") = True Then

                                Try
                                    lvi1sia = lvi1.SubItems.Add(GetTextFromFileAll(gAppSettingsFolder & "SettingsFiles" & "\" & "settings.report" & "\" & lvi1.Text & ".txt"))

                                Catch exCommentsColumnOn As Exception
                                    Call DebugLogIt(LoadStrArrayIntoOneString({M4, gAppSettingsFolder, "SettingsFiles" & "\" & "settings.report" & "\", lvi1.Text, ".txt"}))

                                End Try

                            ElseIf bOpenLastPreviewedReportInDifferentDirectory = False Then

                                'Only do this once
                                bOpenLastPreviewedReportInDifferentDirectory = True

                                'Added 11/21/2018 to get last saved directory
                                If strLastDirectorySubmittedForAnalysis <> strDirectory Then

                                    ' The directory is recorded first, so later calls for the same
                                    ' directory skip this block. The flag limits this block to one
                                    ' run per call, and only when a report has no comment file.
                                    ' The background task lists the entries, drops the result and
                                    ' ignores any error.
                                    strLastDirectorySubmittedForAnalysis = strDirectory

                                    Call DebugLogIt("Refreshing directory listing for " & strDirectory)
                                    ' Copying to a local gives the lambda its own variable.
                                    Dim strDirectoryToRefresh As String = strDirectory
                                    Dim TaskRefresh3 As System.Threading.Tasks.Task = System.Threading.Tasks.Task.Run(
                                        Sub()
                                            Try
                                                Directory.GetFileSystemEntries(strDirectoryToRefresh)
                                            Catch exRefresh As Exception
                                            End Try
                                        End Sub)

                                End If

                            End If

                        End If

                        ' When a search term is set, an item is listed only if its file name
                        ' equals the term, ignoring case. Otherwise every report file is listed.
                        If Trim(strSearchForReport) <> "" Then
                            If UCase(lvi1.Text).Equals(UCase(strSearchForReport)) Then
                                listView.Items.Add(lvi1)
                            End If
                        Else
                            listView.Items.Add(lvi1)
                        End If

                        lvi1 = Nothing

                    End If

                Next

            End If

        Catch ex As Exception
            ' Any exception ends up here, including a missing directory, and items added before
            ' the failure stay in the list.
            MsgBox("Directory not found.")

        Finally

            ' Runs even after an error: the list update is ended and the size-changed handler runs
            ' again so the layout follows the new contents.
            listView.EndUpdate()
            listView_SizeChanged(Me, Nothing)

        End Try

        Call DebugLogIt("end" & NEWLINECHARACTER & ">" & NEWLINECHARACTER & "Leaving LoadUNCFiles")

    End Sub


    ''' <summary>
    ''' When debug logging is on, opens the folder returned by
    ''' GetRelativePathFromApplicationDirectory, falling back to gAppLogFileFolder if that path is
    ''' empty or is not an existing folder. Otherwise it shows message M149.
    ''' </summary>
    Private Sub ButtonItemViewLogFileDirectory_Click(ByVal sender As System.Object,
                                                     ByVal e As System.EventArgs)     'Added 9/3/2020

        Dim strDirectoryFullPathName As String = ""

        If bDebugLogOn = True Then

            strDirectoryFullPathName = GetRelativePathFromApplicationDirectory(M148, M148A)

            'Added 3/31/2021 to take care of running the program from a diskette or from outside of the applications' directory.  4/1/2021 Added strDirectoryFullPathName <> "" as well.
            If strDirectoryFullPathName = "" Or FolderExists(strDirectoryFullPathName) = False Then strDirectoryFullPathName = gAppLogFileFolder

            OpenFileExplorerForDirectory(strDirectoryFullPathName)

        Else
            MsgBox(M149)

        End If

    End Sub


    ''' <summary>
    ''' Passes False to the four show/hide helpers for the database and server user ID and password.
    ''' It then passes FieldsDisableReadOnly the DbSignonUserIDText width divided by 12.373 and
    ''' floored, so a width of 250 gives 20.2, which is floored to 20.
    ''' </summary>
    Private Sub ShowLogonIDandPasswordOnly()


        Dim bShowPasswordFields As Boolean = False

        FieldsShowHideDbSignonUserID(Me, bShowPasswordFields)

        FieldsShowHideDbSignonPassword(Me, bShowPasswordFields)

        FieldsShowHideSvrSignonUserID(Me, bShowPasswordFields)

        FieldsShowHideSvrSignonPassword(Me, bShowPasswordFields)

        FieldsDisableReadOnly(Me, CInt(Math.Floor(FieldWidth(Me, "DbSignonUserIDText") / 12.373)))
    End Sub


    ''' <summary>
    ''' Double-clicking the container calls OpenThisReportFromOutsideFiles with M124 and an empty
    ''' second argument.
    ''' </summary>
    Private Sub ItemContainer10_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs)

        Call OpenThisReportFromOutsideFiles(M124, "")

    End Sub


End Class
