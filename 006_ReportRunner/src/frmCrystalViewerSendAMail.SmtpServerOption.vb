' Keeps the sender address and sender name text boxes enabled only while the SMTP-server checkbox
' is checked, and updates both each time that checkbox changes state.
Partial Public Class frmCrystalViewerSendAMail
    Inherits DevComponents.DotNetBar.Office2007Form

    Private Sub CheckBoxUseReportRunnerSMTPServer_CheckedChanged(sender As Object, e As EventArgs) Handles _
        CheckBoxUseReportRunnerSMTPServer.CheckedChanged
        If Me.CheckBoxUseReportRunnerSMTPServer.Checked = True Then
            Me.TextBoxFromAddress.Enabled = True
            Me.TextBoxFromName.Enabled = True
        Else
            Me.TextBoxFromAddress.Enabled = False
            Me.TextBoxFromName.Enabled = False
        End If
    End Sub


End Class
