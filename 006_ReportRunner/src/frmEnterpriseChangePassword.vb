''' <summary>
''' The Enterprise logon's change-password dialog (frmSplashScreenViewer.vb:157-225): the caller fills the user and
''' the old password and reads the new one; OK marks the dialog's Tag with the change request the caller tests.
''' </summary>
Public Class frmEnterpriseChangePassword
    Inherits Form

    Friend WithEvents TextBoxUserID As TextBox
    Friend WithEvents TextBoxOldPassword As TextBox
    Friend WithEvents TextBoxNewPassword As TextBox
    Friend WithEvents ButtonOK As Button
    Friend WithEvents ButtonCancel As Button

    Public Sub New()
        TextBoxUserID = New TextBox With {.Width = 220}
        TextBoxOldPassword = New TextBox With {.Width = 220, .UseSystemPasswordChar = True}
        TextBoxNewPassword = New TextBox With {.Width = 220, .UseSystemPasswordChar = True}
        ButtonOK = New Button With {.Text = "OK", .DialogResult = DialogResult.OK}
        ButtonCancel = New Button With {.Text = "Cancel", .DialogResult = DialogResult.Cancel}
        ' The two-column layout fills row by row in the order added, so each label sits beside its
        ' box and OK and Cancel share the last row.
        Dim layout As New TableLayoutPanel With {.Dock = DockStyle.Fill, .ColumnCount = 2, .Padding = New Padding(8)}
        layout.Controls.AddRange(New Control() {New Label With {.Text = "User ID", .AutoSize = True}, TextBoxUserID,
                                                New Label With {.Text = "Old password", .AutoSize = True}, TextBoxOldPassword,
                                                New Label With {.Text = "New password", .AutoSize = True}, TextBoxNewPassword,
                                                ButtonOK, ButtonCancel})
        Controls.Add(layout)
        ' Enter triggers OK and Escape triggers Cancel, and each button's DialogResult closes the
        ' dialog.
        AcceptButton = ButtonOK
        CancelButton = ButtonCancel
        FormBorderStyle = FormBorderStyle.FixedDialog
        StartPosition = FormStartPosition.CenterParent
        ClientSize = New Size(340, 140)
        ' Tag starts empty, so closing the window without pressing OK leaves no change request.
        Tag = ""
    End Sub

    Private Sub ButtonOK_Click(sender As Object, e As EventArgs) Handles ButtonOK.Click
        ' The caller can read this Tag once ShowDialog returns, since OK's DialogResult closes the
        ' dialog after this handler.
        Tag = GlobalConstants.BASE_STRING_114086
    End Sub

    Private Sub ButtonCancel_Click(sender As Object, e As EventArgs) Handles ButtonCancel.Click
        ' Clearing Tag here drops a mark left by an earlier OK if the same instance is shown
        ' again.
        Tag = ""
    End Sub

End Class
