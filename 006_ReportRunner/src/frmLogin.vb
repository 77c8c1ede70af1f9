''' <summary>
''' Collects a password in a small sign-in form whose public fields a caller can read after it
''' closes: OK records "OK" and the typed text, Cancel records "cancel" and an empty password, and
''' closing any other way leaves both fields empty. Focus is put on the password box on load and on
''' activation, and the help label turns TopMost off while its message box shows.
''' </summary>
Public Class frmLogin
  Public strLastButton As String = ""
  Public strPassword As String = ""
  Private Sub JnButtonOK_Click(sender As Object, e As EventArgs) Handles JnButtonOK.Click
    strLastButton = "OK"
    strPassword = txtPassword.Text
    Me.Close()
  End Sub
  Private Sub JnButtonCancel_Click(sender As Object, e As EventArgs) Handles JnButtonCancel.Click
    strLastButton = "cancel"
    strPassword = ""
    Me.Close()
  End Sub
  Private Sub LabelX1_Click(sender As Object, e As EventArgs) Handles LabelX1.Click
    Me.TopMost = False
    MsgBox("Enter your password and press OK to sign in.", MsgBoxStyle.Information, "Report Runner Signin")
    Me.TopMost = True
  End Sub
  Private Sub frmLogin_Activated(sender As Object, e As EventArgs) Handles Me.Activated
    txtPassword.Focus()
  End Sub
  Private Sub frmLogin_Load(sender As Object, e As EventArgs) Handles Me.Load
    Dim blnFocused = Me.Focused
    blnFocused = txtPassword.Focus()
  End Sub
End Class
