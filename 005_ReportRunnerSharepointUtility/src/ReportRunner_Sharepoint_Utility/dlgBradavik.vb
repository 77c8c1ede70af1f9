Imports System.IO

Namespace ReportRunner_Sharepoint_Utility
' The chooser that the window opens for the token file (dlgBradavik): a path, a Browse button that opens the file
' dialog, OK and Cancel. Caption is the number of its title in the utility's message table, which is not in the
' repo, so the title is that number's stable token.
Public Class dlgBradavik
    Inherits Form

    Friend InitialPath As String = ""
    Friend Caption As Integer = 0
    Friend MultiSelect As Boolean = False
    Friend AddRootFolder As String = ""
    Friend SelectedPath As String = ""

    Friend WithEvents TextBoxPath As New TextBox()
    Friend WithEvents ButtonBrowse As New Button()
    Friend WithEvents ButtonOK As New Button()
    Friend WithEvents ButtonCancel As New Button()

    Public Sub New()
        Me.TextBoxPath.SetBounds(12, 14, 420, 22)
        Me.ButtonBrowse.SetBounds(440, 12, 80, 26)
        Me.ButtonBrowse.Text = "Browse..."
        Me.ButtonOK.SetBounds(360, 50, 75, 26)
        Me.ButtonOK.Text = "OK"
        Me.ButtonOK.DialogResult = DialogResult.OK
        Me.ButtonCancel.SetBounds(445, 50, 75, 26)
        Me.ButtonCancel.Text = "Cancel"
        Me.ButtonCancel.DialogResult = DialogResult.Cancel
        Me.Controls.AddRange(New Control() {Me.TextBoxPath, Me.ButtonBrowse, Me.ButtonOK, Me.ButtonCancel})
        Me.AcceptButton = Me.ButtonOK
        Me.CancelButton = Me.ButtonCancel
        Me.ClientSize = New Size(532, 88)
        Me.FormBorderStyle = FormBorderStyle.FixedDialog
        Me.StartPosition = FormStartPosition.CenterParent
        Me.MinimizeBox = False
        Me.MaximizeBox = False
    End Sub

    Public Shadows Function ShowDialog() As DialogResult
        Me.Text = "s" & Caption.ToString()
        Me.TextBoxPath.Text = InitialPath
        Dim result As DialogResult = MyBase.ShowDialog()
        SelectedPath = If(result = DialogResult.OK, Trim(Me.TextBoxPath.Text), "")
        Return result
    End Function

    Private Sub ButtonBrowse_Click(sender As Object, e As EventArgs) Handles ButtonBrowse.Click
        Using dialog As New OpenFileDialog()
            dialog.Multiselect = MultiSelect
            If Directory.Exists(Me.TextBoxPath.Text) Then dialog.InitialDirectory = Me.TextBoxPath.Text
            If dialog.ShowDialog(Me) = DialogResult.OK Then Me.TextBoxPath.Text = dialog.FileName
        End Using
    End Sub

End Class
End Namespace
