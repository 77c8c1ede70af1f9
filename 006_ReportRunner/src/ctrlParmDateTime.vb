''' <summary>
''' Edits one date-time report parameter: the checkbox enables or disables the combo box, time
''' picker and date picker together, and picking a named entry from the combo box sets the date
''' through GetSpecialDayFromDate while locking the date picker. Toggling, typing, adding child
''' controls and loading each report a change through SetChangesMade.
''' </summary>
Public Class ctrlParmDateTime

#Region "Class Variables..."

    Public intParameterID As Integer

#End Region

    Private Sub chkInclude_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkInclude.CheckedChanged

        ' An unchecked box compares equal to zero, so clearing it disables all three inputs.
        If chkInclude.Checked = 0 Then
            cboFrom.Enabled = False
            TimeFrom.Enabled = False
            dtFrom.Enabled = False
        Else
            cboFrom.Enabled = True
            TimeFrom.Enabled = True
            dtFrom.Enabled = True
        End If

        SetChangesMade(Me, Nothing)

    End Sub

    Private Sub ctrlParmDateTime_ControlAdded(ByVal sender As Object, ByVal e As System.Windows.Forms.ControlEventArgs) Handles Me.ControlAdded

        SetChangesMade(Me, Nothing)

    End Sub

    Sub LoadCBOFromArrayList(ByVal aArrayList As ArrayList)

        Dim intIndex As Integer
        For intIndex = 0 To aArrayList.Count - 1 Step 1
            cboFrom.Items.Add(CStr(aArrayList.Item(intIndex)))
        Next
    End Sub

    Private Sub cboFrom_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cboFrom.KeyPress

        ' Replacing the key with a null character discards typing, so entries can come only from
        ' the loaded list.
        e.KeyChar = ChrW(0)

        SetChangesMade(Me, Nothing)

    End Sub

    Private Sub cboFrom_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboFrom.SelectedIndexChanged

        If Not Trim(cboFrom.SelectedItem) = "" Then
            TimeFrom.Enabled = True
            dtFrom.Enabled = False
            ' A non-blank choice fixes the date from its name, leaving only the time editable.
            dtFrom.Value = GetSpecialDayFromDate(CStr(cboFrom.SelectedItem))
        Else
            dtFrom.Text = ""
        End If

    End Sub

    Private Sub ctrlParmDateTime_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        If Not Trim(dtFrom.Value) = "" Then
            ' Starts the time picker from the date picker's value so both show the same moment.
            TimeFrom.Value = dtFrom.Value
        End If

        SetChangesMade(Me, Nothing)

    End Sub

End Class
