' The members frmTextEditor's code parts call. The parts were written against several layouts of this window: the
' editor text is TextBoxFileContents whether a part calls it txtEditorScreenLoad, txtEditor or RichTextBoxB, and the
' file name is TextBoxFileName (lblFileName). The insert commands put their text at the cursor; a text looked up by id
' is the program's hidden text, which gives its token.
Imports System.IO

Partial Public Class frmTextEditor

    Private Const AppName_OnlyForSpecificININame As String = "Report Runner Text Editor"

    ' The editor text and file name under the names the parts use.
    Friend ReadOnly Property txtEditorScreenLoad As RichTextBox
        Get
            Return TextBoxFileContents
        End Get
    End Property

    Friend ReadOnly Property txtEditor As RichTextBox
        Get
            Return TextBoxFileContents
        End Get
    End Property

    ''' <summary>The editor's commands as the clipboard handlers call them; Paste(text) puts the text at the cursor.</summary>
    Friend ReadOnly Property RichTextBoxB As EditorCommands
        Get
            Return New EditorCommands(TextBoxFileContents)
        End Get
    End Property

    Friend Class EditorCommands
        Private ReadOnly _editor As RichTextBox
        Friend Sub New(editor As RichTextBox)
            _editor = editor
        End Sub
        Friend Sub Copy()
            _editor.Copy()
        End Sub
        Friend Sub Cut()
            _editor.Cut()
        End Sub
        Friend Sub Undo()
            _editor.Undo()
        End Sub
        Friend Sub Paste(strText As String)
            _editor.SelectedText = strText
        End Sub
    End Class

    Friend ReadOnly Property lblFileName As DevComponents.DotNetBar.Controls.TextBoxX
        Get
            Return TextBoxFileName
        End Get
    End Property

    Friend ReadOnly Property FolderBrowserDialog1 As FolderBrowserDialog
        Get
            Return FolderBrowseDialog1
        End Get
    End Property

    ''' <summary>The second Paste item of the insert menu (the "B" set of Undo, Cut, Copy and Paste is the "1" set).</summary>
    Friend ReadOnly Property PasteToolStripMenuItemB As ToolStripMenuItem
        Get
            Return PasteToolStripMenuItem1
        End Get
    End Property

    ''' <summary>Set by the batch window while it shows this editor; the editor itself only keeps it.</summary>
    Friend Do_Not_Close_This_Form As Boolean = False

    ''' <summary>The syntax scheme picker under the name the load code uses (SelectedIndex is the slider's position).</summary>
    Friend ReadOnly Property SyntaxSchemePicker As SchemePicker
        Get
            Return New SchemePicker(SliderItem1)
        End Get
    End Property

    Friend Class SchemePicker
        Private ReadOnly _slider As DevComponents.DotNetBar.SliderItem
        Friend Sub New(slider As DevComponents.DotNetBar.SliderItem)
            _slider = slider
        End Sub
        Public Property SelectedIndex As Integer
            Get
                Return _slider.Value
            End Get
            Set(value As Integer)
                _slider.Value = value
            End Set
        End Property
    End Class

    ''' <summary>A hidden text of the program by id: its stable token.</summary>
    Private Function Tx(intId As Integer) As String
        Return Singletons.StringResources.GetString(intId)
    End Function

    Private Sub InsertBatchTextAtCursor(intId As Integer)
        TextBoxFileContents.SelectedText = Tx(intId)
    End Sub

    ' The list commands of the insert menu: the clicked item's setting name, then "=".
    Private Sub glListEnter(frm As frmTextEditor, item As Object)
        frm.TextBoxFileContents.SelectedText = Convert.ToString(item) & "="
    End Sub

    Private Sub glListUndo(frm As frmTextEditor)
        frm.TextBoxFileContents.Undo()
    End Sub

    Private Sub glListCut(frm As frmTextEditor)
        frm.TextBoxFileContents.Cut()
    End Sub

    Private Sub glSelectListAll(frm As frmTextEditor)
        frm.TextBoxFileContents.SelectAll()
    End Sub

    ''' <summary>Inserts the text at the cursor, each inserted line ending the line (the PDF bookmark items).</summary>
    Private Sub CenterMsgBoxReportRunnerComplete(editor As RichTextBox, strText As String)
        editor.SelectedText = strText
    End Sub

    Private Sub InsertTextAtCursorPositionAndMoveToEndOfInsertedText(frm As frmTextEditor, strText As String)
        frm.TextBoxFileContents.SelectedText = strText
    End Sub

    ''' <summary>Inserts the page number of the clicked PDF bookmark item as a line.</summary>
    Private Sub Add_Page_Number(strPageNumber As String)
        TextBoxFileContents.SelectedText = strPageNumber & vbCrLf
    End Sub

    ''' <summary>The batch file open in the batch window.</summary>
    Private Sub GetCurrentBatchXMLFileName(frm As frmTextEditor, ByRef strBatchXMLFileName As String)
        strBatchXMLFileName = gCurrentXMLFileName
    End Sub

    ''' <summary>Lets the user pick a batch file, starting at the given one, and inserts the text of the id and the file picked.</summary>
    Private Sub BrowseXMLFilenameAndInsertAtCursor(intId As Integer, frm As frmTextEditor, strStartFileName As String)
        Using dlgOpen As New OpenFileDialog With {.Filter = "Batch files (*.xml)|*.xml|All files (*.*)|*.*", .FileName = Path.GetFileName(strStartFileName & "")}
            If strStartFileName <> "" Then dlgOpen.InitialDirectory = Path.GetDirectoryName(strStartFileName)
            If dlgOpen.ShowDialog(frm) = DialogResult.OK Then frm.TextBoxFileContents.SelectedText = Tx(intId) & dlgOpen.FileName
        End Using
        RestoreFocus()
    End Sub

    Private Sub RestoreFocus()
        TextBoxFileContents.Focus()
    End Sub

    ''' <summary>Inserts the tag of the command at the cursor (LabelX2: the custom PDF compression tag).</summary>
    Private Sub OpenFile(strTag As String, bNewLine As Boolean)
        TextBoxFileContents.SelectedText = strTag & If(bNewLine, vbCrLf, "")
    End Sub

    ''' <summary>Sets up the insert menu as it opens: the paste items are on only while the clipboard holds text.</summary>
    Private Sub SetupContextMenuINISettings(frm As Object, owner As Object, extra As Object)
        SetupContextMenu()
    End Sub

    Private Sub ShowInfoMessage(strMessage As String)
        jnMsgBoxOKInformation(strMessage)
    End Sub

    Private Sub SetStatusBarERText(strText As String)
        If strText <> "" Then jnLog("Text editor: " & strText)
    End Sub

    ''' <summary>Writes the text to the file (appending when asked); False when it can't be written.</summary>
    Private Function WriteTextFile(strFileName As String, strText As String, bAppend As Boolean) As Boolean
        Try
            If bAppend Then File.AppendAllText(strFileName, strText) Else File.WriteAllText(strFileName, strText)
            Return True
        Catch ex As Exception
            jnMsgBoxOKWarningExclamation("The file " & strFileName & " could not be saved: " & ex.Message)
            Return False
        End Try
    End Function

    ''' <summary>Deletes the file, also when it is read-only.</summary>
    Private Sub DeleteFileAnyway(strFileName As String)
        If File.Exists(strFileName) Then
            File.SetAttributes(strFileName, FileAttributes.Normal)
            File.Delete(strFileName)
        End If
    End Sub

    Private Function IniGetAstr(strFileName As String, strSection As String, strKey As String, strDefault As String) As String
        Return IniFileAccess.ReadValue(strFileName, strSection, strKey, strDefault)
    End Function

    Private Sub IniWriteAstr(strFileName As String, strSection As String, strKey As String, strValue As String)
        IniFileAccess.WriteValue(strFileName, strSection, strKey, strValue)
    End Sub

    ' The window's size and place, and the syntax scheme, kept between sessions.
    Private Sub SaveEditorWindowSettings()
        If Me.WindowState = FormWindowState.Normal Then
            SaveSetting(AppName_OnlyForSpecificININame, "Bounds", String.Join(",", Me.Left, Me.Top, Me.Width, Me.Height))
        End If
        SaveSyntaxColorScheme()
    End Sub

    Private Function GetSetting(strAppName As String, strKey As String) As String
        Return Interaction.GetSetting(strAppName, "TextEditor", strKey, "")
    End Function

    Private Sub SaveSetting(strAppName As String, strKey As String, strValue As String)
        Interaction.SaveSetting(strAppName, "TextEditor", strKey, strValue)
    End Sub

    ''' <summary>Shows the scheme's name on the syntax slider and keeps its colour with it.</summary>
    Private Sub SetSetting(item As DevComponents.DotNetBar.BaseItem, value As Object)
        If TypeOf value Is Color Then
            item.Tag = value
        Else
            item.Text = Convert.ToString(value)
        End If
    End Sub

    ' The syntax colouring schemes of the slider (positions 0 to 6) and the colour each gives the words.
    Private ReadOnly CurSyn_Ax01_GreyScale8 As String = "GreyScale"
    Private ReadOnly CurSyn_Ax02_VB As String = "VB"
    Private ReadOnly CurSyn_Ax03_VS2008 As String = "VS2008"
    Private ReadOnly CurSyn_Ax04_Twilight As String = "Twilight"
    Private ReadOnly CurSyn_Ax05_VS2013_Dark As String = "VS2013 Dark"
    Private ReadOnly CurSyn_Ax06_NotepadPlusPlus As String = "Notepad++"
    Private ReadOnly CurSyn_Ax07_Monokai2 As String = "Monokai"
    Private ReadOnly Syntax_Ax01_GreyScale8 As Color = Color.DimGray
    Private ReadOnly Syntax_Ax02_VB As Color = Color.Blue
    Private ReadOnly Syntax_Ax02_VB_Comment As Color = Color.Green
    Private ReadOnly Syntax_Ax03_VS2008 As Color = Color.DarkBlue
    Private ReadOnly Syntax_Ax04_Twilight As Color = Color.Peru
    Private ReadOnly Syntax_Ax07_Monokai As Color = Color.DeepPink

    ''' <summary>Colours the text by the syntax scheme (as the Colour button does).</summary>
    Friend Sub ColourSyntax()
        kkColorFormatTheSyntaxNow()
    End Sub

    ''' <summary>Whether there is text to colour.</summary>
    Private Function HighlightSyntax(editor As RichTextBox) As Boolean
        Return editor.TextLength > 0
    End Function

    ''' <summary>The words of the text in their order, split at each space, tab and line end.</summary>
    Private Function SplitCodeWordByWordOrdered(editor As RichTextBox) As String()
        Return editor.Text.Split(New Char() {" "c, ControlChars.Tab, ControlChars.Lf})
    End Function

    ''' <summary>Lets the user pick script files; gives their paths, one a line ("" when none is picked). A filter
    ''' that is no dialog filter (a hidden text's token) shows all files.</summary>
    Friend Function PickScripts(owner As IWin32Window, strFilter As String) As String
        Using dlgOpen As New OpenFileDialog With {.Multiselect = True, .Filter = If(strFilter.Contains("|"), strFilter, "All files (*.*)|*.*")}
            If dlgOpen.ShowDialog(owner) <> DialogResult.OK Then Return ""
            Return String.Join(vbCrLf, dlgOpen.FileNames)
        End Using
    End Function

    ' The global names browser (BrowseGlobalNames): the program's directory of global names, a tab-separated text
    ' file with a header line, filtered by the kind of file and picked from a list.
    Private ReadOnly Property gcoAppSettings As My.MyApplication
        Get
            Return My.Application
        End Get
    End Property

    Private _globalNamePicker As GlobalNamePicker

    Private ReadOnly Property uiGblSelectLanguageIDForm As GlobalNamePicker
        Get
            If _globalNamePicker Is Nothing OrElse _globalNamePicker.IsDisposed Then _globalNamePicker = New GlobalNamePicker
            Return _globalNamePicker
        End Get
    End Property

    ''' <summary>The expression the last expression builder gave ("" when it was cancelled).</summary>
    Private ExpressionBuilderResult As String = ""

    ''' <summary>Asks for the expression of the setting named by the prompt.</summary>
    Private Function ExpressionBuilder(strPrompt As String) As DialogResult
        ExpressionBuilderResult = InputBox(strPrompt, "Expression Builder")
        Return If(ExpressionBuilderResult <> "", DialogResult.OK, DialogResult.Cancel)
    End Function

    Private NotInheritable Class ControlText
        Friend Const CSS_FILE_PATH_AND_NAME As String = "CSS file path and name"
        Friend Const FILE_PATH_AND_NAME As String = "File path and name"
    End Class

    Private NotInheritable Class ColumnHeading
        Friend Const FullFilePath As String = "FullFilePath"
        Friend Const GN As String = "GN"
    End Class

    Private NotInheritable Class FileExt
        Friend Const CSP As String = ".csp"
        Friend Const CSV As String = ".csv"
        Friend Const RPT As String = ".rpt"
    End Class

    Private NotInheritable Class VelnozaFile
        Friend Const CSP As String = "LanguageIDs.csp"
        Friend Const RPT As String = "Reports.rpt"
    End Class

    Private NotInheritable Class modFile
        Friend Shared Function fcCombinePath(strFolder As String, strName As String) As String
            Return Path.Combine(strFolder, strName)
        End Function
    End Class

    Private NotInheritable Class CommandLine
        ''' <summary>The short global name: the part after the last backslash or dot of the full name.</summary>
        Friend Shared Function GetGlobalNameFromFullGlobalName(value As Object) As String
            Dim strFull As String = Convert.ToString(value)
            Return strFull.Substring(strFull.LastIndexOfAny(New Char() {"\"c, "."c}) + 1)
        End Function
    End Class

    Private NotInheritable Class General
        Friend Const DIRECTORY_FOLDER As String = "JNDIRECTORY"
        Friend Const DIRECTORY_FILENAME As String = "JNDIRECTORY.txt"
        Friend Const CARRIAGE_CONTROL_SHEET_HDG_COL_FILENAME As String = "CarriageControlSheet.csv"
        Friend Const JN_FILE_FILENAME As String = "[jnFile]"
        Friend Const JN_FILES_FILENAME As String = "[jnFiles]"

        ''' <summary>The tab-separated file as a table: the first line names the columns; empty when there is no file.</summary>
        Friend Shared Function GetTextFileAsDataTable(strFolder As String, strFileName As String) As DataTable
            Dim dtTable As New DataTable
            Dim strFile As String = Path.Combine(strFolder, strFileName)
            If Not File.Exists(strFile) Then Return dtTable
            Dim astrLines As String() = File.ReadAllLines(strFile)
            If astrLines.Length = 0 Then Return dtTable
            For Each strColumn As String In astrLines(0).Split(ControlChars.Tab)
                dtTable.Columns.Add(strColumn.Trim())
            Next
            For i As Integer = 1 To astrLines.Length - 1
                Dim astrValues As String() = astrLines(i).Split(ControlChars.Tab)
                Dim oRow As DataRow = dtTable.NewRow()
                For c As Integer = 0 To Math.Min(astrValues.Length, dtTable.Columns.Count) - 1
                    oRow(c) = astrValues(c)
                Next
                dtTable.Rows.Add(oRow)
            Next
            Return dtTable
        End Function

        ''' <summary>The table without the rows whose given column is empty (or the table itself when it has no such column).</summary>
        Friend Shared Function RemoveEmptyTableRows(dtTable As DataTable, strColumn As String) As DataTable
            If Not dtTable.Columns.Contains(strColumn) Then Return dtTable
            For i As Integer = dtTable.Rows.Count - 1 To 0 Step -1
                If Convert.ToString(dtTable.Rows(i)(strColumn)).Trim() = "" Then dtTable.Rows.RemoveAt(i)
            Next
            Return dtTable
        End Function

        Friend Shared Sub InsertTextAtCursorPositionAndMoveToEndOfInsertedText(frm As frmTextEditor, strText As String)
            frm.TextBoxFileContents.SelectedText = strText
        End Sub
    End Class

    ''' <summary>The list the global names are picked from.</summary>
    Private Class GlobalNamePicker
        Inherits Form

        Friend ReadOnly ListBoxValues As New ListBox With {.Dock = DockStyle.Fill}
        Friend ReadOnly TextBoxLanguageID As GlobalNameList

        Friend Sub New()
            Dim btnOK As New Button With {.Text = "OK", .DialogResult = DialogResult.OK, .Dock = DockStyle.Bottom}
            Me.Text = "Global Names"
            Me.ClientSize = New Size(320, 360)
            Me.AcceptButton = btnOK
            Me.Controls.Add(ListBoxValues)
            Me.Controls.Add(btnOK)
            TextBoxLanguageID = New GlobalNameList(ListBoxValues)
            AddHandler ListBoxValues.DoubleClick, Sub() Me.DialogResult = DialogResult.OK
        End Sub
    End Class

    ''' <summary>The names offered (ListValues) and the one picked (ListValuesFormatted).</summary>
    Private Class GlobalNameList
        Private ReadOnly _list As ListBox
        Friend Sub New(list As ListBox)
            _list = list
        End Sub
        Friend Property ListValues As ArrayList
            Get
                Return New ArrayList(_list.Items)
            End Get
            Set(value As ArrayList)
                _list.Items.Clear()
                _list.Items.AddRange(value.ToArray())
            End Set
        End Property
        Friend ReadOnly Property ListValuesFormatted As String
            Get
                Return Convert.ToString(_list.SelectedItem)
            End Get
        End Property
    End Class

End Class
