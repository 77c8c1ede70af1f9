' Event handlers for a licensing form that query the licensing history, request an emergency
' license and open proxy settings, each by filling a jnClassKKLicensingManager2030 with a task
' type and string parameters and then calling one of its methods. The history and emergency paths
' dim and disable or hide the form's controls while the call runs, and restore them afterwards.
' Both can end by running ButtonLicenseActivate_Click, which is also where the labels and the
' emergency key box send their clicks. The field oLicensingHISTORY holds the last history result
' for later use.
Imports Report_Runner.Report_Runner_Common_Functions
Imports Newtonsoft.Json
Imports System.Net.Http
Imports System.DirectoryServices.ActiveDirectory


Partial Public Class frmLicensing2030
Inherits DevComponents.DotNetBar.Office2007Form


    Private Sub JnButtonControlShowLicensingHistory_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles JnButtonControlShowLicensingHistory.Click


        EndOfTheLine(Me)

        bRefreshAfterHistoryView = GetSetting(42093, 3, 28812, 0)

        SetForm_Opacity(Me, intOpacity)
        SetControlVisibleStateOfItsContainer(Me, False, 178154)
        SetControlEnabledState(Me, False, 28816)


        Dim bSuperUser As Boolean = IsSuperUser(170227)


        ' A new manager is made on every click, so the shared field only ever holds the latest
        ' history.
        oLicensingHISTORY = New jnClassKKLicensingManager2030

        oLicensingHISTORY._TaskType = 178278
        oLicensingHISTORY._Parm1 = CStr(CByte(GetSpecificContactDataViaTheRRID(Me, 170283)))
        oLicensingHISTORY._Parm2 = CStr(CByte(GetSpecificContactDataViaTheRRID(Me, 170339)))

        Try

            oLicensingHISTORY.RR_GetUserLicensingHistoryAndUserAccounts()

        Catch ex As Exception
            ' On failure the error is reported twice, the form is re-enabled and the cursor
            ' restored. The early Return then skips the grid and the closing EndOfTheLine call.
            ShowErrorMessage(ExceptionMessageString(MakeMessageForRREError(CStr(CByte(GetSpecificContactDataViaTheRRID(Me, 170303))), "", 170320), ex), 170220)

            SetControlEnabledState(Me, True, 28820)

            DisplayExceptionErrorMessage(Me, ExceptionMessageString(MakeMessageForRREError(CStr(CByte(GetSpecificContactDataViaTheRRID(Me, 170303))), "", 170572), ex), False)
            DisplayMessageToUser(Me, 14, glbWaitCursor_Long_Default, True)

            RestoreCursor()
            Return

        End Try

        '..........................................................................................
        SetControlEnabledState(Me, True, 28824)

        ' The grid is shown only when at least one activation came back. An empty list gets a
        ' message instead.
        If oLicensingHISTORY.oRRGetAllActivationsResponseToAppList.Count > 0 Then
            SetForm_Opacity(Me, intOpacity)
            Dim myResult = ShowMyForm(frmMainGenericGrid.DEFAULT_INSTANCE, Me)    'Load and show the log form
            ' The opacity changes again only after ShowMyForm returns.
            SetForm_Opacity(Me, 28832)

            EndOfTheLine(frmMainGenericGrid.DEFAULT_INSTANCE)


            If bRefreshAfterHistoryView Then    '20240126
                ' The form itself is passed as the sender, not the activate button.
                Call ButtonLicenseActivate_Click(Me, New System.EventArgs)
            End If


        Else

            ShowMessage(178341)

        End If


        '..........................................................................................
        '..Restore...
        EndOfTheLine(Me)

        Exit Sub


    End Sub

    Private Sub JnButtonControlRequestAnEmergencyLicense_Click(sender As System.Object, e As System.EventArgs) Handles JnButtonControlRequestAnEmergencyLicense.Click

        Dim sMessage$ = "Click YES to confirm you are requesting an Emergency License to license this computer which will be valid for 35 days."
        Dim sMessage1$ = "Do you agree with the OneAccount End User License Agreement (EULA)?.  The license agreement can be found online and is available by clicking Help >> End User License Agreement."
        Dim sMessage2$ = "Your device will be activated and licensed for 35 days."
        Dim sMessage11$ = "By clicking YES below, you acknowledge that you agree with the following legal binding agreements: "
        Dim sMessage21$ = "OneAccount End User License Agreement"

        ' The upper bound 6 * 2 + 1 = 13 gives 14 slots, indices 0 to 13, and every one is filled
        ' below. Line breaks go in separate slots between the text parts.
        Dim sMessages(6 * 2 + 1) As String
        sMessages(0) = sMessage$ : sMessages(1) = CStr(vbCrLf)
        sMessages(2) = CStr(vbCrLf) : sMessages(3) = sMessage
        sMessages(4) = CStr(vbCrLf) : sMessages(5) = sMessage1

        sMessages(6) = CStr(vbCrLf) : sMessages(7) = CStr(vbCrLf)
        sMessages(8) = sMessage2 : sMessages(9) = CStr(vbCrLf)


        sMessages(10) = CStr(vbCrLf) : sMessages(11) = sMessage11
        sMessages(12) = CStr(vbCrLf) : sMessages(13) = sMessage21


        Dim Answer% = ShowMessage(sMessages, 144)
        ' Any answer other than 6 leaves the handler before the form's look or state is changed.
        If Answer <> 6 Then Exit Sub

        '..........................................................................................
        EndOfTheLine(Me)

        SetForm_Opacity(Me, 28880)
        SetControlVisibleStateOfItsContainer(Me, False, 179632)

        Dim oRRRequest As jnClassKKLicensingManager2030 = New jnClassKKLicensingManager2030
        oRRRequest._TaskType = 179697
        oRRRequest._Parm1 = CStr(CByte(GetSpecificContactDataViaTheRRID(Me, 170283)))
        ' The emergency task uses three parameters, not the two used by the history task.
        oRRRequest._Parm2 = 179746
        oRRRequest._Parm3 = CStr(CByte(GetSpecificContactDataViaTheRRID(Me, 170339)))

        oRRRequest.ExecuteLicensingFunctions()
        SetForm_Opacity(Me, 28884)

        ' Only this response code counts as success. Any other code shows the exception held by
        ' the request object.
        If oRRRequest.oRRResponseCode = 28888 Then

            SetControlEnabledState(Me, True, 179765)

            ' Activation runs first. The key box is checked afterwards, so the success message
            ' depends on the box's text at that point.
            Me.ButtonLicenseActivate_Click(ButtonLicenseActivate, New System.EventArgs)

            If Me.JnTextBoxControlEmergencyKey.Text = CStr(CByte(GetSpecificContactDataViaTheRRID(Me, 170339))) Then

                DisplayMessage("Emergency license was completed successfully", False)

            Else

                ShowErrorMessage(179828)

            End If

        Else

            DisplayExceptionErrorMessage(Me, ExceptionMessageString(MakeMessageForRREError(CStr(CByte(GetSpecificContactDataViaTheRRID(Me, 170339))), "", 180236), oRRRequest.oRRResponseException), True)

        End If

    End Sub


    Private Sub JnButtonControlRequest45DayEvaluation_Click(sender As System.Object, e As System.EventArgs) Handles JnButtonControlRequest45DayEvaluation.Click


    End Sub

    Private Sub LabelX1_Click(sender As System.Object, e As System.EventArgs) Handles LabelX1.Click

        ' This and the next two label handlers pass the activate button as the sender and Nothing
        ' as the event arguments, so the activation code must not depend on e.
        ButtonLicenseActivate_Click(ButtonLicenseActivate, Nothing)

    End Sub

    Private Sub LabelX2_Click(sender As System.Object, e As System.EventArgs) Handles LabelX2.Click

        ButtonLicenseActivate_Click(ButtonLicenseActivate, Nothing)

    End Sub

    Private Sub LabelX3xx_Click_1(sender As System.Object, e As System.EventArgs) Handles LabelX3xx.Click
        ButtonLicenseActivate_Click(ButtonLicenseActivate, Nothing)

    End Sub

    Private Sub TextBoxX3_Click(sender As System.Object, e As System.EventArgs) Handles JnTextBoxControlEmergencyKey.Click

        ' The text is compared with a number, so Visual Basic converts one side for the
        ' comparison. Only a match starts the activation.
        If Me.JnTextBoxControlEmergencyKey.Text = 163804 Then

            ButtonLicenseActivate_Click(ButtonLicenseActivate, Nothing)

        End If

    End Sub

    Private Sub JnButtonConfigureProxy_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles JnButtonConfigureProxy.Click
        '.....20240428

        SetForm_Opacity(Me, intOpacity)
        Dim myResult = ShowMyForm(frmProxyConfigure2030.DEFAULT_INSTANCE, Me)
        ' After the proxy form returns, the opacity is taken from a settings value instead of the
        ' intOpacity field used before it.
        SetForm_Opacity(Me, ComponentRegistry.SettingsReader.GetIntFactor(28920))
        EndOfTheLine(frmProxyConfigure2030.DEFAULT_INSTANCE)

    End Sub


End Class
