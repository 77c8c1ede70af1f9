' Provides the text editor's insert-menu handlers: each one places a token at the cursor and moves
' the cursor to the end of it. BrowseGlobalNames reads the directory table from the settings
' folder, filters it by file type, collects one name per matching row, and shows a
' single-selection dialog. It returns the trimmed choice, or "" when there is nothing to choose.
' Most handlers insert the clicked item's caption followed by "]". The two Expression Builder
' handlers insert the builder's result only when it is non-empty. Option Compare Text makes the
' string comparisons here case-insensitive, including the Select Case on strType.
Option Compare Text
Imports System.IO
Imports DevComponents.DotNetBar
Imports DevComponents.DotNetBar.Controls
Imports System.Security.Permissions
Imports System.Runtime.InteropServices
Imports System.Drawing.Printing

Partial Public Class frmTextEditor
    Inherits DevComponents.DotNetBar.Office2007Form

    Public Function BrowseGlobalNames(strType As String) As String
        ' Reads Global Names from JNDIRECTORY in the named type of file.
        Dim strFileName As String = ""
        ' The directory file lives in a fixed subfolder of the application settings folder, so a
        ' different settings folder yields a different list.
        Dim strDIRFolder As String = modFile.fcCombinePath(gcoAppSettings.gAppSettingsFolder, General.DIRECTORY_FOLDER)
        Dim dtDir As DataTable = New DataTable
        dtDir = General.GetTextFileAsDataTable(strDIRFolder, General.DIRECTORY_FILENAME)
        ' Rows with an empty FullFilePath are removed before filtering, so they can never reach
        ' the dialog as blank entries.
        dtDir = General.RemoveEmptyTableRows(dtDir, ColumnHeading.FullFilePath)

        Dim DataView1 As DataView = New DataView(dtDir)

        ' A strType that matches none of the three cases leaves RowFilter unset, and the view then
        ' exposes every remaining row of the table.
        Select Case strType
            Case FileExt.CSP
                ' Each filter keeps only rows whose FullFilePath equals the constant for that type
                ' exactly. Rows for other file types are hidden from the loop below.
                DataView1.RowFilter = ColumnHeading.FullFilePath & " = '" & VelnozaFile.CSP & "'"
            Case FileExt.CSV
                DataView1.RowFilter = ColumnHeading.FullFilePath & " = '" & General.CARRIAGE_CONTROL_SHEET_HDG_COL_FILENAME & "'"
            Case FileExt.RPT
                DataView1.RowFilter = ColumnHeading.FullFilePath & " = '" & VelnozaFile.RPT & "'"
        End Select

        ' Add Global Names to listbox

        Dim lbGlobal As ArrayList = New ArrayList

        Dim intRow As Integer
        Dim strGlobalName As String = ""

        ' The loop walks the filtered view in order and adds one name per row, so duplicate names
        ' in the file appear twice in the list.
        For intRow = 0 To DataView1.Count - 1
            strGlobalName = CommandLine.GetGlobalNameFromFullGlobalName(DataView1(intRow).Item(ColumnHeading.GN))
            Dim intIndex As Integer = lbGlobal.Add(strGlobalName)
        Next

        ' The names have already been copied into lbGlobal as strings, so disposing the view and
        ' table here does not empty the list.
        DataView1.Dispose()
        dtDir.Dispose()

        ' The Integer count converts to Boolean, so zero skips the dialog and the function returns
        ' "".
        If lbGlobal.Count Then

            ' The dialog form is reused across calls, so its list is replaced each time before
            ' showing.
            uiGblSelectLanguageIDForm.TextBoxLanguageID.ListValues = lbGlobal
            uiGblSelectLanguageIDForm.ListBoxValues.SelectionMode = SelectionMode.One
            uiGblSelectLanguageIDForm.StartPosition = FormStartPosition.CenterScreen
            ' The DialogResult is not examined; the selection is read from ListValuesFormatted
            ' however the dialog was closed.
            Dim result As DialogResult = uiGblSelectLanguageIDForm.ShowDialog

            If uiGblSelectLanguageIDForm.TextBoxLanguageID.ListValuesFormatted <> "" Then
                If uiGblSelectLanguageIDForm.TextBoxLanguageID.ListValuesFormatted <> "" Then
                    ' Trim strips surrounding spaces, so " a.csp " comes back as "a.csp" and
                    ' passes the caller's four-character suffix test.
                    strFileName = Trim(uiGblSelectLanguageIDForm.TextBoxLanguageID.ListValuesFormatted)

                End If
            End If

        End If
        Return strFileName
    End Function

    Private Sub CrystalLanguageIDToolStripMenuItem_Click(sender As Object, e As System.EventArgs)

        ' Reads Global Names from  JNDIRECTORY.
        ' Gets the selected Global Name.
        ' Inserts Global Name Text & Cursor Positioned at end of code.


        Dim strFileName As String = BrowseGlobalNames(FileExt.CSP)
        ' Option Compare Text makes the ".csp" test case-insensitive. The handler exits when no
        ' name was returned or when the name does not end in ".csp".
        If (Len(strFileName) = 0 OrElse Microsoft.VisualBasic.Right(Microsoft.VisualBasic.Right(strFileName, 4), 4) <> ".csp") Then Exit Sub

        ' The name is wrapped in brackets, so a selection of "sales.csp" inserts "[sales.csp]".
        General.InsertTextAtCursorPositionAndMoveToEndOfInsertedText(Me, "[" & strFileName & "]")

    End Sub

    Private Sub SmartHTMLTitleRowMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' ToString on a menu item returns its Text, so the inserted token is the menu caption with
        ' "]" appended.
        General.InsertTextAtCursorPositionAndMoveToEndOfInsertedText(Me, sender.ToString() & "]")

    End Sub
    Private Sub SmartHTMLColumnHeaderRowMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        General.InsertTextAtCursorPositionAndMoveToEndOfInsertedText(Me, sender.ToString() & "]")
    End Sub
    Private Sub SmartHTMLColumnHeaderFormatMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Unlike its neighbours, this handler passes an empty string rather than the caption.
        General.InsertTextAtCursorPositionAndMoveToEndOfInsertedText(Me, "")
    End Sub
    Private Sub SmartHTMLCustomCSSFileNameMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        General.InsertTextAtCursorPositionAndMoveToEndOfInsertedText(Me, sender.ToString() & "]")
    End Sub


    Private Sub BrowseSetCSSMenuItem_Click(sender As System.Object, e As System.EventArgs)
        ' The status text is cleared first, then replaced with the builder's label.
        SetStatusBarERText("")
        SetStatusBarERText("Expression Builder: Set CSS File Path And Name 07/07/2021")

        ' ExpressionBuilder must run before ExpressionBuilderResult is read, because the result
        ' property is only read after the dialog has been shown.
        Dim result As DialogResult = ExpressionBuilder(ControlText.CSS_FILE_PATH_AND_NAME)

        Dim Expression As String = ExpressionBuilderResult

        ' An empty builder result leaves the editor text unchanged.
        If Expression <> "" Then

            InsertTextAtCursorPositionAndMoveToEndOfInsertedText(Me, Expression)

        End If

    End Sub

    Private Sub ToolStripMenuItemReadLastRecordForVariables_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        General.InsertTextAtCursorPositionAndMoveToEndOfInsertedText(Me, sender.ToString() & "]")
    End Sub
    Private Sub ToolStripMenuItem18BrowseSetFilePathAndName_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        SetStatusBarERText("")
        SetStatusBarERText("Expression Builder: Set File Path And Name 07/08/2021")

        ' This handler follows the same call-then-read order as the CSS handler but passes the
        ' file path control text.
        Dim result As DialogResult = ExpressionBuilder(ControlText.FILE_PATH_AND_NAME)

        Dim Expression As String = ExpressionBuilderResult

        If Expression <> "" Then
            InsertTextAtCursorPositionAndMoveToEndOfInsertedText(Me, Expression)
        End If

    End Sub

    Private Sub JnFile1ToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs)
        ' The constant is inserted as is, with no caption and no closing bracket added.
        InsertTextAtCursorPositionAndMoveToEndOfInsertedText(Me, General.JN_FILE_FILENAME)
    End Sub

    Private Sub JnFile2ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' JnFile2 through JnFile10 share this body; the caption alone decides which token is
        ' inserted.
        General.InsertTextAtCursorPositionAndMoveToEndOfInsertedText(Me, sender.ToString() & "]")
    End Sub

    Private Sub JnFile3ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        General.InsertTextAtCursorPositionAndMoveToEndOfInsertedText(Me, sender.ToString() & "]")
    End Sub
    Private Sub JnFile4ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        General.InsertTextAtCursorPositionAndMoveToEndOfInsertedText(Me, sender.ToString() & "]")
    End Sub
    Private Sub JnFile5ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        General.InsertTextAtCursorPositionAndMoveToEndOfInsertedText(Me, sender.ToString() & "]")
    End Sub
    Private Sub JnFile6ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        General.InsertTextAtCursorPositionAndMoveToEndOfInsertedText(Me, sender.ToString() & "]")
    End Sub
    Private Sub JnFile7ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        General.InsertTextAtCursorPositionAndMoveToEndOfInsertedText(Me, sender.ToString() & "]")
    End Sub
    Private Sub JnFile8ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        General.InsertTextAtCursorPositionAndMoveToEndOfInsertedText(Me, sender.ToString() & "]")
    End Sub
    Private Sub JnFile9ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        General.InsertTextAtCursorPositionAndMoveToEndOfInsertedText(Me, sender.ToString() & "]")
    End Sub
    Private Sub JnFile10ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        General.InsertTextAtCursorPositionAndMoveToEndOfInsertedText(Me, sender.ToString() & "]")
    End Sub
    Private Sub INSERTFILESToolStripMenuItem18_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Inserts the file-list constant as is, without a bracket.
        General.InsertTextAtCursorPositionAndMoveToEndOfInsertedText(Me, General.JN_FILES_FILENAME)
    End Sub

    Private Sub ToolStripMenuItem18ForceTxtToUTF8_Click(sender As System.Object, e As System.EventArgs)
        ' This handler uses the same caption-plus-"]" pattern as the other caption handlers.
        General.InsertTextAtCursorPositionAndMoveToEndOfInsertedText(Me, sender.ToString() & "]")
    End Sub

    Private Sub ToolStripMenuItemNoFailOnMissingFileAttachments_Click(sender As Object, e As EventArgs)
        General.InsertTextAtCursorPositionAndMoveToEndOfInsertedText(Me, sender.ToString() & "]")
    End Sub

    Private Sub JnUser21ToolStripMenuItem_Click(sender As Object, e As EventArgs)
        ' This handler uses the same caption-plus-"]" pattern as the other caption handlers.
        General.InsertTextAtCursorPositionAndMoveToEndOfInsertedText(Me, sender.ToString() & "]")
    End Sub

End Class
