''' <summary>
''' Clicking JnButtonCancel disables SuperValidator1 and then closes the form.
''' </summary>
Public Class frmErrorMessageBox

    Private Sub JnButtonCancel_Click(sender As System.Object, e As System.EventArgs) Handles JnButtonCancel.Click
        Me.SuperValidator1.Enabled = False
        Me.Close()
    End Sub

End Class
