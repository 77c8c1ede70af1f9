' Sets up the monitor form. On load it finds the executable's folder, builds the batch and viewer
' log directories beneath it, points two file system watchers and their text boxes at those
' folders, and runs one update pass at once. Other handlers reload the batch grid on demand, or
' start two external tools after a notice and report any start failure. A lookup function maps
' known command lines to replacement strings. All literal text and message box styles come from
' the string and integer constant resolvers, so every path here depends on those resolved values.
Imports System.IO

Partial Public Class frmMonitor
    Inherits DevComponents.DotNetBar.Office2007Form

    ''' <summary>
    ''' Clearing the grid before loading keeps a repeated click from adding a second copy of the
    ''' rows.
    ''' </summary>
    Private Sub JnButtonOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles JnButtonOK.Click
        jnClearDataGridView(DataGridViewBatch)
        LoadReportRunnerData()
    End Sub

    Private Sub frmMonitor_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Initializedata runs before any path work, so whatever it prepares is in place before the
        ' labels and watchers are filled.
        Initializedata()

        Dim ExeDirectory As String = ""

        ' The executable file is first looked for directly in the bin directory. If it is not
        ' there, the next branch looks one folder level up.
        If File.Exists(jnGetBinDirectory() & Singletons.StringConstantResolver.GetString(10795)) Then
            ExeDirectory = jnGetBinDirectory() & Singletons.StringConstantResolver.GetString(10795)
        Else
            ' Removes the bin folder's own name plus the resolved suffix from the path, then
            ' appends the same file name. Replace removes every occurrence, so a parent folder
            ' with the same name and suffix would also be cut out.
            ExeDirectory = jnGetBinDirectory().Replace(Path.GetFileName(jnGetBinDirectory()) & Singletons.StringConstantResolver.GetString(10812), "") & Singletons.StringConstantResolver.GetString(10795)
        End If

        ' Only the folder of the chosen executable path is kept, and every later path is built
        ' from it.
        LabelExeDirectory.Text = Path.GetDirectoryName(ExeDirectory)
        ExeDirectory = Path.GetDirectoryName(ExeDirectory)

        ' Both log directories share the same three sub-folders under the executable folder and
        ' differ only in the suffix appended at the end.
        strBatchLogFileDirectory = Path.Combine(ExeDirectory, Singletons.StringConstantResolver.GetString(10815), Singletons.StringConstantResolver.GetString(10832), Singletons.StringConstantResolver.GetString(10863)) & Singletons.StringConstantResolver.GetString(10882)
        strViewerLogFileDirectory = Path.Combine(ExeDirectory, Singletons.StringConstantResolver.GetString(10815), Singletons.StringConstantResolver.GetString(10832), Singletons.StringConstantResolver.GetString(10863)) & Singletons.StringConstantResolver.GetString(10935)

        ' The text box keeps its existing text and gets the watched folder appended after a
        ' separator, so each load adds one more entry.
        TextBoxBatchWatchFolders.Text = TextBoxBatchWatchFolders.Text & Singletons.StringConstantResolver.GetString(9663) & Path.Combine(ExeDirectory, Singletons.StringConstantResolver.GetString(10815), Singletons.StringConstantResolver.GetString(10832), Singletons.StringConstantResolver.GetString(10863)) & Singletons.StringConstantResolver.GetString(10990)
        ' FileSystemWatcher throws when its path is not an existing directory, so this folder must
        ' exist when the form loads.
        FileSystemWatcherBatch.Path = Path.Combine(ExeDirectory, Singletons.StringConstantResolver.GetString(10815), Singletons.StringConstantResolver.GetString(10832), Singletons.StringConstantResolver.GetString(10863)) & Singletons.StringConstantResolver.GetString(10990)

        TextBoxViewerWatchFolders.Text = TextBoxViewerWatchFolders.Text & Singletons.StringConstantResolver.GetString(9663) & Path.Combine(ExeDirectory, Singletons.StringConstantResolver.GetString(10815), Singletons.StringConstantResolver.GetString(10832), Singletons.StringConstantResolver.GetString(10863)) & Singletons.StringConstantResolver.GetString(11059)
        FileSystemWatcherViewer.Path = Path.Combine(ExeDirectory, Singletons.StringConstantResolver.GetString(10815), Singletons.StringConstantResolver.GetString(10832), Singletons.StringConstantResolver.GetString(10863)) & Singletons.StringConstantResolver.GetString(11059)

        LabelBatchLogFileDirectory.Text = Singletons.StringConstantResolver.GetString(11130) & strBatchLogFileDirectory
        LabelViewerLogFileDirectory.Text = Singletons.StringConstantResolver.GetString(11185) & strViewerLogFileDirectory
        ' The status line names only the batch log directory, placed between two resolved strings.
        LabelStatus.Text = Singletons.StringConstantResolver.GetString(11240) & strBatchLogFileDirectory & Singletons.StringConstantResolver.GetString(11311)

        ' Calling the tick handler directly fills the display at once instead of waiting for the
        ' first timer interval. Because it passes Nothing, the handler must not depend on its
        ' event arguments.
        TimerUpdate_Tick(Me, Nothing)
    End Sub

    Private Sub JnButtonOpenServices_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles JnButtonServices.Click
        ' MsgBox is modal, so the tool starts only after the user closes the notice.
        MsgBox(Singletons.StringConstantResolver.GetString(11356), CType(Singletons.IntConstantResolver.GetInt(9004), MsgBoxStyle))

        Try
            Dim executingProcess As Process = System.Diagnostics.Process.Start(Singletons.StringConstantResolver.GetString(11538))
        Catch ex As Exception
            ' A failed start is not rethrown; the user sees the resolved prefix followed by the
            ' exception message.
            MsgBox(String.Concat(Singletons.StringConstantResolver.GetString(11563), ex.Message), CType(Singletons.IntConstantResolver.GetInt(9008), MsgBoxStyle))
        End Try
    End Sub
    Private Sub JnButtonOpenEventViewer_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles JnButtonEventViewer.Click
        ' Same pattern as the services button: a modal notice first, then the start attempt, with
        ' failures shown rather than thrown.
        MsgBox(Singletons.StringConstantResolver.GetString(11658), CType(Singletons.IntConstantResolver.GetInt(9012), MsgBoxStyle))
        Try
            Dim executingProcess As Process = System.Diagnostics.Process.Start(Singletons.StringConstantResolver.GetString(11876))
        Catch ex As Exception
            MsgBox(String.Concat(Singletons.StringConstantResolver.GetString(11901), ex.Message), CType(Singletons.IntConstantResolver.GetInt(9016), MsgBoxStyle))
        End Try
    End Sub

    ''' <summary>
    ''' Compares the input against a fixed list of resolved strings with String.Equals, an ordinal
    ''' and case-sensitive test, and stops at the first match. The first four matches return the
    ''' input unchanged; each later match swaps in its own paired resolved string.
    ''' </summary>
    Private Function jnProtectCommandLine(strCommandLine As String) As String
        If String.Equals(strCommandLine, Singletons.StringConstantResolver.GetString(12004)) Then
            strCommandLine = strCommandLine
        ElseIf String.Equals(strCommandLine, Singletons.StringConstantResolver.GetString(12019)) Then
            strCommandLine = strCommandLine
        ElseIf String.Equals(strCommandLine, Singletons.StringConstantResolver.GetString(12028)) Then
            strCommandLine = strCommandLine
        ElseIf String.Equals(strCommandLine, Singletons.StringConstantResolver.GetString(12045)) Then
            strCommandLine = strCommandLine
        ElseIf String.Equals(strCommandLine, Singletons.StringConstantResolver.GetString(12054)) Then
            ' From this branch down, every match replaces the command line with a different
            ' resolved string instead of keeping it.
            strCommandLine = Singletons.StringConstantResolver.GetString(12085)
        ElseIf String.Equals(strCommandLine, Singletons.StringConstantResolver.GetString(12223)) Then
            strCommandLine = Singletons.StringConstantResolver.GetString(12254)
        ElseIf String.Equals(strCommandLine, Singletons.StringConstantResolver.GetString(12375)) Then
            strCommandLine = Singletons.StringConstantResolver.GetString(12416)
        ElseIf String.Equals(strCommandLine, Singletons.StringConstantResolver.GetString(12548)) Then
            strCommandLine = Singletons.StringConstantResolver.GetString(12589)
        ElseIf String.Equals(strCommandLine, Singletons.StringConstantResolver.GetString(12704)) Then
            strCommandLine = Singletons.StringConstantResolver.GetString(12723)
        ElseIf String.Equals(strCommandLine, Singletons.StringConstantResolver.GetString(12790)) Then
            strCommandLine = Singletons.StringConstantResolver.GetString(12809)
        ElseIf String.Equals(strCommandLine, Singletons.StringConstantResolver.GetString(12878)) Then
            strCommandLine = Singletons.StringConstantResolver.GetString(12891)
        ElseIf String.Equals(strCommandLine, Singletons.StringConstantResolver.GetString(12982)) Then
            strCommandLine = Singletons.StringConstantResolver.GetString(13021)
        ElseIf String.Equals(strCommandLine, Singletons.StringConstantResolver.GetString(13120)) Then
            strCommandLine = Singletons.StringConstantResolver.GetString(13177)
        ElseIf String.Equals(strCommandLine, Singletons.StringConstantResolver.GetString(13256)) Then
            strCommandLine = Singletons.StringConstantResolver.GetString(13311)
        ElseIf String.Equals(strCommandLine, Singletons.StringConstantResolver.GetString(13392)) Then
            strCommandLine = Singletons.StringConstantResolver.GetString(13445)
        ElseIf String.Equals(strCommandLine, Singletons.StringConstantResolver.GetString(13534)) Then
            strCommandLine = Singletons.StringConstantResolver.GetString(13591)
        ElseIf String.Equals(strCommandLine, Singletons.StringConstantResolver.GetString(13686)) Then
            strCommandLine = Singletons.StringConstantResolver.GetString(13769)
        ElseIf String.Equals(strCommandLine, Singletons.StringConstantResolver.GetString(13886)) Then
            strCommandLine = Singletons.StringConstantResolver.GetString(13971)
        ElseIf String.Equals(strCommandLine, Singletons.StringConstantResolver.GetString(14092)) Then
            strCommandLine = Singletons.StringConstantResolver.GetString(14189)
        ElseIf String.Equals(strCommandLine, Singletons.StringConstantResolver.GetString(14288)) Then
            strCommandLine = Singletons.StringConstantResolver.GetString(14385)
        ElseIf String.Equals(strCommandLine, Singletons.StringConstantResolver.GetString(14484)) Then
            strCommandLine = Singletons.StringConstantResolver.GetString(14579)
        End If


        ' Input that matched none of the branches comes back exactly as it was given.
        Return strCommandLine
    End Function

End Class
