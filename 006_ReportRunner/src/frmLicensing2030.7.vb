' Runs per-license deactivation for this licensing form and opens purchase pages. The deactivate
' and activate button handlers each pass one fixed license type (RRV-D, RRV-TS or RRB) to
' DeActivateMachine. DeActivateMachine sends a DEACTIVATE_MACHINE task to
' jnClassKKLicensingManager2030 with the shared _CRCID and the typed registration key. Only on a
' zero response does it write a per-type marker into the shared licensing file. It then shows a
' modal progress bar with the form disabled. A timer tick restores the form, closes the loading
' form and then closes this form.
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports DevComponents.Schedule.Model

Imports System.Web


Partial Public Class frmLicensing2030
    Inherits DevComponents.DotNetBar.Office2007Form


#Region " Form Variables "

#End Region

#Region "Declaration of LTM Variables"

#End Region

#Region " Form Methods "

    '----------------------------------------------------------------------------------------------------
    Private Sub DeActivateMachine(ByVal strLicenseType As String)

        ' The wait cursor covers the DoTask call, which runs on the UI thread, and is reset before
        ' the response code is read.
        Me.Cursor = Cursors.WaitCursor

        ' The task type and three parameters must all be set before DoTask: Parm1 is the shared
        ' _CRCID, Parm2 the license type and Parm3 the key typed into TextBoxRegistrationKey.
        Dim oKK0025 As New jnClassKKLicensingManager2030
        oKK0025._TaskType = "DEACTIVATE_MACHINE"
        oKK0025._Parm1 = StaticVariablesClass._CRCID
        oKK0025._Parm2 = strLicenseType
        oKK0025._Parm3 = Me.TextBoxRegistrationKey.Text
        oKK0025.DoTask()

        Me.Cursor = Cursors.Default

        ' Only a response code of 0 writes the local marker; any other code skips the write but
        ' still shows the progress bar below.
        If oKK0025.oRRResponseCode = 0 Then

            ' Each case writes a "machine_not_registered_" text carrying its own type into the
            ' same licensing file, under the same key and time argument. A license type other than
            ' these three writes nothing.
            Select Case strLicenseType

                Case "RRV-D"

                    ' The key is "LR_" followed by the reversal of _CRCID joined with
                    ' strCRCID_For_Encrypting, so RRV-D, RRV-TS and RRB all use one key.
                    jnClass.WriteTextToTextFile("machine_not_registered_RRV-D", _
                                                StaticVariablesClass._g2030Models.ClientInformation.oStartup.gReportRunner2030LicensingFileName, _
                                                "LR_" + jnStrings.ReverseString(StaticVariablesClass._CRCID + strCRCID_For_Encrypting), _
                                                c_oTwoMinutes)

                Case "RRV-TS"

                    jnClass.WriteTextToTextFile("machine_not_registered_RRV-TS", _
                                                StaticVariablesClass._g2030Models.ClientInformation.oStartup.gReportRunner2030LicensingFileName, _
                                                "LR_" + jnStrings.ReverseString(StaticVariablesClass._CRCID + strCRCID_For_Encrypting), _
                                                c_oTwoMinutes)

                Case "RRB"

                    jnClass.WriteTextToTextFile("machine_not_registered_RRB", _
                                               StaticVariablesClass._g2030Models.ClientInformation.oStartup.gReportRunner2030LicensingFileName, _
                                               "LR_" + jnStrings.ReverseString(StaticVariablesClass._CRCID + strCRCID_For_Encrypting), _
                                               c_oTwoMinutes)

        End Select


        End If

        ForceGarbageCollectionNow()

        ' The form stays disabled while the modal progress bar is shown and is re-enabled right
        ' after, so no second click can start another request meanwhile.
        jnControls.DisableForm(Me, False)

        ' The caption is a single space and the body text comes from
        ' clsRRSecurity.DeactivateMachineText.
        ModalProgressBar.ShowProgressBar(" ", _
                                        clsRRSecurity.DeactivateMachineText, _
                                         prompt_NO_TickMark_After_Done)

        jnControls.EnableForm(Me, True)

    End Sub

    ''' <summary>
    ''' Passes RRV-D to DeActivateMachine; any exception, including one from DoTask or the file
    ''' write, is shown in full in a message box instead of propagating.
    ''' </summary>
    Private Sub jnButtonActivateRRVDesktop_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try
            DeActivateMachine("RRV-D")

        Catch ex As Exception
            jnMsgBox("Activation error-" & ex.ToString)
        End Try
    End Sub


    ''' <summary>
    ''' This calls the deactivate machine method if user click on deactivate button
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub JnButtonDeactivateRRVDesktop_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' With an LTM license only strMessageLTMDeactivation is shown and DeActivateMachine is not
        ' called.
        If bIsLTMLicense = True Then
            jnMsgBox(strMessageLTMDeactivation)
        Else
            Try
                DeActivateMachine("RRV-D")

            Catch ex As Exception
                jnMsgBox("Deactivation error-" & ex.ToString)
            End Try
        End If
    End Sub


    ''' <summary>
    ''' Passes RRV-TS to DeActivateMachine and reports any exception text in a message box.
    ''' </summary>
    Private Sub jnButtonActivateRRVTS_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try
            DeActivateMachine("RRV-TS")

        Catch ex As Exception
            jnMsgBox("Activation error-" & ex.ToString)
        End Try
    End Sub


    ''' <summary>
    ''' This calls the deactivate machine method if user click on deactivate button
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub JnButtonDeactivateRRVTS_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Same LTM guard as the desktop handler, applied to the RRV-TS type.
        If bIsLTMLicense = True Then
            jnMsgBox(strMessageLTMDeactivation)
        Else
            Try
                DeActivateMachine("RRV-TS")

            Catch ex As Exception
                jnMsgBox("Deactivation error-" & ex.ToString)
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Passes RRB to DeActivateMachine and reports any exception text in a message box.
    ''' </summary>
    Private Sub jnButtonActivateRRB_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try
            DeActivateMachine("RRB")

        Catch ex As Exception
            jnMsgBox("Activation error-" & ex.ToString)
        End Try
    End Sub


    ''' <summary>
    ''' This calls the deactivate machine method if user click on deactivate button
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub JnButtonDeactivateRRB_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Same LTM guard as the other deactivate handlers, applied to the RRB type.
        If bIsLTMLicense = True Then
            jnMsgBox(strMessageLTMDeactivation)
        Else
            Try
                DeActivateMachine("RRB")

            Catch ex As Exception
                jnMsgBox("Deactivation error-" & ex.ToString)
            End Try
        End If
    End Sub


