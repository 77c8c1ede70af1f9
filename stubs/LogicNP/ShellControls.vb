' Stand-in for the LogicNP shell controls (FolderView, FileView, ShComboBox): the members the suite calls.
' WinForms controls over the real file system: a folder tree, a folder's file list and a folder combo box.
Imports System.IO

Namespace LogicNP.ShellObjects

    Public Enum ShowFileNameEnum
        WithExtension = 0
        WithoutExtension = 1
    End Enum

    ''' <summary>The places a shell control starts from: the user's folders, then the file system's roots.</summary>
    Friend Module ShellPlaces
        Friend Function StartFolders() As List(Of String)
            Dim places As New List(Of String)
            For Each special As Environment.SpecialFolder In {Environment.SpecialFolder.Desktop, Environment.SpecialFolder.UserProfile, Environment.SpecialFolder.Personal}
                Dim folder As String = Environment.GetFolderPath(special)
                If folder <> "" AndAlso Directory.Exists(folder) AndAlso Not places.Contains(folder) Then places.Add(folder)
            Next
            For Each drive As String In Directory.GetLogicalDrives()
                If Not places.Contains(drive) Then places.Add(drive)
            Next
            Return places
        End Function

        ''' <summary>The folder that holds a folder; Nothing for a root.</summary>
        Friend Function ParentFolder(folder As String) As String
            If Path.GetPathRoot(folder) = folder Then Return Nothing
            Return Path.GetDirectoryName(folder.TrimEnd(Path.DirectorySeparatorChar, Path.AltDirectorySeparatorChar))
        End Function

        ''' <summary>The entries of a folder, or none where it can't be read.</summary>
        Friend Function Entries(folder As String, folders As Boolean) As String()
            Try
                Return If(folders, Directory.GetDirectories(folder), Directory.GetFiles(folder))
            Catch ex As Exception When TypeOf ex Is UnauthorizedAccessException OrElse TypeOf ex Is IOException
                Return New String() {}
            End Try
        End Function
    End Module

    ''' <summary>
    ''' A combo box of folders: it starts with the user's folders and the file system's roots; choosing a folder
    ''' lists its parent, its sub-folders and the files that match Filter (named as ShowFileName says, hidden and
    ''' system files only with SuperHidden, ordered by SortOrder).
    ''' </summary>
    Public Class ShComboBox
        Inherits ComboBox

        Private filling As Boolean

        Public Sub New()
            DropDownStyle = ComboBoxStyle.DropDownList
            Fill(Nothing)
        End Sub

        ''' <summary>File name pattern(s), separated by ';' (Nothing: all files).</summary>
        Public Property Filter As String
        Public Property ShowFileName As ShowFileNameEnum = ShowFileNameEnum.WithExtension
        Public Property SortOrder As SortOrder = SortOrder.Ascending
        Public Property SuperHidden As Boolean

        Protected Overrides Sub OnSelectedIndexChanged(e As EventArgs)
            MyBase.OnSelectedIndexChanged(e)
            Dim entry As ShComboBoxEntry = TryCast(SelectedItem, ShComboBoxEntry)
            If Not filling AndAlso entry IsNot Nothing AndAlso entry.IsFolder Then Fill(entry.Item.FileSystemPath)
        End Sub

        ''' <summary>Lists a folder's neighbourhood, or the start places for Nothing.</summary>
        Private Sub Fill(folder As String)
            filling = True
            BeginUpdate()
            Items.Clear()
            If folder Is Nothing Then
                For Each place As String In StartFolders()
                    Items.Add(New ShComboBoxEntry(place, True, place))
                Next
            Else
                Dim parent As String = ParentFolder(folder)
                If parent IsNot Nothing Then Items.Add(New ShComboBoxEntry(parent, True, ".."))
                Dim current As New ShComboBoxEntry(folder, True, folder)
                Items.Add(current)
                For Each subFolder As String In Order(Entries(folder, folders:=True).Where(AddressOf IsShown))
                    Items.Add(New ShComboBoxEntry(subFolder, True, "  " & Path.GetFileName(subFolder)))
                Next
                For Each file As String In Order(Entries(folder, folders:=False).Where(Function(f) IsShown(f) AndAlso MatchesFilter(f)))
                    Dim name As String = If(ShowFileName = ShowFileNameEnum.WithoutExtension, Path.GetFileNameWithoutExtension(file), Path.GetFileName(file))
                    Items.Add(New ShComboBoxEntry(file, False, "  " & name))
                Next
                SelectedItem = current
            End If
            EndUpdate()
            filling = False
        End Sub

        Private Function Order(paths As IEnumerable(Of String)) As IEnumerable(Of String)
            Select Case SortOrder
                Case SortOrder.Ascending : Return paths.OrderBy(Function(p) Path.GetFileName(p), StringComparer.CurrentCultureIgnoreCase)
                Case SortOrder.Descending : Return paths.OrderByDescending(Function(p) Path.GetFileName(p), StringComparer.CurrentCultureIgnoreCase)
                Case Else : Return paths
            End Select
        End Function

        Private Function IsShown(entry As String) As Boolean
            If SuperHidden Then Return True
            If Path.GetFileName(entry).StartsWith(".") Then Return False
            Try
                Return (File.GetAttributes(entry) And (FileAttributes.Hidden Or FileAttributes.System)) = 0
            Catch ex As IOException
                Return False
            End Try
        End Function

        Private Function MatchesFilter(file As String) As Boolean
            If String.IsNullOrEmpty(Filter) Then Return True
            Dim name As String = Path.GetFileName(file)
            For Each pattern As String In Filter.Split({";"c}, StringSplitOptions.RemoveEmptyEntries)
                If name Like pattern.Trim() Then Return True
            Next
            Return False
        End Function
    End Class

    ''' <summary>An entry of a ShComboBox: the item, whether it is a folder, and the text shown.</summary>
    Public Class ShComboBoxEntry
        Friend Sub New(fileSystemPath As String, isFolder As Boolean, text As String)
            Item = New ShellItem(fileSystemPath)
            Me.IsFolder = isFolder
            Me.Text = text
        End Sub

        Public ReadOnly Property Item As ShellItem
        Public ReadOnly Property IsFolder As Boolean
        Public ReadOnly Property Text As String

        Public Overrides Function ToString() As String
            Return Text
        End Function
    End Class

End Namespace

Namespace LogicNP.ShComboBoxControl

    ''' <summary>The combo box of folders, under the name of its own control package.</summary>
    Public Class ShComboBox
        Inherits LogicNP.ShellObjects.ShComboBox
    End Class

End Namespace

Namespace LogicNP.FolderViewControl

    ''' <summary>A tree of the file system's folders, from the user's folders and the roots; a folder is read when it is opened.</summary>
    Public Class FolderView
        Inherits TreeView

        Private Const Unread As String = "..."

        Public Sub New()
            HideSelection = False
            For Each place As String In LogicNP.ShellObjects.StartFolders()
                Nodes.Add(FolderNode(place, place))
            Next
        End Sub

        Private Shared Function FolderNode(folder As String, text As String) As TreeNode
            Dim node As New TreeNode(text) With {.Tag = folder}
            node.Nodes.Add(Unread)
            Return node
        End Function

        Protected Overrides Sub OnBeforeExpand(e As TreeViewCancelEventArgs)
            If e.Node.Nodes.Count = 1 AndAlso e.Node.Nodes(0).Tag Is Nothing Then
                e.Node.Nodes.Clear()
                For Each subFolder As String In LogicNP.ShellObjects.Entries(CStr(e.Node.Tag), folders:=True).OrderBy(Function(f) f, StringComparer.CurrentCultureIgnoreCase)
                    e.Node.Nodes.Add(FolderNode(subFolder, Path.GetFileName(subFolder)))
                Next
            End If
            MyBase.OnBeforeExpand(e)
        End Sub
    End Class

End Namespace

Namespace LogicNP.FileViewControl

    ''' <summary>The folders and files of a folder, with size, type and date; opening a folder shows its content, ".." goes up, opening a file starts it.</summary>
    Public Class FileView
        Inherits ListView

        Public Sub New()
            View = View.Details
            FullRowSelect = True
            Columns.Add("Name", 200)
            Columns.Add("Size", 80, HorizontalAlignment.Right)
            Columns.Add("Type", 80)
            Columns.Add("Date Modified", 130)
            ShowFolder(Environment.GetFolderPath(Environment.SpecialFolder.UserProfile))
        End Sub

        Private Sub ShowFolder(folder As String)
            BeginUpdate()
            Items.Clear()
            Dim parent As String = LogicNP.ShellObjects.ParentFolder(folder)
            If parent IsNot Nothing Then Items.Add(New ListViewItem({"..", "", "Folder", ""}) With {.Tag = parent})
            For Each subFolder As String In LogicNP.ShellObjects.Entries(folder, folders:=True).OrderBy(Function(f) f, StringComparer.CurrentCultureIgnoreCase)
                Items.Add(New ListViewItem({Path.GetFileName(subFolder), "", "Folder", Directory.GetLastWriteTime(subFolder).ToString("g")}) With {.Tag = subFolder})
            Next
            For Each file As String In LogicNP.ShellObjects.Entries(folder, folders:=False).OrderBy(Function(f) f, StringComparer.CurrentCultureIgnoreCase)
                Dim info As New FileInfo(file)
                Dim kind As String = If(info.Extension = "", "File", info.Extension.TrimStart("."c).ToUpperInvariant() & " File")
                Items.Add(New ListViewItem({info.Name, Math.Ceiling(info.Length / 1024.0).ToString("N0") & " KB", kind, info.LastWriteTime.ToString("g")}) With {.Tag = file})
            Next
            EndUpdate()
        End Sub

        Protected Overrides Sub OnItemActivate(e As EventArgs)
            MyBase.OnItemActivate(e)
            If SelectedItems.Count = 0 Then Return
            Dim target As String = CStr(SelectedItems(0).Tag)
            If Directory.Exists(target) Then
                ShowFolder(target)
            Else
                Process.Start(New ProcessStartInfo(target) With {.UseShellExecute = True})
            End If
        End Sub
    End Class

End Namespace
