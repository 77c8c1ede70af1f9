' Stand-in for the LogicNP ShellObjects shell utilities: the members the suite calls.
' The search windows find files and folders by name under a folder of the real file system.
Imports System.ComponentModel
Imports System.IO

Namespace LogicNP.ShellObjects

    Public Class ShellUtils
        Inherits Component

        Public Sub New()
        End Sub

        Public Sub New(container As IContainer)
            container.Add(Me)
        End Sub

        ''' <summary>A search window over the whole file system.</summary>
        Public Sub ShowEverythingSearch()
            Dim window As New FindFilesWindow(Directory.GetLogicalDrives()(0))
            window.Show()
        End Sub

        ''' <summary>A search window over the user's folder.</summary>
        Public Sub ShowFindFilesOrFolders()
            Dim window As New FindFilesWindow(Environment.GetFolderPath(Environment.SpecialFolder.UserProfile))
            window.Show()
        End Sub
    End Class

    ''' <summary>Finds files and folders whose name fits a pattern, under a folder and all folders below it.</summary>
    Friend Class FindFilesWindow
        Inherits Form

        Private ReadOnly folderBox As New TextBox With {.Left = 90, .Top = 12, .Width = 380, .Anchor = AnchorStyles.Left Or AnchorStyles.Top Or AnchorStyles.Right}
        Private ReadOnly patternBox As New TextBox With {.Left = 90, .Top = 40, .Width = 200, .Text = "*"}
        Private ReadOnly results As New ListView With {.Left = 12, .Top = 72, .Width = 560, .Height = 300, .View = View.Details, .FullRowSelect = True,
                                                         .Anchor = AnchorStyles.Left Or AnchorStyles.Top Or AnchorStyles.Right Or AnchorStyles.Bottom}

        Public Sub New(startFolder As String)
            Text = "Find Files or Folders"
            ClientSize = New Size(584, 384)
            StartPosition = FormStartPosition.CenterScreen
            folderBox.Text = startFolder
            Dim findButton As New Button With {.Text = "Find", .Left = 300, .Top = 38, .Width = 75}
            AddHandler findButton.Click, Sub() Search()
            AddHandler results.ItemActivate, AddressOf Results_ItemActivate
            results.Columns.Add("Name", 200)
            results.Columns.Add("In Folder", 340)
            Controls.AddRange({New Label With {.Left = 12, .Top = 15, .Width = 75, .Text = "Look in:"}, folderBox,
                               New Label With {.Left = 12, .Top = 43, .Width = 75, .Text = "Named:"}, patternBox, findButton, results})
            AcceptButton = findButton
        End Sub

        Private Sub Search()
            results.BeginUpdate()
            results.Items.Clear()
            Dim pending As New Stack(Of String)
            If Directory.Exists(folderBox.Text) Then pending.Push(folderBox.Text)
            Dim pattern As String = If(patternBox.Text.Trim() = "", "*", patternBox.Text.Trim())
            While pending.Count > 0
                Dim folder As String = pending.Pop()
                Try
                    For Each entry As String In Directory.GetFileSystemEntries(folder, pattern)
                        results.Items.Add(New ListViewItem({Path.GetFileName(entry), folder}) With {.Tag = entry})
                    Next
                    For Each subFolder As String In Directory.GetDirectories(folder)
                        ' Links to folders are not followed, so a search ends.
                        If (File.GetAttributes(subFolder) And FileAttributes.ReparsePoint) = 0 Then pending.Push(subFolder)
                    Next
                Catch ex As Exception When TypeOf ex Is UnauthorizedAccessException OrElse TypeOf ex Is IOException
                    ' A folder that can't be read is left out, as the shell's search does.
                End Try
            End While
            results.EndUpdate()
        End Sub

        Private Sub Results_ItemActivate(sender As Object, e As EventArgs)
            If results.SelectedItems.Count = 0 Then Return
            Process.Start(New ProcessStartInfo(CStr(results.SelectedItems(0).Tag)) With {.UseShellExecute = True})
        End Sub
    End Class

End Namespace
