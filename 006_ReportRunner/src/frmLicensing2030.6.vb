' Activates a license for this machine through up to two licensing-manager tasks and reports the
' outcome on the form. The form first runs an ActivateLicense task with the trimmed account number
' and authentication code. Any response code other than 4 shows and logs the returned message, and
' stores a non-blank redirect URL under the LastURI_90Days tag. Code 4 instead starts a second
' ActivateMachine task carrying the license type. When that task returns 0, the encrypted machine
' ID is written to the licensing file, program status is recalculated and Polling runs; otherwise
' Polling runs and a retry message is shown.
Imports Microsoft.Win32
Imports DevComponents.DotNetBar
Partial Public Class frmLicensing2030
    Inherits DevComponents.DotNetBar.Office2007Form

    ''' <summary>
    ''' strLicenseType picks the per-type response string and is passed to both logging and the
    ''' machine task.
    ''' </summary>
    Private Sub ActivateMachine(ByVal strLicenseType As String)
        'Activate This License on this machine


        lblUpdateMessage.Visible = True
        ' Set before any task runs, so it reads Working... until a branch below replaces it.
        SetMessageLabel(lblUpdateMessage, "Working...")
        ShowInProcess(True)

        Dim strResponse As String = ""

        ' Parm1 and Parm2 carry the trimmed account number and authentication code, in that order.
        Dim objLicensingMgr As New jnClassKKLicensingManager2030
        objLicensingMgr._TaskType = "ActivateLicense"
        objLicensingMgr._Parm1 = Trim(txAccountNumber.Text)
        objLicensingMgr._Parm2 = Trim(txAccountAuthenticationCode.Text)
        objLicensingMgr.PerformTask()

        ' Only code 4 reaches the machine-activation branch; every other code, including 0, is
        ' reported here.
        If objLicensingMgr.oRRResponseCode <> 4 Then

            If objLicensingMgr.oRRResponseCode = 0 Then  'No error.  Account activated!
                Dim bPackageIsIntact As Boolean
                bPackageIsIntact = SecurityCheck()
                lblUpdateMessage.Visible = True
                SetMessageLabel(lblUpdateMessage, objLicensingMgr.oRRResponseMessage)

                LogFcLicensing("Activation", strLicenseType, objLicensingMgr.oRRResponseMessage, objLicensingMgr.oRRResponseCode)

                LogFcLicensing("Activation", strLicenseType, objLicensingMgr.oRRResponseMessage, objLicensingMgr.oRRResponseCode)  '060324
            Else  'Error occured on trying to activate this machine.  Send back standard error message.
                lblUpdateMessage.Visible = True
                SetMessageLabel(lblUpdateMessage, objLicensingMgr.oRRResponseMessage)
                LogFcLicensing("Activation", strLicenseType, objLicensingMgr.oRRResponseMessage, objLicensingMgr.oRRResponseCode)  '060324

                Dim bPackageIsIntact As Boolean = SecurityCheck()  '060324

            End If


            ' Trim keeps a whitespace-only URL from being logged or stored as LastURI_90Days.
            If objLicensingMgr.oRRResponseFinalRedirectURL.Trim <> "" Then
                LogfcSpecific(m_objLicensing.gReportRunner2030LicensingFileName, 2, "Result of activation: oRRResponseFinalRedirectURL = " & objLicensingMgr.oRRResponseFinalRedirectURL & ":", 198)
                PutInTags("LastURI_90Days", objLicensingMgr.oRRResponseFinalRedirectURL)
            End If

            objLicensingMgr = Nothing  '102824
        Else  'Error returned by trying to create the key.

            Dim strLicenseResponseString As String
            strResponse = ""

            ' Each listed type sets its own response string, which becomes Parm4 of the machine
            ' task.
            Select Case strLicenseType
                Case "90days"
                    strLicenseResponseString = ""

                Case "annual"
                    strLicenseResponseString = ""

                Case "lifetime"
                    strLicenseResponseString = ""

                Case "0_exec_app"  '-- 091424
                    strLicenseResponseString = ""

                Case "trial"
                    strLicenseResponseString = ""

                Case "expire_on"
                    strLicenseResponseString = ""

            End Select
            objLicensingMgr = Nothing

            ' A new manager is used for the second task, with the license type in Parm2 and the
            ' authentication code moved to Parm3.
            Dim objActivating As New jnClassKKLicensingManager2030
            objActivating._TaskType = "ActivateMachine"
            objActivating._Parm1 = Trim(Me.txAccountNumber.Text)
            objActivating._Parm2 = strLicenseType
            objActivating._Parm3 = Trim(txAccountAuthenticationCode.Text)
            objActivating._Parm4 = strLicenseResponseString
            objActivating.PerformTask()

            'Activating a 90day period should always activate unless something bad happens. 

            If objActivating.oRRResponseCode = 0 Then
                ' All three branches write the same encrypted, trimmed machine ID; the last branch
                ' takes every type other than 90days and annual.
                If strLicenseType = "90days" Then
                    WriteToFile(m_objLicensing.gReportRunner2030LicensingFileName, UseAsFilePath, FilePathAdditions, False, _
                         DoEncrypt(Trim(m_objLicensing.gMachineIDUnencrypted), strCRCID_For_Encrypting))
                ElseIf strLicenseType = "annual" Then
                    WriteToFile(m_objLicensing.gReportRunner2030LicensingFileName, UseAsFilePath, FilePathAdditions, False, _
                          DoEncrypt(Trim(m_objLicensing.gMachineIDUnencrypted), strCRCID_For_Encrypting))
                Else  'lifetime license. 
                    WriteToFile(m_objLicensing.gReportRunner2030LicensingFileName, UseAsFilePath, FilePathAdditions, False, _
                          DoEncrypt(Trim(m_objLicensing.gMachineIDUnencrypted), strCRCID_For_Encrypting))
                End If  'If strLicenseType = "90days" then
                ' Runs after the write, so status is decided once the licensing file holds the
                ' machine ID.
                m_objLicensing.DecideProgramStatus()  'Obviously, program is no longer expired, so go ahead and execute this (even if running via Polling()).
                Call Polling(Me, Nothing)
                LogFcSpecific(m_objLicensing.gReportRunner2030LicensingFileName, 2, "Result of license-type activation: strLicenseType = " & strLicenseType & ":", 199)
            Else
                ' Polling runs before the failure text is set, so that text is the last message
                ' shown.
                Call Polling(Me, Nothing)
                SetMessageLabel(lblUpdateMessage, "Something went wrong activating this machine.  Try again later.")
            End If

            objActivating = Nothing
        End If

    End Sub

End Class
