' Builds numeric and currency parameter input controls from one gSeparator-delimited definition
' string, pre-fills them with a saved value and places them on the custom or normal panel of
' frmMain.objUserControlPanel. Each builder reads the parameter ID, caption and two visibility
' fields at fixed positions, which start one field later for currency and four later for ranges
' than for a single number. The two visibility fields are wrapped into a marker string stored in
' Tag, and the caller supplies the vertical position.
Partial Module jnCrystal
    Private Sub BuildParmTypeNUMBER(ByVal strStringIn As String, ByVal strPanelName As String, ByVal intLocation As Integer, ByVal strCurrentParameterValue As String, ByVal bCurrentParameterSelected As Boolean) 'adds control created from string passed in - ctrlParmString
        ' Integer.Parse throws if field 2 is not a whole number, so a malformed definition stops
        ' the build before any control exists.
        Dim intParameterID As Integer = Integer.Parse(strStringIn.Split(gSeparator)(2))
        ' With fields 4 and 6 equal to "Y" and "N", the joined Tag reads "{[|],{[^|]%Parameter
        ' OnlyY[|],{[^|]%Print OnlyN[|]}".
        Dim strArgs() As String = {"{[|],{[^|]%Parameter Only", strStringIn.Split(gSeparator)(4), "[|],{[^|]%Print Only", strStringIn.Split(gSeparator)(6), "[|]}"}
        Dim strPrintVisibility As String = String.Concat(strArgs)
        Dim oParm As New ctrlParmString
        oParm.Location = New Point(161, intLocation)
        oParm.Text = strStringIn.Split(gSeparator)(5)
        oParm.intParameterID = intParameterID
        oParm.Tag = strPrintVisibility
        ' CBool("True") evaluates to True, so this box accepts numbers only.
        oParm.bNumericOnly = CBool("True")

        If bCurrentParameterSelected = True Then oParm.chkParameter.Checked = True

        ' The test runs on the untrimmed value, so " =x" takes the AppendText branch, though both
        ' branches leave the trimmed value in the box.
        If Left(strCurrentParameterValue, 1) = "=" Then
            oParm.txtValue.Text = Trim(strCurrentParameterValue)
        Else
            oParm.txtValue.AppendText(Trim(strCurrentParameterValue))
        End If

        ' Any panel name other than exactly "pnlCustomParams" sends the control to the normal
        ' panel.
        If strPanelName = "pnlCustomParams" Then
            frmMain.objUserControlPanel.pnlCustomParams.Controls.Add(oParm)
        Else
            frmMain.objUserControlPanel.pnlNormalParams.Controls.Add(oParm)
        End If

        ' This clears only the local reference; the panel's Controls collection still holds the
        ' control.
        oParm = Nothing

    End Sub

    Private Sub BuildParmTypeNUMBERRANGE(ByVal strStringIn As String, ByVal strPanelName As String, ByVal intLocation As Integer, ByVal strCurrentParameterValue As String, ByVal bCurrentParameterSelected As Boolean) 'adds control created from string passed in - ctrlParmStringRange
        ' Range definitions keep their ID, caption and visibility fields at positions 6 to 10,
        ' four later than a single number.
        Dim parameterID As Integer = Integer.Parse(strStringIn.Split(gSeparator)(6))
        Dim arguments() As String = {"{[|],{[^|]%Parameter Only", strStringIn.Split(gSeparator)(8), "[|],{[^|]%Print Only", strStringIn.Split(gSeparator)(10), "[|]}"}
        Dim printVisibility As String = String.Concat(arguments)
        Dim objRangeCtrl As New ctrlParmStringRange
        ' A range control here holds one start and one end value, not a list.
        objRangeCtrl.bAllowMultiple = False
        objRangeCtrl.Location = New Point(21, intLocation)
        objRangeCtrl.Text = strStringIn.Split(gSeparator)(7)
        objRangeCtrl.intParameterID = parameterID
        objRangeCtrl.Tag = printVisibility
        objRangeCtrl.bNumericOnly = CBool("True")

        If bCurrentParameterSelected = True Then objRangeCtrl.chkParameter.Checked = True

        ' The value must contain " to ", as in "1 to 10" giving start "1" and end "10". Without
        ' it, the end value is left empty.
        If Left(Split(Trim(strCurrentParameterValue), " to ")(0), 1) = "=" Then
            objRangeCtrl.txtStartValue.Text = Split(Trim(strCurrentParameterValue), " to ")(0)
        Else
            objRangeCtrl.txtStartValue.AppendText(Split(Trim(strCurrentParameterValue), " to ")(0))
        End If

        ' Only the first two pieces are used, so "1 to 5 to 9" fills start "1" and end "5".
        If UBound(Split(Trim(strCurrentParameterValue), " to ")) >= 1 Then
            If Left(Split(Trim(strCurrentParameterValue), " to ")(1), 1) = "=" Then
                objRangeCtrl.txtEndValue.Text = Split(Trim(strCurrentParameterValue), " to ")(1)
            Else
                objRangeCtrl.txtEndValue.AppendText(Split(Trim(strCurrentParameterValue), " to ")(1))
            End If
        End If

        If strPanelName = "pnlCustomParams" Then
            frmMain.objUserControlPanel.pnlCustomParams.Controls.Add(objRangeCtrl)
        Else
            frmMain.objUserControlPanel.pnlNormalParams.Controls.Add(objRangeCtrl)
        End If

        objRangeCtrl = Nothing

    End Sub
    Private Sub BuildParmTypeCURRENCY(ByVal strStringIn As String, ByVal strPanelName As String, ByVal intLocation As Integer, ByVal strCurrentParameterValue As String, ByVal bCurrentParameterSelected As Boolean) 'adds control created from string passed in | ctrlParmString
        ' With no Integer.Parse, field 3 goes through VB's implicit String-to-Integer conversion,
        ' which still throws on non-numeric text.
        Dim intParameterID As Integer = strStringIn.Split(gSeparator)(3)
        Dim strArgs() As String = {"{[|],{[^|]%Parameter Only", strStringIn.Split(gSeparator)(5), "[|],{[^|]%Print Only", strStringIn.Split(gSeparator)(7), "[|]}"}
        Dim strPrintVisibility As String = String.Concat(strArgs)
        Dim oParm As New ctrlParmString
        oParm.Location = New Point(161, intLocation)
        oParm.Text = strStringIn.Split(gSeparator)(6)
        oParm.intParameterID = intParameterID
        ' Unlike the number builder, bNumericOnly is not set here, so the control's own default
        ' applies.
        oParm.Tag = strPrintVisibility

        If bCurrentParameterSelected = True Then oParm.chkParameter.Checked = True

        If Left(strCurrentParameterValue, 1) = "=" Then
            oParm.txtValue.Text = Trim(strCurrentParameterValue)
        Else
            oParm.txtValue.AppendText(Trim(strCurrentParameterValue))
        End If

        If strPanelName = "pnlCustomParams" Then
            frmMain.objUserControlPanel.pnlCustomParams.Controls.Add(oParm)
        Else
            frmMain.objUserControlPanel.pnlNormalParams.Controls.Add(oParm)
        End If

        oParm = Nothing

    End Sub

End Module
