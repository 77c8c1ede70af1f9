' Builds the entry controls for three kinds of text report parameter and places each on one of two
' panels of frmMain. Each builder reads a separator-delimited record by position with GetElement
' and gSeparator. It stores the parameter ID and a marked name on the control and sets its Tag
' from the current settings. It then fills the value: the caller's current value is used unless it
' is blank and the use box is checked, in which case the record's default is used.
Imports CrystalDecisions.Shared
Imports CodeFluent.Runtime.Utilities

Partial Module jnCrystal

#Region "Pre Process Parms"
    ''' <summary>
    ''' Text record layout: element 0 is the parameter ID, 1 and 2 are name parts, 3 is the label, 4
    ''' is the use flag and 5 is the default value.
    ''' </summary>
    Private Sub BuildParmTypeTEXT(strStringIn As String, strPanelName As String, intLocation As Integer, strCurrentParameterValue As String, bCurrentParameterSelected As Boolean)

        Dim ParameterID As Integer = ToLong(strStringIn.GetElement(0, gSeparator))
        Dim strParameterData() As String = {"X", strStringIn.GetElement(1, gSeparator), Chr(176), strStringIn.GetElement(2, gSeparator), "X"}
        ' Join without a delimiter uses a space, so name parts "A" and "B" give "X A", then the
        ' Chr(176) character, then "B X", all space-separated.
        Dim strParameterNameTemp = Join(strParameterData)

        Dim c As New ctrlParmString
        c.Location = New System.Drawing.Point(0, intLocation)
        c.lblParm.Text = strStringIn.GetElement(3, gSeparator)
        c.ParameterEditTextBox.Text = strParameterNameTemp

        c.intParameterID = ParameterID

        c.ParameterEditTextBox.AccessibleName = c.lblParm.Text

        c.Tag = GetSettingsValueSafe(GetSettingsSafe().SelectIDString)
        ' The use box is set from the record only when bCurrentParameterSelected is true. Any
        ' element other than "0", even an empty one, checks it.
        If bCurrentParameterSelected Then c.cbParmUse.Checked = strStringIn.GetElement(4, gSeparator) <> "0"
        ' A blank or whitespace-only current value falls back to the record default only while the
        ' box is checked; otherwise the blank value is kept.
        If Trim(strCurrentParameterValue) = "" AndAlso ToBoolean(c.cbParmUse.Checked) = True Then
            c.txtValue.Text = strStringIn.GetElement(5, gSeparator)
        Else
            c.txtValue.Text = strCurrentParameterValue
        End If
        ' Any panel name other than "pnlParameters" sends the control to the schedule parameter
        ' panel.
        If strPanelName = "pnlParameters" Then
            frmMain.pnlParameters.Controls.Add(c)
        Else
            frmMain.pnlSchedParams.Controls.Add(c)
        End If

        c = Nothing
    End Sub
    ''' <summary>
    ''' List records insert an allow-multiple flag at element 3, which moves the label, use flag and
    ''' default to elements 4, 5 and 6.
    ''' </summary>
    Private Sub BuildParmTypeTEXTLIST(strStringIn As String, strPanelName As String, intLocation As Integer, strCurrentParameterValue As String, bCurrentParameterSelected As Boolean)

        Dim ParameterID As Integer = ToLong(strStringIn.GetElement(0, gSeparator))
        Dim strParameterData() As String = {"X", strStringIn.GetElement(1, gSeparator), Chr(176), strStringIn.GetElement(2, gSeparator), "X"}
        Dim strParameterNameTemp = Join(strParameterData)

        Dim c As New ctrlParmString
        c.bAllowMultiple = ToBoolean(strStringIn.GetElement(3, gSeparator))
        c.Location = New System.Drawing.Point(0, intLocation)
        c.lblParm.Text = strStringIn.GetElement(4, gSeparator)
        c.ParameterEditTextBox.Text = strParameterNameTemp

        c.intParameterID = ParameterID

        c.ParameterEditTextBox.AccessibleName = c.lblParm.Text

        c.Tag = GetSettingsValueSafe(GetSettingsSafe().SelectIDString)
        If bCurrentParameterSelected Then c.cbParmUse.Checked = strStringIn.GetElement(5, gSeparator) <> "0"
        If Trim(strCurrentParameterValue) = "" AndAlso ToBoolean(c.cbParmUse.Checked) = True Then
            c.txtValue.Text = strStringIn.GetElement(6, gSeparator)
        Else
            c.txtValue.Text = strCurrentParameterValue
        End If
        If strPanelName = "pnlParameters" Then
            frmMain.pnlParameters.Controls.Add(c)
        Else
            frmMain.pnlSchedParams.Controls.Add(c)
        End If

        c = Nothing
    End Sub
    ''' <summary>
    ''' Range records follow the list layout, with default start and end at elements 6 and 7. The
    ''' current value is itself a separator-delimited start and end pair.
    ''' </summary>
    Private Sub BuildParmTypeTEXTRANGE(strStringIn As String, strPanelName As String, intLocation As Integer, strCurrentParameterValue As String, bCurrentParameterSelected As Boolean)

        Dim ParameterID As Integer = ToLong(strStringIn.GetElement(0, gSeparator))
        Dim strParameterData() As String = {"X", strStringIn.GetElement(1, gSeparator), Chr(176), strStringIn.GetElement(2, gSeparator), "X"}
        Dim strParameterNameTemp = Join(strParameterData)

        Dim c As New ctrlParmStringRange
        c.bAllowMultiple = ToBoolean(strStringIn.GetElement(3, gSeparator))
        c.Location = New System.Drawing.Point(0, intLocation)
        c.lblParm.Text = strStringIn.GetElement(4, gSeparator)
        c.ParameterEditTextBoxStart.Text = strParameterNameTemp

        c.intParameterID = ParameterID

        c.ParameterEditTextBoxStart.AccessibleName = c.lblParm.Text

        c.Tag = GetSettingsValueSafe(GetSettingsSafe().SelectIDString)
        If bCurrentParameterSelected Then c.cbParmUse.Checked = strStringIn.GetElement(5, gSeparator) <> "0"
        If Trim(strCurrentParameterValue.GetElement(0, gSeparator)) = "" AndAlso ToBoolean(c.cbParmUse.Checked) = True Then
            c.txtStart.Text = strStringIn.GetElement(6, gSeparator)
        Else
            c.txtStart.Text = strCurrentParameterValue.GetElement(0, gSeparator)
        End If
        ' Start and end are chosen independently. A checked box with a current value whose start
        ' is "A" and whose end is blank gives txtStart "A" and txtEnd from element 7.
        If Trim(strCurrentParameterValue.GetElement(1, gSeparator)) = "" AndAlso ToBoolean(c.cbParmUse.Checked) = True Then
            c.txtEnd.Text = strStringIn.GetElement(7, gSeparator)
        Else
            c.txtEnd.Text = strCurrentParameterValue.GetElement(1, gSeparator)
        End If
        If strPanelName = "pnlParameters" Then
            frmMain.pnlParameters.Controls.Add(c)
        Else
            frmMain.pnlSchedParams.Controls.Add(c)
        End If

        c = Nothing
    End Sub
#End Region

End Module
