''' <summary>
''' Date-parameter input where a checkbox enables a preset list and a date picker, and choosing a
''' preset locks the picker to a date computed from that preset and the current time.
''' </summary>
Public Class ctrlParmDate
    Public intParameterID As Integer

    Private Sub chkInclude_CheckedChanged(sender As Object, e As EventArgs) Handles chkInclude.CheckedChanged

        If chkInclude.Checked = False Then

            cboFrom.Enabled = False
            dtFrom.Enabled = False

        Else
            cboFrom.Enabled = True
            dtFrom.Enabled = True
        End If

        ' Runs last so that a selected preset disables the picker again after it was enabled
        ' above.
        cboFrom_SelectedIndexChanged(Me, Nothing)
    End Sub


    Private Sub ctrlParmDate_ControlAdded(sender As Object, e As ControlEventArgs) Handles Me.ControlAdded
        chkInclude_CheckedChanged(Me, Nothing)
    End Sub

    Public Sub LoadCBOFromArrayList(ByVal aArrayList As ArrayList)
        Dim LoopCounter As Integer


        ' Step 2 adds only the even-index entries, so a six-item list gives items 0, 2 and 4.
        For LoopCounter = 0 To aArrayList.Count - 1 Step 2

            Me.cboFrom.Items.Add(CStr(aArrayList.Item(LoopCounter)))
        Next

    End Sub

    Private Sub cboFrom_KeyPress(sender As Object, e As KeyPressEventArgs) Handles cboFrom.KeyPress
        ' Clearing KeyChar discards the keystroke, so the text changes only by picking from the
        ' list.
        e.KeyChar = Chr(0)
        MessageBox.Show("Please select a value from the list.")
    End Sub

    Private Sub cboFrom_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboFrom.SelectedIndexChanged

        If Trim(cboFrom.Text) <> "" Then
            dtFrom.Enabled = False
            dtFrom.Value = FX.CalculateDate(cboFrom.Text, Now)
        Else
            dtFrom.Text = ""
        End If

    End Sub

    Private Sub ctrlParmDate_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Appending an empty string lets a Nothing Tag compare as empty and skip the preselection.
        If dtFrom.Tag & "" <> "" Then
            cboFrom.SelectedItem = CStr(dtFrom.Tag)
        End If

        ValidateChildren()
    End Sub
End Class