#End Region

#Region " Purchase Links "

    '----------------------------------------------------------------------------------------------------
    Private Sub JnButtonPurchaseRRVDesktops_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Each purchase handler passes its own purchase constant to ModGeneral.ShowHTMLFile with
        ' True as the second argument.
        ModGeneral.ShowHTMLFile(c_oPurchase_RRV_Desktops, True)
    End Sub

    '----------------------------------------------------------------------------------------------------
    Private Sub JnButtonPurchaseRRVTS_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ModGeneral.ShowHTMLFile(c_oPurchase_RRV_TS, True)
    End Sub

    '----------------------------------------------------------------------------------------------------
    Private Sub JnButtonPurchaseRRB_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ModGeneral.ShowHTMLFile(c_oPurchase_RRB, True)
    End Sub

    '----------------------------------------------------------------------------------------------------
    Private Sub JnButtonPurchaseRRD_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ModGeneral.ShowHTMLFile(c_oPurchase_RRD, True)
    End Sub

    '----------------------------------------------------------------------------------------------------
    Private Sub JnButtonPurchaseRRES_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ModGeneral.ShowHTMLFile(c_oPurchase_RRES, True)
    End Sub

#End Region

    '----------------------------------------------------------------------------------------------------
    Private Sub TextBoxRegistrationKey_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs)
    End Sub

    '----------------------------------------------------------------------------------------------------
    Private Sub TimerToAutoCloseLicensingManager_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Restores the cursor and re-enables the form before closing, so the form is left usable
        ' even if a wait state was still active when the timer fired.
        Me.Cursor = Cursors.Default
        jnControls.EnableForm(Me, True)
        ' The loading form referenced by g_olfrmLoading is closed before this form so that it does
        ' not stay open after the licensing manager is gone.
        jnLoading.CloseThisForm(g_olfrmLoading)
        Me.Close()
    End Sub

    '----------------------------------------------------------------------------------------------------
End Class
