' The error dialog of jnFunctions.jnCustomErrorMessage: what happened and how to fix it, with an OK button.
Friend Class jnNew700FormDialog
    Inherits Form

    Friend WithEvents tbWhatHappened As New TextBox
    Friend WithEvents tbHowToFix As New TextBox
    Friend WithEvents btnOK As New Button

    Public Sub New()
        Me.ClientSize = New Size(480, 260)
        Me.FormBorderStyle = FormBorderStyle.FixedDialog
        Me.StartPosition = FormStartPosition.CenterScreen
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        tbWhatHappened.Multiline = True
        ' Read-only keeps the text selectable and copyable but not editable.
        tbWhatHappened.ReadOnly = True
        tbWhatHappened.SetBounds(12, 12, 456, 100)
        tbHowToFix.Multiline = True
        tbHowToFix.ReadOnly = True
        tbHowToFix.SetBounds(12, 120, 456, 90)
        btnOK.Text = "OK"
        ' Setting DialogResult lets an OK click close the dialog and return OK from ShowDialog
        ' without any click handler.
        btnOK.DialogResult = DialogResult.OK
        btnOK.SetBounds(393, 222, 75, 26)
        ' Enter presses OK even while focus is in a text box, because neither multiline box
        ' accepts Return.
        Me.AcceptButton = btnOK
        Me.Controls.AddRange(New Control() {tbWhatHappened, tbHowToFix, btnOK})
    End Sub
End Class
