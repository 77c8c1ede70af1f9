' Event handlers for the form's list of found files: selecting or clearing every entry, opening a
' double-clicked entry, copying the whole list into a temporary file and opening the shell's own
' search windows. All of them read ListViewEx_FoundFileList, whose item text is treated as a file
' path. Most of them check for an empty list first and show a warning instead of acting.
Imports System.IO
Imports DevComponents.DotNetBar
Imports jnWindowsControlsLibrary
Imports LogicNP.ShellObjects

Partial Public Class frmAnalyzeFindReplace
    Inherits Office2007Form

    ''' <summary>
    ''' Every item is selected and scrolled into view in turn, so the last item is the one left
    ''' visible.
    ''' </summary>
    Private Sub JnButtonSelectAll_Click(sender As Object, e As EventArgs)

        If ListViewEx_FoundFileList.Items.Count <= 0 Then
            jnCommon.ShowWarning("No Files Found")
            Return
        End If

        For Each list As ListViewItem In ListViewEx_FoundFileList.Items
            list.Selected = True
            ' A ListView with HideSelection on draws its selection highlight only while it has
            ' focus.
            ListViewEx_FoundFileList.Focus()
            list.EnsureVisible()
        Next list



    End Sub

    ''' <summary>
    ''' This is the mirror of the select-all handler, clearing each item's selection instead.
    ''' </summary>
    Private Sub JnButtonUnselectAll_Click(sender As Object, e As EventArgs)
        If ListViewEx_FoundFileList.Items.Count <= 0 Then
            jnCommon.ShowWarning("No Files Found")
            Return
        End If

        For Each list As ListViewItem In ListViewEx_FoundFileList.Items
            list.Selected = False
            ListViewEx_FoundFileList.Focus()
            list.EnsureVisible()
        Next list

    End Sub

    ''' <summary>
    ''' Only the first selected item's text is used, so with several items selected the rest are
    ''' ignored.
    ''' </summary>
    Private Sub ListViewExFoundFileList_DoubleClick(sender As Object, e As EventArgs)

        Try

            If ListViewEx_FoundFileList.SelectedItems.Count > 0 Then
                Dim FileLocationForTxtFile As String = ListViewEx_FoundFileList.SelectedItems.Item(0).Text
                ' For example, "C:\out\a.TXT " is trimmed and lower-cased to ".txt" and holds a
                ' backslash, so the user is asked. A bare name or any non-.txt path goes straight
                ' to Notepad.
                If LCase(Path.GetExtension(Trim(FileLocationForTxtFile))) = ".txt" Then
                    If InStr(LCase(FileLocationForTxtFile), "\") > 0 Then
                        If jnCommon.ShowQuestion("Open " & FileLocationForTxtFile & " in Notepad?") = DialogResult.Yes Then
                            Shell("notepad " & FileLocationForTxtFile, AppWinStyle.NormalFocus, False, -1)
                        Else

                            Try
                                ' Explorer's "/select," argument opens the folder with the file
                                ' highlighted. The Using block disposes only the Process object,
                                ' leaving the Explorer window open.
                                Using p As Process = System.Diagnostics.Process.Start(GetExplorerPath(), "/select," & Trim(FileLocationForTxtFile))
                                End Using
                            Catch ex As Exception
                                ShowError("Unable to open the file location")
                            End Try

                        End If
                    Else
                        Shell("notepad " & FileLocationForTxtFile, AppWinStyle.NormalFocus, False, -1)
                    End If
                Else
                    Shell("notepad " & FileLocationForTxtFile, AppWinStyle.NormalFocus, False, -1)
                End If

            End If

        Catch ex As Exception
            jnCommon.ShowWarning(ex.ToString)
        End Try

    End Sub

    ''' <summary>
    ''' Two items "a" and "b" become "a" CRLF "b" CRLF, with every line ending in CRLF.
    ''' </summary>
    Private Sub JnButtonCopyFileList_Click(sender As Object, e As EventArgs)

        If ListViewEx_FoundFileList.Items.Count > 0 Then
            Try
                Dim FileListToCopy As String = ""
                For i = 0 To ListViewEx_FoundFileList.Items.Count - 1
                    FileListToCopy = FileListToCopy + ListViewEx_FoundFileList.Items(i).Text + vbCrLf
                Next
                Dim FileLocationForTxtFile As String = GetTemporaryFileLocation() + ""
                jnCommon.CreateFileWriteToFileIfEmptyString(FileLocationForTxtFile, FileListToCopy, False)
                jnWriteToFile(FileLocationForTxtFile, False)
            Catch ex As Exception
                ' One failure raises both a warning box and the error display with the same text.
                Dim ErrorMessage As String = "Unable to create folder list: " & vbCrLf & ex.ToString
                jnCommon.ShowWarning(ErrorMessage)
                ShowError(ErrorMessage)
            End Try
        Else
            jnCommon.ShowWarning("No Files Found")

        End If

    End Sub

    Private Sub jnShowWindowsSearch_Click(sender As Object, e As EventArgs)

        Try
            ' If the first search window throws, the second is not attempted.
            Dim Shell As ShellUtils = New ShellUtils
            Shell.ShowEverythingSearch()
            Shell.ShowFindFilesOrFolders()
        Catch ex As Exception
            Console.WriteLine("Windows Search unavailable: " + ex.ToString)
            ShowError("Windows Search unavailable: " + ex.ToString)
        End Try


    End Sub

    Private Sub TextBoxFileName_TextChanged(sender As Object, e As EventArgs)

    End Sub
End Class
