' Menu click handlers that paste fixed snippets into TextBoxFileContents at the caret, replacing
' any selected text. Most handlers build the snippet from the clicked item's string form followed
' by resource string 207922, so the menu caption itself becomes the inserted text. A few insert
' resource strings alone, or wrap the caption between two resource strings. The handlers keep no
' state of their own and depend on no call order; beyond the text box, the only shared state
' touched is bNeedToSaveTextEditorFileAfterChanges, which the TextChanged handler sets.
Imports System.Runtime.CompilerServices
Imports System.Data.SqlClient.SqlConnection
Imports DevComponents.DotNetBar
Imports Singletons

Partial Public Class frmTextEditor
    Inherits Office2007Form

    ''' <summary>
    ''' Assigning SelectedText replaces the current selection, or inserts at the caret when nothing
    ''' is selected. Convert.ToString(sender) gives the sender's string form, which for a
    ''' ToolStripMenuItem is its Text, so renaming the menu caption changes what gets inserted.
    ''' </summary>
    Private Sub JnUser22ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.TextBoxFileContents.SelectedText = Convert.ToString(sender) & StringResources.GetString(207922)
    End Sub

    ''' <summary>
    ''' Same caption-plus-suffix insert as the handler above; only the sender differs, so the
    ''' clicked item's caption decides the output.
    ''' </summary>
    Private Sub JnUser23ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.TextBoxFileContents.SelectedText = Convert.ToString(sender) & StringResources.GetString(207922)
    End Sub

    Private Sub JnUser24ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.TextBoxFileContents.SelectedText = Convert.ToString(sender) & StringResources.GetString(207922)
    End Sub

    Private Sub JnUser25ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.TextBoxFileContents.SelectedText = Convert.ToString(sender) & StringResources.GetString(207922)
    End Sub

    Private Sub JnUser26ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.TextBoxFileContents.SelectedText = Convert.ToString(sender) & StringResources.GetString(207922)
    End Sub

    Private Sub JnUser27ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.TextBoxFileContents.SelectedText = Convert.ToString(sender) & StringResources.GetString(207922)
    End Sub

    Private Sub JnUser28ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.TextBoxFileContents.SelectedText = Convert.ToString(sender) & StringResources.GetString(207922)
    End Sub

    Private Sub JnUser29ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.TextBoxFileContents.SelectedText = Convert.ToString(sender) & StringResources.GetString(207922)
    End Sub

    ''' <summary>
    ''' Like the preceding JnUser handlers; a change to the suffix resource 207922 affects every
    ''' handler that uses it, not just this group.
    ''' </summary>
    Private Sub JnUser30ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.TextBoxFileContents.SelectedText = Convert.ToString(sender) & StringResources.GetString(207922)
    End Sub

    '-----------------------------------------------------------------------------------------------------------------------------------------

    Private Sub MakeJNUserXVarsGlobalInThisBatchYESToolStripMenuItem18_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' The caption sits between two different resource strings, 400259 before and 179623 after,
        ' instead of the usual single 207922 suffix.
        Me.TextBoxFileContents.SelectedText = StringResources.GetString(400259) & Convert.ToString(sender) & StringResources.GetString(179623)
    End Sub


    '-----------------------------------------------------------------------------------------------------------------------------------------
    '-----------------------------------------------------------------------------------------------------------------------------------------

    Private Sub ToolStripMenuItemBurstTabsYes_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Ignores the sender and inserts resource string 400613 alone, so the inserted text stays
        ' the same whatever the menu caption says.
        Me.TextBoxFileContents.SelectedText = StringResources.GetString(400613)
    End Sub

    Private Sub AutoFilterAllColumnsToolStripMenuItem18_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Caption followed by 207922, the same pattern as the JnUser handlers.
        Me.TextBoxFileContents.SelectedText = Convert.ToString(sender) & StringResources.GetString(207922)
    End Sub

    Private Sub SaveXLSAsXLSXToolStripMenuItem18_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Resource string 400646 is placed before the caption, and the usual 207922 suffix follows
        ' it.
        Me.TextBoxFileContents.SelectedText = StringResources.GetString(400646) & Convert.ToString(sender) & StringResources.GetString(207922)
    End Sub

    '-----------------------------------------------------------------------------------------------------------------------------------------
    '-----------------------------------------------------------------------------------------------------------------------------------------

    Private Sub ThrottleBatchJobsSecondsToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Inserts resource string 400830 alone; the menu caption is not used.
        Me.TextBoxFileContents.SelectedText = StringResources.GetString(400830)
    End Sub

    Private Sub PDFCallExternalProcessToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' The CommonApplicationData path is looked up at click time, so the inserted text depends
        ' on the machine and account running the editor. On Windows this path is usually the
        ' machine-wide ProgramData folder.
        Me.TextBoxFileContents.SelectedText = StringResources.GetString(400887) & Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData) & StringResources.GetString(401305)
    End Sub

    Private Sub PDFCallExternalProcessParametersToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Caption plus 207922, the same as the other caption-based handlers.
        Me.TextBoxFileContents.SelectedText = Convert.ToString(sender) & StringResources.GetString(207922)
    End Sub

    Private Sub ToolStripMenuItemOverrideMailID_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' The four mail-override handlers here and below all use the caption-plus-207922 pattern.
        ' Only the captions of their menu items tell them apart.
        Me.TextBoxFileContents.SelectedText = Convert.ToString(sender) & StringResources.GetString(207922)
    End Sub

    Private Sub ToolStripMenuItemOverrideMailPassword_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.TextBoxFileContents.SelectedText = Convert.ToString(sender) & StringResources.GetString(207922)
    End Sub

    Private Sub ToolStripMenuItemOverrideMailServer_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.TextBoxFileContents.SelectedText = Convert.ToString(sender) & StringResources.GetString(207922)
    End Sub

    Private Sub ToolStripMenuItemOverrideMailPort_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.TextBoxFileContents.SelectedText = Convert.ToString(sender) & StringResources.GetString(207922)
    End Sub

    ''' <summary>
    ''' Each time this handler runs, it marks the editor as having unsaved changes. Edits made by
    ''' the insert handlers above count too, because assigning SelectedText changes the text.
    ''' </summary>
    Private Sub TextBoxFileContents_TextChanged(sender As Object, e As EventArgs)
        ' Only ever set to True here; this file never resets it to False.
        bNeedToSaveTextEditorFileAfterChanges = True
    End Sub

End Class
