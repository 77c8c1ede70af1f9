' A date-range filter control where each end comes from a date picker or from a list entry in a
' combo. Choosing an entry fills and locks the matching picker, and the include checkbox locks all
' four inputs at once. After the checkbox changes and on load, the control asks the main form to
' refresh its run-report and clear-filters buttons.
Option Compare Text

Public Class ctrlParmDateRange
    Public intParameterID As Integer


    Private Sub chkInclude_CheckedChanged(sender As Object, e As EventArgs) Handles chkInclude.CheckedChanged
        ' Unchecking re-enables both pickers even when a combo entry has already locked them.
        If chkInclude.Checked = False Then
            Me.dtFrom.Enabled = True
            Me.dtThru.Enabled = True
            Me.cboFrom.Enabled = True
            Me.cboThru.Enabled = True
        Else
            Me.dtFrom.Enabled = False
            Me.dtThru.Enabled = False
            Me.cboFrom.Enabled = False
            Me.cboThru.Enabled = False
        End If

        ' The main form's buttons depend on this control's state, so they are refreshed after
        ' every toggle.
        right_click_menu.frmMainForm.devToggleRunReportButton(Me, Nothing)
        right_click_menu.frmMainForm.MethodToggleClearReportFiltersButton(Me, Nothing)
    End Sub

    Private Sub ctrlParmDateRange_ControlAdded(sender As Object, e As ControlEventArgs) Handles Me.ControlAdded
        frmMainForm.MethodToggleClearReportFiltersButton(Me, Nothing)
    End Sub

    Public Sub LoadCBOFromArrayList(ByVal aArrayList As ArrayList)
        'Load the CBOs from the arraylist
        Dim Counter As Integer = 0
        ' An empty list gives an upper bound of -1, so the loop is skipped. Items are appended
        ' rather than replaced, so calling this twice duplicates entries.
        Dim intEntries As Integer = aArrayList.Count - 1

        For Counter = 0 To intEntries Step 1
            Me.cboFrom.Items.Add(aArrayList.Item(Counter).ToString)
            Me.cboThru.Items.Add(aArrayList.Item(Counter).ToString)
        Next
    End Sub

    Private Sub cboFrom_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cboFrom.KeyPress
        ' Replacing the key with Chr(0) stops typed text from reaching the combo, so only list
        ' selections can set its text.
        e.KeyChar = Chr(0)
        MsgBox("Please select a value from the list.")
    End Sub

    Private Sub cboFrom_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboFrom.SelectedIndexChanged
        ' Each entry's text is turned into a date by FunctionDatereturnDate. Clearing the text
        ' unlocks the picker for manual entry.
        If Me.cboFrom.Text <> "" Then
            Me.dtFrom.Enabled = False
            Me.dtFrom.Value = ctlParmDateSelector1.FunctionDatereturnDate(Me.cboFrom.Text)
        Else
            Me.dtFrom.Enabled = True
        End If

    End Sub

    Private Sub cboThru_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cboThru.KeyPress
        e.KeyChar = Chr(0)
        MsgBox("Please select a value from the list.")
    End Sub

    Private Sub cboThru_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboThru.SelectedIndexChanged
        If Me.cboThru.Text <> "" Then
            Me.dtThru.Enabled = False
            Me.dtThru.Value = ctlParmDateSelector1.FunctionDatereturnDate(Me.cboThru.Text)
        Else
            Me.dtThru.Enabled = True
        End If
    End Sub

    Private Sub ctrlParmDateRange_Load(sender As Object, e As EventArgs) Handles Me.Load
        ' Here the cleaned combo text is assigned directly to the picker Value through implicit
        ' String-to-Date conversion, rather than through FunctionDatereturnDate.
        If General_Form_Controls.My_Replace(Me.cboThru.Text, "") <> "" Then
            Me.dtThru.Value = General_Form_Controls.My_Replace(Me.cboThru.Text, "")
        End If

        If General_Form_Controls.My_Replace(Me.cboFrom.Text, "") <> "" Then
            Me.dtFrom.Value = General_Form_Controls.My_Replace(Me.cboFrom.Text, "")
        End If

        right_click_menu.frmMainForm.devToggleRunReportButton(Me, Nothing)
        right_click_menu.frmMainForm.MethodToggleClearReportFiltersButton(Me, Nothing)
    End Sub


End Class
