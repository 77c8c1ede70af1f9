' Loads the file for this editor form, lets the user delete it, and inserts fixed text snippets
' through menu items. On load, the file path is usually rebuilt from the batch file named on the
' main batch form, and the file is created empty if it is missing. Contents are read from a
' temporary copy, and jnCheckAndUNEncrypt decrypts certain INI values in that copy before it is
' read, so the file on disk is not rewritten. After the contents are loaded, the stored syntax
' scheme is mapped to a picker index, and only then is ColourSyntax called.
Option Compare Text

Imports DevComponents.DotNetBar
Imports Singletons
Imports Report_Runner.ComponentRegistry

Partial Public Class frmTextEditor
    Inherits Office2007Form



    ''' <summary>
    ''' Loads the file whose path is read from the TextBoxFileName control. It opens a cleaned temporary
    ''' copy when it can, and falls back to reading the file directly. It then applies the stored
    ''' syntax scheme.
    ''' </summary>
    Private Sub frmTextEditor_Load(sender As Object, e As EventArgs)
        ' When the batch file in the main form's header exists, the editor path is built from that
        ' header path, a resource-string part, and the batch file's base name plus
        ' strFileNameSuffix; for example "C:\B\Daily.bat" gives the base name "Daily", and the
        ' suffix is appended to it.
        If IO.File.Exists(My.Forms.frmMAINBatch.LabelXBatchFileNameHeader.Text) Then
            Me.TextBoxFileName.Text = SingletonHolder13914.AppendMessage(ParentFolderPathBuilder.Combine(My.Forms.frmMAINBatch.LabelXBatchFileNameHeader.Text, ResourceStrings.GetString(6679), IO.Path.GetFileNameWithoutExtension(My.Forms.frmMAINBatch.LabelXBatchFileNameHeader.Text) & strFileNameSuffix))
        End If

        ' The setting flag used for bFileIsNewSoDeleteOnCancel depends on whether the file already
        ' existed, so new and existing files can differ in what cancelling does.
        If IO.File.Exists(Me.TextBoxFileName.Text) Then
            bFileIsNewSoDeleteOnCancel = SettingsReader.GetFlag(97248) <> 0
        Else
            bFileIsNewSoDeleteOnCancel = SettingsReader.GetFlag(97252) <> 0
            Me.JnButtonDeleteIt.Enabled = SettingsReader.GetFlag(97256) <> 0
            ' The else branch rebuilds the path from the header label in the same way, even when
            ' the earlier existence check on the header failed.
            Me.TextBoxFileName.Text = SingletonHolder13914.AppendMessage(ParentFolderPathBuilder.Combine(My.Forms.frmMAINBatch.LabelXBatchFileNameHeader.Text, ResourceStrings.GetString(6679), IO.Path.GetFileNameWithoutExtension(My.Forms.frmMAINBatch.LabelXBatchFileNameHeader.Text) & strFileNameSuffix))
            ' Creating the file empty lets the existence check below succeed, so a new file goes
            ' through the same load path as an existing one.
            TextFileWriter.Write(Me.TextBoxFileName.Text, "", SettingsReader.GetFlag(97260) <> 0)
        End If

        Dim strTempFileName As String
        ' The file is read through a temporary copy so the decryption in jnCheckAndUNEncrypt
        ' changes only the copy; if the copy fails, the original is read directly with no
        ' decryption.
        If IO.File.Exists(Me.TextBoxFileName.Text) Then
            strTempFileName = IO.Path.GetTempFileName()
            If jnFunctions.jnCopyFile(Me.TextBoxFileName.Text, strTempFileName, SettingsReader.GetFlag(97264) <> 0) Then
                Call jnCheckAndUNEncrypt(strTempFileName)
                Me.TextBoxFileContents.Text = IO.File.ReadAllText(strTempFileName)
                Dim bDeleted As Boolean = jnFunctions.jnDeleteFileName(strTempFileName)
            Else
                Me.TextBoxFileContents.Text = IO.File.ReadAllText(Me.TextBoxFileName.Text)
            End If

            ' The third argument False makes this a binary, case-sensitive comparison of the
            ' trimmed contents; a result of 0 means they match exactly.
            If CompilerServices.Operators.CompareString(Trim(Me.TextBoxFileContents.Text), ResourceStrings.GetString(382905), False) = 0 Then
                Me.JnButtonHTMLPreviewOrEditFormScript.Text = strEditFormScriptButtonText
                Me.JnButtonHTMLPreviewOrEditFormScript.Visible = SettingsReader.GetFlag(97268) <> 0
            End If

            ' The file-name box state and the save-after-changes flag are set only when a file
            ' exists at this point.
            Me.TextBoxFileName.Enabled = SettingsReader.GetFlag(97272) <> 0
            bNeedToSaveTextEditorFileAfterChanges = SettingsReader.GetFlag(97276) <> 0
        End If

        Me.OpenFileDialog1.InitialDirectory = My.Application.gAppDataBatchesFolder

        ' The scheme name is tested against five resource strings in order, and a setting flag
        ' decides case sensitivity for each test; the first match picks the index from settings.
        Dim strScheme As String = strSyntaxScheme
        If CompilerServices.Operators.CompareString(strScheme, ResourceStrings.GetString(376651), SettingsReader.GetFlag(97280) <> 0) = 0 Then
            Me.SyntaxSchemePicker.SelectedIndex = SettingsReader.GetFlag(97284)
        ElseIf CompilerServices.Operators.CompareString(strScheme, ResourceStrings.GetString(392820), SettingsReader.GetFlag(97288) <> 0) = 0 Then
            Me.SyntaxSchemePicker.SelectedIndex = SettingsReader.GetFlag(97292)
        ElseIf CompilerServices.Operators.CompareString(strScheme, ResourceStrings.GetString(392843), SettingsReader.GetFlag(97296) <> 0) = 0 Then
            Me.SyntaxSchemePicker.SelectedIndex = SettingsReader.GetFlag(97300)
        ElseIf CompilerServices.Operators.CompareString(strScheme, ResourceStrings.GetString(392866), SettingsReader.GetFlag(97304) <> 0) = 0 Then
            Me.SyntaxSchemePicker.SelectedIndex = SettingsReader.GetFlag(97308)
        ElseIf CompilerServices.Operators.CompareString(strScheme, ResourceStrings.GetString(392885), SettingsReader.GetFlag(97312) <> 0) = 0 Then
            Me.SyntaxSchemePicker.SelectedIndex = SettingsReader.GetFlag(97316)
        Else
            ' With no match, a fallback index is chosen and strSyntaxScheme is reset to the first
            ' scheme string, so later code sees a name this chain recognises.
            Me.SyntaxSchemePicker.SelectedIndex = SettingsReader.GetFlag(97320)
            strSyntaxScheme = ResourceStrings.GetString(376651)
        End If

        ' Colouring runs last, after both the contents and the picker index have been set.
        Me.ColourSyntax()
    End Sub


    ''' <summary>
    ''' Checks six key/section pairs, two keys in each of three sections; each non-empty value is
    ''' replaced in the same file by its decrypted form. Missing or empty keys read as "" and are
    ''' skipped, so no key is added. Callers pass the temporary copy, not the original.
    ''' </summary>
    Private Sub jnCheckAndUNEncrypt(strTempFileName As String)
        If CompilerServices.Operators.CompareString(IniFileAccess.ReadValue(strTempFileName, ResourceStrings.GetString(6725), ResourceStrings.GetString(392566), ""), "", SettingsReader.GetFlag(97324) <> 0) <> 0 Then
            IniFileAccess.WriteValue(strTempFileName, ResourceStrings.GetString(6725), ResourceStrings.GetString(392566), EncryptedSettingDecoder.DecryptValue(IniFileAccess.ReadValue(strTempFileName, ResourceStrings.GetString(6725), ResourceStrings.GetString(392566), "")))
        End If
        If CompilerServices.Operators.CompareString(IniFileAccess.ReadValue(strTempFileName, ResourceStrings.GetString(6725), ResourceStrings.GetString(392589), ""), "", SettingsReader.GetFlag(97328) <> 0) <> 0 Then
            IniFileAccess.WriteValue(strTempFileName, ResourceStrings.GetString(6725), ResourceStrings.GetString(392589), EncryptedSettingDecoder.DecryptValue(IniFileAccess.ReadValue(strTempFileName, ResourceStrings.GetString(6725), ResourceStrings.GetString(392589), "")))
        End If
        If CompilerServices.Operators.CompareString(IniFileAccess.ReadValue(strTempFileName, ResourceStrings.GetString(214276), ResourceStrings.GetString(392630), ""), "", SettingsReader.GetFlag(97332) <> 0) <> 0 Then
            IniFileAccess.WriteValue(strTempFileName, ResourceStrings.GetString(214276), ResourceStrings.GetString(392630), EncryptedSettingDecoder.DecryptValue(IniFileAccess.ReadValue(strTempFileName, ResourceStrings.GetString(214276), ResourceStrings.GetString(392630), "")))
        End If
        If CompilerServices.Operators.CompareString(IniFileAccess.ReadValue(strTempFileName, ResourceStrings.GetString(214276), ResourceStrings.GetString(392653), ""), "", SettingsReader.GetFlag(97336) <> 0) <> 0 Then
            IniFileAccess.WriteValue(strTempFileName, ResourceStrings.GetString(214276), ResourceStrings.GetString(392653), EncryptedSettingDecoder.DecryptValue(IniFileAccess.ReadValue(strTempFileName, ResourceStrings.GetString(214276), ResourceStrings.GetString(392653), "")))
        End If
        If CompilerServices.Operators.CompareString(IniFileAccess.ReadValue(strTempFileName, ResourceStrings.GetString(290682), ResourceStrings.GetString(392688), ""), "", SettingsReader.GetFlag(97340) <> 0) <> 0 Then
            IniFileAccess.WriteValue(strTempFileName, ResourceStrings.GetString(290682), ResourceStrings.GetString(392688), EncryptedSettingDecoder.DecryptValue(IniFileAccess.ReadValue(strTempFileName, ResourceStrings.GetString(290682), ResourceStrings.GetString(392688), "")))
        End If
        If CompilerServices.Operators.CompareString(IniFileAccess.ReadValue(strTempFileName, ResourceStrings.GetString(290682), ResourceStrings.GetString(392711), ""), "", SettingsReader.GetFlag(97344) <> 0) <> 0 Then
            IniFileAccess.WriteValue(strTempFileName, ResourceStrings.GetString(290682), ResourceStrings.GetString(392711), EncryptedSettingDecoder.DecryptValue(IniFileAccess.ReadValue(strTempFileName, ResourceStrings.GetString(290682), ResourceStrings.GetString(392711), "")))
        End If
    End Sub

    Private Sub JnButtonDeleteIt_Click(sender As Object, e As EventArgs)
        ' Deletion goes ahead when the answer differs from a stored setting value; the prompt
        ' wraps the form's title between two resource strings.
        If CInt(jnFunctions.jnMsgBoxYesorNoQuestion(ResourceStrings.GetString(392902) & Me.Text & ResourceStrings.GetString(392999))) <> SettingsReader.GetFlag(97348) Then
            ' If the file is already gone, nothing is recorded and the form stays open.
            If IO.File.Exists(Me.TextBoxFileName.Text) Then
                Dim bDeleted As Boolean = jnFunctions.jnDeleteFileName(Me.TextBoxFileName.Text)
                ' strLastButton records how the form was closed before Close is called.
                strLastButton = ResourceStrings.GetString(205399)
                Me.Close()
            End If
        End If
    End Sub

    Private Sub InsertOptionsToolStripMenuItem_Click(sender As Object, e As EventArgs)
        ' Setting SelectedText replaces the current selection, or inserts at the caret when
        ' nothing is selected.
        Me.TextBoxFileContents.SelectedText = ResourceStrings.GetString(388547)
    End Sub
    Private Sub InsertPDFToolStripMenuItem_Click(sender As Object, e As EventArgs)
        Me.TextBoxFileContents.SelectedText = ResourceStrings.GetString(393042)
    End Sub

    Private Sub SubjectToolStripMenuItem_Click(sender As Object, e As EventArgs)
        ' For a menu item, Convert.ToString returns the item's caption, so the caption followed by
        ' a fixed resource string is inserted; every handler down to ReplyTo uses this same body.
        Me.TextBoxFileContents.SelectedText = Convert.ToString(sender) & ResourceStrings.GetString(207922)
    End Sub
    Private Sub SubjectREPORTDESCRIPTIONToolStripMenuItem_Click(sender As Object, e As EventArgs)
        Me.TextBoxFileContents.SelectedText = Convert.ToString(sender) & ResourceStrings.GetString(207922)
    End Sub
    Private Sub FileAttachmentListOnOfOffONToolStripMenuItem_Click(sender As Object, e As EventArgs)
        Me.TextBoxFileContents.SelectedText = Convert.ToString(sender) & ResourceStrings.GetString(207922)
    End Sub
    Private Sub FileAttachmentListOnOfOffOFFToolStripMenuItem_Click(sender As Object, e As EventArgs)
        Me.TextBoxFileContents.SelectedText = Convert.ToString(sender) & ResourceStrings.GetString(207922)
    End Sub
    Private Sub PriorityHIGHToolStripMenuItem_Click(sender As Object, e As EventArgs)
        Me.TextBoxFileContents.SelectedText = Convert.ToString(sender) & ResourceStrings.GetString(207922)
    End Sub
    Private Sub PriorityLOWToolStripMenuItem_Click(sender As Object, e As EventArgs)
        Me.TextBoxFileContents.SelectedText = Convert.ToString(sender) & ResourceStrings.GetString(207922)
    End Sub

    ''' <summary>
    ''' Like the handlers above, this inserts the clicked item's caption plus the same trailing
    ''' resource string at the caret.
    ''' </summary>
    Private Sub ReplyToToolStripMenuItem_Click(sender As Object, e As EventArgs)
        Me.TextBoxFileContents.SelectedText = Convert.ToString(sender) & ResourceStrings.GetString(207922)
    End Sub


End Class
