' A user control for one string report parameter. The Browse button opens a shared selection
' dialog, pre-selects the entries already typed in the text box, and writes the dialog's formatted
' result back. The include check box turns all three inputs on or off. Picking an entry in the
' combo box locks the text box and stores a DISTINCT query in its Tag. On load, a non-empty Tag is
' parsed back into the combo text. The two public fields are read only when Browse is clicked.
Imports System.Windows.Forms

Public Class ctrlParmString
    Public bAllowMultiple As Boolean = False
    Public intParameterID As Integer

    Private Sub cmdBrowse_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdBrowse.Click
        ' The current text is split on commas and handed to the dialog, so values already entered
        ' show as selected.
        SystemParameter.ListValuesAlreadySelected = CommaDelimitedStringToCollection(Me.txtParm.Text, , ",")
        SystemParameter.LoadListWithSelectedParameters(jnCrystal.myParameterArrayList, intParameterID)

        ' Multiple selection is allowed when the caller permits it or the dialog's burst flag is
        ' set; otherwise the user picks exactly one value.
        If bAllowMultiple = True Or SystemParameter.bIsParameterBurst = True Then
            SystemParameter.lstParameterValues.SelectionMode = SelectionMode.MultiExtended
        Else
            SystemParameter.lstParameterValues.SelectionMode = SelectionMode.One
        End If

        Dim dresult As DialogResult
        dresult = SystemParameter.ShowDialog()

        ' Cancel is detected through the "Cancel" string, not through dresult. An empty result
        ' also leaves the existing text untouched.
        If SystemParameter.ListValuesFormatted <> "Cancel" Then
            If SystemParameter.ListValuesFormatted <> "" Then
                Me.txtParm.Text = Trim(SystemParameter.ListValuesFormatted)
            End If
        End If
    End Sub

    Private Sub chkInclude_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkInclude.CheckedChanged
        If Me.chkInclude.CheckState = CheckState.Unchecked Then
            Me.cboFrom.Enabled = False
            Me.txtParm.Enabled = False
            Me.cmdBrowse.Enabled = False
        Else
            Me.cboFrom.Enabled = True
            Me.txtParm.Enabled = True
            Me.cmdBrowse.Enabled = True
        End If
        ToolTipAssign(Me, Me, Nothing)
    End Sub

    Private Sub ctrlParmString_ControlAdded(ByVal sender As Object, ByVal e As System.Windows.Forms.ControlEventArgs) Handles Me.ControlAdded
        ControlFormatAssign(Me, Me, Nothing)
    End Sub

    Public Sub LoadCBOFromArrayList(ByVal aArrayList As ArrayList)
        Dim i As Integer

        For i = 0 To aArrayList.Count - 1
            Dim intIndex As Integer = Me.cboFrom.Items.Add(CStr(aArrayList(i)))
        Next i
    End Sub

    Private Sub cboFrom_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cboFrom.KeyPress
        ' Replacing the key with ChrW(0) discards typing, and F4 drops the list open, so values
        ' can only be picked from the items.
        e.KeyChar = ChrW(0)
        SendKeys.Send("{F4}")
    End Sub

    Private Sub cboFrom_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboFrom.SelectedIndexChanged
        If Not Trim(Me.cboFrom.Text) = "" Then
            Me.txtParm.Enabled = False
            ' For example, choosing Region stores SELECT DISTINCT `Region` FROM `ParameterSource`,
            ' with backticks quoting both names.
            Me.txtParm.Tag = [String].Format("SELECT DISTINCT `{0}` FROM `{1}`", Me.cboFrom.Text, "ParameterSource")
        Else
            ' Clearing the source re-enables typing only while the include box is not unchecked.
            Me.txtParm.Enabled = (Me.chkInclude.CheckState <> CheckState.Unchecked)
            Me.txtParm.Tag = ""
        End If
    End Sub

    Private Sub ctrlParmString_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' A Tag set before loading restores the matching combo text.
        If Not CStr(Me.txtParm.Tag) = "" Then
            cboFrom.Text = ParseFieldFromScript(CStr(Me.txtParm.Tag))
        End If
        ToolTipAssign(Me, Me, Nothing)
    End Sub
End Class
