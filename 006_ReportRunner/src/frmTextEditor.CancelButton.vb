' Handles the cancel click by storing "Cancel" in strLastButton, then closing the form.
Partial Public Class frmTextEditor
    Inherits DevComponents.DotNetBar.Office2007Form

    Private Sub JnButtonCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

        ' Set before Close so the value is already in place while the form closes.
        strLastButton = "Cancel"
        Me.Close()
    End Sub

End Class
