' A user control that collects a from/thru range for one report parameter. Each side has a text
' box filled from the shared frmParamListvalues pick-list dialog, and a combo box filled by
' LoadCBOFromArrayList. chkInclude turns all six inputs on or off together. Choosing a combo item
' puts an ErrorProvider message on its text box. Load copies existing text into the combos, and
' both Load and chkInclude clear and then rerun every validator.
Imports System.Windows.Forms
Imports DevComponents.DotNetBar.Validator
Public Class ctrlParmStringRange
    ''' <summary>
    ''' Read on each button click: True lets the dialog select several values (MultiExtended), False
    ''' allows only one.
    ''' </summary>
    Public bAllowMultiple As Boolean = True
    ''' <summary>
    ''' Passed with myParameterArrayList to LoadParamListValues to pick which values the dialog
    ''' lists.
    ''' </summary>
    Public intParameterID As Integer

    Private Sub cmdFrom_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdFrom.Click

        ' The dialog is one shared form, so its current picks are reset from txtFrom before the
        ' list is loaded on every click.
        frmParamListvalues.ListValuesAlreadySelected = gfGetListValuesAlreadySelected(txtFrom)
        frmParamListvalues.LoadParamListValues(myParameterArrayList, intParameterID)

        If bAllowMultiple Then

            frmParamListvalues.lstListValues.SelectionMode = SelectionMode.MultiExtended
        Else
            frmParamListvalues.lstListValues.SelectionMode = SelectionMode.One
        End If
        Dim eDialogResult As DialogResult = frmParamListvalues.ShowDialog
        ' Text is written back only when ListValuesFormatted is non-empty and DoNotSendValues is
        ' False, otherwise txtFrom keeps its old text; the dialog result itself plays no part.
        If (frmParamListvalues.ListValuesFormatted <> "" And frmParamListvalues.DoNotSendValues = False) Then
            If frmParamListvalues.ListValuesFormatted <> vbNullString Then
                txtFrom.Text = gsExcludeNonNumericCharacters(frmParamListvalues.ListValuesFormatted)
            End If
        End If
    End Sub

    Private Sub cmdThru_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdThru.Click
        ' Same sequence as cmdFrom_Click, but reading from and writing to txtTo.
        frmParamListvalues.ListValuesAlreadySelected = gfGetListValuesAlreadySelected(txtTo)
        frmParamListvalues.LoadParamListValues(myParameterArrayList, intParameterID)

        If bAllowMultiple Then

            frmParamListvalues.lstListValues.SelectionMode = SelectionMode.MultiExtended

        Else
            frmParamListvalues.lstListValues.SelectionMode = SelectionMode.One
        End If
        Dim eDialogResult As DialogResult = frmParamListvalues.ShowDialog
        If (frmParamListvalues.ListValuesFormatted <> "" And frmParamListvalues.DoNotSendValues = False) Then
            If frmParamListvalues.ListValuesFormatted <> vbNullString Then
                txtTo.Text = gsExcludeNonNumericCharacters(frmParamListvalues.ListValuesFormatted)
            End If
        End If
    End Sub


    Private Sub chkInclude_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkInclude.CheckedChanged
        ' Both sides are toggled together, so a range is never half-enabled.
        If chkInclude.Checked = True Then
            txtFrom.Enabled = True
            cboFrom.Enabled = True
            cmdFrom.Enabled = True
            txtTo.Enabled = True
            cboThru.Enabled = True
            cmdThru.Enabled = True
        Else
            txtFrom.Enabled = False
            cboFrom.Enabled = False
            cmdFrom.Enabled = False
            txtTo.Enabled = False
            cboThru.Enabled = False
            cmdThru.Enabled = False
        End If

        ' Clearing before validating all means that the messages shown afterwards match the new
        ' enabled state.
        Validator_Clear(Me, Me, Nothing)
        Validator_ValidateAll(Me, Me, Nothing)

    End Sub

    Private Sub ctrlParmStringRange_ControlAdded(ByVal sender As Object, ByVal e As System.Windows.Forms.ControlEventArgs) Handles Me.ControlAdded

        ' Runs each time a child control is added.
        Validator_Reset(Me, Me, Nothing)

    End Sub

    Public Sub LoadCBOFromArrayList(ByVal aArrayList As ArrayList)
        ' Every item goes to both combos in the same order, so their indexes match; an empty list
        ' adds nothing.
        For i As Integer = 0 To aArrayList.Count - 1 Step 1
            Me.cboFrom.Items.Add(aArrayList(i).ToString())
            Me.cboThru.Items.Add(aArrayList(i).ToString())
        Next
    End Sub

    Private Sub cboFrom_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cboFrom.KeyPress

        ' Replacing the key with ChrW(0) stops typing into the combo before gbSendKeyTabNow is
        ' called.
        e.KeyChar = ChrW(0)
        gbSendKeyTabNow()
    End Sub


    Private Sub cboFrom_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboFrom.SelectedIndexChanged

        ' A non-empty result disables txtFrom and shows rmsg_89035 with that result as parameter
        ' 1; an empty result clears the message.
        If gsExcludeNonNumericCharacters(cboFrom.Text) <> "" Then
            Me.txtFrom.Enabled = False
            Me.ErrorProvider1.SetError(Me.txtFrom, gsInsertParameter(rmsg_89035, gsExcludeNonNumericCharacters(cboFrom.Text), 1))
        Else
            Me.ErrorProvider1.SetError(Me.txtFrom, "")
        End If
    End Sub

    Private Sub cboThru_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cboThru.KeyPress
        e.KeyChar = ChrW(0)
        gbSendKeyTabNow()

    End Sub

    Private Sub cboThru_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboThru.SelectedIndexChanged
        ' Same rule as cboFrom, applied to txtTo.
        If gsExcludeNonNumericCharacters(cboThru.Text) <> "" Then
            Me.txtTo.Enabled = False
            Me.ErrorProvider1.SetError(Me.txtTo, gsInsertParameter(rmsg_89035, gsExcludeNonNumericCharacters(cboThru.Text), 1))
        Else
            Me.ErrorProvider1.SetError(Me.txtTo, "")
        End If
    End Sub

    Private Sub ctrlParmStringRange_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        ' Combos are filled from text already present, passed through
        ' gfCRPrepareCriteriaStringLine, only when the gsExcludeNonNumericCharacters check is
        ' non-empty.
        If gsExcludeNonNumericCharacters(Me.txtFrom.Text) <> "" Then
            Me.cboFrom.Text = gfCRPrepareCriteriaStringLine(Me.txtFrom.Text)
        End If
        If gsExcludeNonNumericCharacters(Me.txtTo.Text) <> "" Then
            Me.cboThru.Text = gfCRPrepareCriteriaStringLine(Me.txtTo.Text)
        End If


        ' Validation runs after the combos are set, so it sees the loaded values.
        Validator_Clear(Me, Me, Nothing)
        Validator_ValidateAll(Me, Me, Nothing)

    End Sub

   
End Class
