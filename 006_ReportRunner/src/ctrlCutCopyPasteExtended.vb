''' <summary>
''' Sends each edit-menu click to the matching operation on whichever TextBox has focus, and manages
''' whether the Paste item is shown: Cut and Copy always reveal it, while pressing the mouse on Undo
''' shows or hides it depending on CanUndo.
''' </summary>
Public Class ctrlCutCopyPasteExtended

    Private Sub UndoToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles UndoToolStripMenuItem.Click
        ' Each handler casts the focused control to TextBox, so a TextBox is expected to hold
        ' focus; a Nothing focus passes through as Nothing, while any other control type makes the
        ' cast throw.
        Undo(CType(Me.ActiveControl, TextBox))
    End Sub

    Private Sub CopyToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CopyToolStripMenuItem.Click
        Copy(CType(Me.ActiveControl, TextBox))
        PasteToolStripMenuItem.Visible = True
    End Sub

    Private Sub CutToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CutToolStripMenuItem.Click
        Cut(CType(Me.ActiveControl, TextBox))
        PasteToolStripMenuItem.Visible = True
    End Sub

    Private Sub PasteToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PasteToolStripMenuItem.Click
        Paste(CType(Me.ActiveControl, TextBox))
    End Sub

    Private Sub SelectAllToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SelectAllToolStripMenuItem.Click
        SelectAll(CType(Me.ActiveControl, TextBox))
    End Sub

    Private Sub DeleteToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DeleteToolStripMenuItem.Click
        Delete(CType(Me.ActiveControl, TextBox))
    End Sub

    Private Sub UndoToolStripMenuItem_MouseDown(sender As Object, e As MouseEventArgs) Handles UndoToolStripMenuItem.MouseDown
        ' MouseDown fires before Click, so Paste visibility is settled by CanUndo before the Undo
        ' click runs.
        If CanUndo() Then
            PasteToolStripMenuItem.Visible = True
        Else
            PasteToolStripMenuItem.Visible = False
        End If
    End Sub
End Class
