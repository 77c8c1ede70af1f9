Imports System.IO
Imports DevComponents.DotNetBar
Imports DevComponents.DotNetBar.Controls
Imports System.Net.Mail
Partial Public Class frmTextEditor
    Inherits DevComponents.DotNetBar.Office2007Form


    ''' <summary>
    ''' Copies the current selection of RichTextBoxB, then calls SetupContextMenu so both Paste
    ''' items reflect the clipboard now holding text; without that call they could stay disabled
    ''' after the copy.
    ''' </summary>
    Private Sub CopyToolStripMenuItemB_Click(sender As Object, e As EventArgs)
        RichTextBoxB.Copy()
        SetupContextMenu()
    End Sub


    ''' <summary>
    ''' Pastes plain text only. Checking ContainsText first means an empty clipboard or non-text
    ''' data inserts nothing. Paste(String) replaces the current selection with that text.
    ''' </summary>
    Private Sub PasteToolStripMenuItemB_Click(sender As Object, e As EventArgs)
        If Clipboard.ContainsText() Then
            Dim clipboardText As String = Clipboard.GetText()
            RichTextBoxB.Paste(clipboardText)
        End If
    End Sub
    ''' <summary>
    ''' Reverses the last edit in RichTextBoxB. The Paste items are not refreshed here because an
    ''' undo does not change the clipboard.
    ''' </summary>
    Private Sub UndoToolStripMenuItem_Click(sender As Object, e As EventArgs)
        RichTextBoxB.Undo()
    End Sub

    ''' <summary>
    ''' Cut moves the selection to the clipboard, so the Paste items are refreshed afterwards, as
    ''' they are after a copy.
    ''' </summary>
    Private Sub CutToolStripMenuItem_Click(sender As Object, e As EventArgs)
        RichTextBoxB.Cut()
        SetupContextMenu()
    End Sub
    ''' <summary>
    ''' Same steps as the B copy handler: copy from RichTextBoxB, then refresh which Paste items are
    ''' enabled.
    ''' </summary>
    Private Sub CopyToolStripMenuItem_Click(sender As Object, e As EventArgs)
        RichTextBoxB.Copy()
        SetupContextMenu()
    End Sub
    ''' <summary>
    ''' Mirrors the B paste handler and inserts text only, so both menus behave the same way.
    ''' </summary>
    Private Sub PasteToolStripMenuItem_Click(sender As Object, e As EventArgs)
        If Clipboard.ContainsText() Then
            Dim clipboardText As String = Clipboard.GetText()
            RichTextBoxB.Paste(clipboardText)
        End If
    End Sub
    'Setup the ContextMenuStrip
    Private Sub SetupContextMenu()
        ' Keeps both Paste items in step with the clipboard. If it holds text, both are enabled
        ' and the early Return skips the disabling below. Otherwise, including when the clipboard
        ' is empty, both end up disabled.
        If Clipboard.ContainsText() Then
            PasteToolStripMenuItem.Enabled = True
            PasteToolStripMenuItemB.Enabled = True
            Return
        End If
        PasteToolStripMenuItem.Enabled = False
        PasteToolStripMenuItemB.Enabled = False
    End Sub
    Private Sub InsertNewsletterToolStripMenuItem_Click(sender As Object, e As EventArgs)

        ' Inserts the single Tx(393061) text at the caret, replacing any selection. Unlike the
        ' variable items, nothing is appended after it.
        RichTextBoxB.Paste(Tx(393061))
    End Sub

    ''' <summary>
    ''' Each variable item keeps its token in its own Tag, and the handler pastes that Tag followed
    ''' by the Tx(207922) text. Because of this, one body serves every item, and changing an item's
    ''' Tag changes what is inserted.
    ''' </summary>
    Private Sub jnTitleToolStripMenuItem1_Click(sender As Object, e As EventArgs)
        ' The & operator treats a Nothing Tag as an empty string, so an item without a Tag inserts
        ' just the Tx(207922) text.
        RichTextBoxB.Paste(CType(sender, ToolStripMenuItem).Tag & Tx(207922))
    End Sub
    ''' <summary>
    ''' Identical to the handler above; only the sender's Tag differs.
    ''' </summary>
    Private Sub jnTitleToolStripMenuItem2_Click(sender As Object, e As EventArgs)
        RichTextBoxB.Paste(CType(sender, ToolStripMenuItem).Tag & Tx(207922))
    End Sub
    Private Sub JnCustomString1ToolStripMenuItem_Click(sender As Object, e As EventArgs)
        RichTextBoxB.Paste(CType(sender, ToolStripMenuItem).Tag & Tx(207922))
    End Sub
    Private Sub JnCustomString2ToolStripMenuItem_Click(sender As Object, e As EventArgs)
        RichTextBoxB.Paste(CType(sender, ToolStripMenuItem).Tag & Tx(207922))
    End Sub
    Private Sub JnCustomString3ToolStripMenuItem_Click(sender As Object, e As EventArgs)
        RichTextBoxB.Paste(CType(sender, ToolStripMenuItem).Tag & Tx(207922))
    End Sub
    Private Sub JnCustomString4ToolStripMenuItem_Click(sender As Object, e As EventArgs)
        RichTextBoxB.Paste(CType(sender, ToolStripMenuItem).Tag & Tx(207922))
    End Sub
    Private Sub JnCustomString5ToolStripMenuItem_Click(sender As Object, e As EventArgs)
        RichTextBoxB.Paste(CType(sender, ToolStripMenuItem).Tag & Tx(207922))
    End Sub
    ''' <summary>
    ''' The attachment items use the same Tag-plus-suffix insert, with one handler per menu item.
    ''' </summary>
    Private Sub JnAttachment1ToolStripMenuItem_Click(sender As Object, e As EventArgs)
        RichTextBoxB.Paste(CType(sender, ToolStripMenuItem).Tag & Tx(207922))
    End Sub
    Private Sub JnAttachment2ToolStripMenuItem_Click(sender As Object, e As EventArgs)
        RichTextBoxB.Paste(CType(sender, ToolStripMenuItem).Tag & Tx(207922))
    End Sub
    Private Sub JnAttachment3ToolStripMenuItem_Click(sender As Object, e As EventArgs)
        RichTextBoxB.Paste(CType(sender, ToolStripMenuItem).Tag & Tx(207922))
    End Sub
    Private Sub JnAttachment4ToolStripMenuItem_Click(sender As Object, e As EventArgs)
        RichTextBoxB.Paste(CType(sender, ToolStripMenuItem).Tag & Tx(207922))
    End Sub
    Private Sub JnAttachment5ToolStripMenuItem_Click(sender As Object, e As EventArgs)
        RichTextBoxB.Paste(CType(sender, ToolStripMenuItem).Tag & Tx(207922))
    End Sub
    Private Sub JnAttachment6ToolStripMenuItem_Click(sender As Object, e As EventArgs)
        RichTextBoxB.Paste(CType(sender, ToolStripMenuItem).Tag & Tx(207922))
    End Sub
    Private Sub JnAttachment7ToolStripMenuItem_Click(sender As Object, e As EventArgs)
        RichTextBoxB.Paste(CType(sender, ToolStripMenuItem).Tag & Tx(207922))
    End Sub
    Private Sub JnAttachment8ToolStripMenuItem_Click(sender As Object, e As EventArgs)
        RichTextBoxB.Paste(CType(sender, ToolStripMenuItem).Tag & Tx(207922))
    End Sub
    Private Sub JnAttachment9ToolStripMenuItem_Click(sender As Object, e As EventArgs)
        RichTextBoxB.Paste(CType(sender, ToolStripMenuItem).Tag & Tx(207922))
    End Sub
    Private Sub JnAttachment10ToolStripMenuItem_Click(sender As Object, e As EventArgs)
        RichTextBoxB.Paste(CType(sender, ToolStripMenuItem).Tag & Tx(207922))
    End Sub
    ''' <summary>
    ''' Lets the user pick one file and inserts its full path unchanged, without the Tx(207922)
    ''' suffix that the variable items add.
    ''' </summary>
    Private Sub BrowseAndSetJnAttachmentFilePathToolStripMenuItem_Click(sender As Object, e As EventArgs)
        ' Clearing FileName first means a cancelled dialog leaves it empty, and the check below
        ' uses that to skip the insert.
        OpenFileDialog1.FileName = ""
        OpenFileDialog1.Title = Tx(215235)
        OpenFileDialog1.Multiselect = False
        OpenFileDialog1.Filter = Tx(393094)
        ' The dialog result is not consulted; only the chosen file name decides whether a path is
        ' pasted.
        Dim mRet As DialogResult = OpenFileDialog1.ShowDialog()
        Dim fpath As String = OpenFileDialog1.FileName
        ' Returns activation to this form after the modal dialog closes, before the path is
        ' inserted.
        Me.Activate()
        If fpath <> "" Then
            ' Remembering the folder makes the next browse start where the last file was picked.
            ' For example, choosing C:\Reports\a.pdf sets the start folder to C:\Reports.
            OpenFileDialog1.InitialDirectory = Path.GetDirectoryName(fpath)
            RichTextBoxB.Paste(fpath)
        End If
    End Sub
    ''' <summary>
    ''' Continues the custom string series with the same Tag-plus-suffix insert.
    ''' </summary>
    Private Sub jnCustomString6ToolStripMenuItem_Click(sender As Object, e As EventArgs)
        RichTextBoxB.Paste(CType(sender, ToolStripMenuItem).Tag & Tx(207922))
    End Sub
    Private Sub jnCustomString7ToolStripMenuItem_Click(sender As Object, e As EventArgs)
        RichTextBoxB.Paste(CType(sender, ToolStripMenuItem).Tag & Tx(207922))
    End Sub
    Private Sub jnCustomString8ToolStripMenuItem_Click(sender As Object, e As EventArgs)
        RichTextBoxB.Paste(CType(sender, ToolStripMenuItem).Tag & Tx(207922))
    End Sub
    Private Sub jnCustomString9ToolStripMenuItem_Click(sender As Object, e As EventArgs)
        RichTextBoxB.Paste(CType(sender, ToolStripMenuItem).Tag & Tx(207922))
    End Sub
    Private Sub jnCustomString10ToolStripMenuItem_Click(sender As Object, e As EventArgs)
        RichTextBoxB.Paste(CType(sender, ToolStripMenuItem).Tag & Tx(207922))
    End Sub
    ''' <summary>
    ''' Same pattern; the inserted token is whatever this item's Tag holds.
    ''' </summary>
    Private Sub jnAddressAndPhoneToolStripMenuItem_Click(sender As Object, e As EventArgs)
        RichTextBoxB.Paste(CType(sender, ToolStripMenuItem).Tag & Tx(207922))
    End Sub

    ''' <summary>
    ''' The zip file name items, the date-stamp on/off items and the batch items below all reuse
    ''' this pattern.
    ''' </summary>
    Private Sub ZipAttachmentsFileNameToolStripMenuItem_Click(sender As Object, e As EventArgs)

        RichTextBoxB.Paste(CType(sender, ToolStripMenuItem).Tag & Tx(207922))
    End Sub

    Private Sub ZipFTPFilesFileNameToolStripMenuItem_Click(sender As Object, e As EventArgs)

        RichTextBoxB.Paste(CType(sender, ToolStripMenuItem).Tag & Tx(207922))
    End Sub
    Private Sub DTStampFTPOnOrOffToolStripMenuItem1_Click(sender As Object, e As EventArgs)

        RichTextBoxB.Paste(CType(sender, ToolStripMenuItem).Tag & Tx(207922))
    End Sub
    ''' <summary>
    ''' The ON and OFF items differ only in their Tag values, so switching what OFF inserts means
    ''' editing that item's Tag.
    ''' </summary>
    Private Sub DTStampFTPOnOrOffOFFToolStripMenuItem_Click(sender As Object, e As EventArgs)

        RichTextBoxB.Paste(CType(sender, ToolStripMenuItem).Tag & Tx(207922))
    End Sub
    Private Sub DTStampMailOnOrOffONToolStripMenuItem_Click(sender As Object, e As EventArgs)

        RichTextBoxB.Paste(CType(sender, ToolStripMenuItem).Tag & Tx(207922))
    End Sub
    Private Sub DTStampMailOnOrOffOFFToolStripMenuItem_Click(sender As Object, e As EventArgs)

        RichTextBoxB.Paste(CType(sender, ToolStripMenuItem).Tag & Tx(207922))
    End Sub
    ''' <summary>
    ''' Ignores the sender's Tag and builds a two-part insert instead. The result is Tx(393189), the
    ''' Tx(207922) text, Tx(394641), then the Tx(207922) text again, in that order.
    ''' </summary>
    Private Sub PDFPermissionsToolStripMenuItem_Click(sender As Object, e As EventArgs)
        Dim table As String = Tx(393189)
        Dim field As String = Tx(394641)
        RichTextBoxB.Paste(table & Tx(207922) & field & Tx(207922))
    End Sub

    ''' <summary>
    ''' Same Tag-plus-suffix insert as the variable items above.
    ''' </summary>
    Private Sub ExternalBatchStatusYESToolStripMenuItem_Click(sender As Object, e As EventArgs)

        RichTextBoxB.Paste(CType(sender, ToolStripMenuItem).Tag & Tx(207922))
    End Sub

    Private Sub ShowExternalBatchStatusNOToolStripMenuItem_Click(sender As Object, e As EventArgs)

        RichTextBoxB.Paste(CType(sender, ToolStripMenuItem).Tag & Tx(207922))
    End Sub

    ''' <summary>
    ''' Same pattern; the pasted text comes entirely from this item's Tag plus the Tx(207922) text.
    ''' </summary>
    Private Sub IfGoodRunTriggerThisBatchToolStripMenuItem_Click(sender As Object, e As EventArgs)

        RichTextBoxB.Paste(CType(sender, ToolStripMenuItem).Tag & Tx(207922))
    End Sub
End Class
