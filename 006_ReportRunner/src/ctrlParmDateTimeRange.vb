' Provides a report-parameter control for choosing a date-time range, with a From and a Thru combo
' box, each paired with a date picker and a time picker, plus an include checkbox. The checkbox
' enables or disables all six inputs. After any toggle, the selection handlers re-run so the date
' and time pickers follow the current combo text. Each date picker's Tag is read at load as a
' preset combo index, then rewritten by the selection handlers.
Imports CrystalDecisions.CrystalReports.Engine
Public Class ctrlParmDateTimeRange
    Public intParameterID As Integer

    Private Sub chkInclude_CheckedChanged(sender As Object, e As EventArgs) Handles chkInclude.CheckedChanged
        If chkInclude.CheckState = CheckState.Unchecked Then
            cboFrom.Enabled = False
            dtFrom.Enabled = False
            TimeFrom.Enabled = False
            cboThru.Enabled = False
            dtThru.Enabled = False
            TimeThru.Enabled = False
        Else
            cboFrom.Enabled = True
            dtFrom.Enabled = True
            TimeFrom.Enabled = True
            cboThru.Enabled = True
            dtThru.Enabled = True
            TimeThru.Enabled = True
        End If
        ' Re-running both handlers lets a non-blank combo set its pickers from the checkbox state.
        ' With a blank combo, the pickers keep what was set just above.
        cboFrom_SelectedIndexChanged(Me, Nothing)
        cboThru_SelectedIndexChanged(Me, Nothing)
    End Sub

    Private Sub ctrlParmDateTimeRange_ControlAdded(sender As Object, e As System.Windows.Forms.ControlEventArgs) Handles Me.ControlAdded
        ' ControlAdded fires for each child control added, so the checkbox state is re-applied
        ' every time.
        chkInclude_CheckedChanged(Me, Nothing)
    End Sub

    Public Sub LoadCBOFromArrayList(aArrayList As ArrayList)
        Dim i As Integer = 0
        ' An empty list gives -1 here, so the loop body never runs.
        Dim intCount As Integer = aArrayList.Count - 1

        i = 0
        While i <= intCount
            ' Both combos receive the same items in the same order, so an index refers to the same
            ' entry in each.
            Dim intPosition As Integer = cboFrom.Items.Add(CStr(aArrayList(i)))
            Dim p As Integer = cboThru.Items.Add(CStr(aArrayList(i)))
            i += 1
        End While
    End Sub

    Private Sub cboFrom_KeyPress(sender As Object, e As KeyPressEventArgs) Handles cboFrom.KeyPress
        ' Replacing the key with ChrW(0) discards typed input, so a value can only be picked from
        ' the list. Each keystroke is logged.
        e.KeyChar = ChrW(0)
        modGeneral.WriteToLogFileNewLineExtra("KeyPress")
    End Sub

    Private Sub cboFrom_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboFrom.SelectedIndexChanged
        If Trim(cboFrom.Text) <> "" Then
            dtFrom.Enabled = chkInclude.Checked
            TimeFrom.Enabled = chkInclude.Checked
            ' The Tag now holds a message built from the combo text. A blank combo clears it
            ' instead.
            dtFrom.Tag = "" & cboFrom.Text & " must be filled '''??? NOT TRANSLATABLE"

            Exit Sub
        End If
        dtFrom.Tag = ""
    End Sub

    Private Sub cboThru_KeyPress(sender As Object, e As KeyPressEventArgs) Handles cboThru.KeyPress
        e.KeyChar = ChrW(0)
        modGeneral.WriteToLogFileNewLineExtra("KeyPress")
    End Sub

    Private Sub cboThru_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboThru.SelectedIndexChanged
        If Trim(cboThru.Text) <> "" Then
            dtThru.Enabled = chkInclude.Checked
            TimeThru.Enabled = chkInclude.Checked
            dtThru.Tag = "" & cboThru.Text & " must be filled '''??? NOT TRANSLATABLE"

            Exit Sub
        End If
        dtThru.Tag = ""
    End Sub

    Private Sub ctrlParmDateTimeRange_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' A non-empty Tag is parsed as an integer index. For example, a Tag of "2" selects the
        ' third item, which fires the handler that overwrites the Tag.
        If CStr(dtFrom.Tag) <> "" Then
            cboFrom.SelectedIndex = CInt(CStr(dtFrom.Tag))

        End If
        If CStr(dtThru.Tag) <> "" Then
            cboThru.SelectedIndex = CInt(CStr(dtThru.Tag))

        End If
        cboFrom_SelectedIndexChanged(Me, Nothing)
        cboThru_SelectedIndexChanged(Me, Nothing)
    End Sub
End Class
