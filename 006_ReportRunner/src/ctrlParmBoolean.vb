''' <summary>
''' Checkbox-gated pair of option buttons, where OptYes and OptNo are enabled only while chkInclude
''' is ticked.
''' </summary>
Public Class ctrlParmBoolean
    Public intParameterID As Integer

    Private Sub chkInclude_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkInclude.CheckedChanged
        ' A ticked box enables both buttons.
        If chkInclude.Checked Then
            OptYes.Enabled = True
            OptNo.Enabled = True
        Else
            OptYes.Enabled = False
            OptNo.Enabled = False
        End If
    End Sub
    Private Sub ctrlParmBoolean_ControlAdded(sender As Object, e As ControlEventArgs) Handles Me.ControlAdded
        ' Reapplies the handler each time a child control is added, so the buttons match the
        ' checkbox's current state.
        chkInclude_CheckedChanged(Me, Nothing)
    End Sub
End Class
