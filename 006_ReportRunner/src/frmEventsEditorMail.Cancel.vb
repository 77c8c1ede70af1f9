' Cancelling sets the last-button marker, clears the list form's shared rule name, then closes
' this editor.
Partial Public Class frmEventsEditorMail
    Inherits DevComponents.DotNetBar.Office2007Form


    Private Sub JnButtonCancel_Click(sender As Object, e As System.EventArgs)
        strLastButton = cSpace9

        frmEventsListMail.strRuleName = ""
        Me.Close()
    End Sub

End Class
