''' <summary>
''' A text parameter input with an include checkbox and a combo of choices. Browse loads the values
''' for intParameterID from jnCrystal.myParameterArrayList into the shared UIReportParameterUnified
''' dialog, sets its list's selection mode, shows it modally and copies its formatted result into
''' txtParm. The checkbox handler sets the enabled state, then reruns the combo handler, which
''' copies the combo text into txtParm.Tag. Load reads that Tag back to choose the combo index.
''' </summary>
Public Class ctrlParmStringMultiple
    Public bAllowMultiple As Boolean = True
    Public intParameterID As Integer


    Private Sub cmdBrowse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdBrowse.Click
        ' Passes the current text to the dialog through a shared field before its values are
        ' loaded.
        UIReportParameterUnified.ListValuesAlreadySelected = Replace(Me.txtParm.Text, "", "")

        Call UIReportParameterUnified.LoadParameterValues(jnCrystal.myParameterArrayList, intParameterID)

        ' Either flag gives multiple selection; for example, bAllowMultiple False with burst mode
        ' True still gives MultiExtended.
        If bAllowMultiple = True Or UIReportParameterUnified.bIsParameterBurst = True Then
            UIReportParameterUnified.lstReportParameterSelections.SelectionMode = SelectionMode.MultiExtended
        Else
            UIReportParameterUnified.lstReportParameterSelections.SelectionMode = SelectionMode.One
        End If
        Dim r As DialogResult
        ' The result r is never checked, so only ListValuesFormatted decides whether txtParm
        ' changes.
        r = UIReportParameterUnified.ShowDialog()
        If UIReportParameterUnified.ListValuesFormatted <> "" AndAlso UIReportParameterUnified.ListValuesFormatted <> "" Then
            Me.txtParm.Text = Trim(UIReportParameterUnified.ListValuesFormatted)
        End If
    End Sub

    Private Sub chkInclude_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkInclude.CheckedChanged
        If Me.chkInclude.CheckState = CheckState.Unchecked Then
            Me.cboFrom.Enabled = False
            Me.txtParm.Enabled = False
            Me.cmdBrowse.Enabled = False

        Else
            Me.cboFrom.Enabled = True
            Me.txtParm.Enabled = True
            Me.cmdBrowse.Enabled = True
        End If
        ' This runs after the enables above; non-blank cboFrom text enables txtParm only while
        ' chkInclude is checked.
        cboFrom_SelectedIndexChanged(Me, Nothing)
    End Sub

    Private Sub ctrlParmStringMultiple_ControlAdded(ByVal sender As Object, ByVal e As System.Windows.Forms.ControlEventArgs) Handles Me.ControlAdded
        ' Reapplies the enabled state each time a child control is added.
        chkInclude_CheckedChanged(Me, Nothing)
    End Sub


    ''' <summary>
    ''' Items are appended to the existing ones, so a second call adds duplicate entries.
    ''' </summary>
    Public Sub LoadCBOFromArrayList(ByVal aArrayList As ArrayList)
        Dim i As Integer = 0
        For i = 0 To aArrayList.Count - 1
            Me.cboFrom.Items.Add(CStr(aArrayList(i)))
        Next
    End Sub

    Private Sub cboFrom_KeyPress(sender As Object, e As KeyPressEventArgs) Handles cboFrom.KeyPress
        e.KeyChar = Chr(0)
        Call MessageBox.Show("")
    End Sub

    Private Sub cboFrom_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboFrom.SelectedIndexChanged
        If Trim(Me.cboFrom.Text) <> "" Then
            ' Blank combo text leaves txtParm's enabled state as the caller set it.
            Me.txtParm.Enabled = Me.chkInclude.Checked
            Me.txtParm.Tag = "" & Me.cboFrom.Text & ""
        Else
            Me.txtParm.Tag = ""
        End If
    End Sub

    Private Sub ctrlParmStringMultiple_Load(sender As Object, e As EventArgs) Handles Me.Load
        If CStr(Me.txtParm.Tag) <> "" Then
            ' CInt throws unless Tag holds text that converts to an integer.
            Me.cboFrom.SelectedIndex = CInt(CStr(Me.txtParm.Tag))
        End If
        ' Runs after the index is set, so Tag is rebuilt from the combo's current text.
        cboFrom_SelectedIndexChanged(Me, Nothing)
    End Sub

   
End Class
