' Recomputes the application's global licensing state from this object's license properties. It
' clears the flags and messages first, then either records an expired license or works out
' permissions. For a license that has not expired, it sets the 64-bit, developer and event-server
' authorizations. It then grants the run-or-view permission from the viewer and batch activations
' matched against the product short name, and sets the batch job limit and bursting from the
' edition. A final 64-bit check can take the permission away again.
Partial Public Class jnClassKKLicensingManager2030

    Public Sub RefreshGLOBAL_MyApplication_LicensingVariables()
        gLicenseErrorMessage = ""
        gMyApplication_Prompt = "Checking License."

        ' Both grants are reset at the start, so any path below that does not set them leaves the
        ' user without permission.
        gLicenseCanRunBatchesOrViewReports = False
        gReportRunnerViewerAuthorizedBecauseUserHasABatchLicense = False

        gCustomerName = ShortName
        gCustomerRenewalDate = CharDate(ExpirationDate)
        ' A renewal date equal to today gives a Compare result of 0, so a license is already
        ' treated as expired on its renewal day.
        If Date.Compare(CDate(gCustomerRenewalDate).Date, Today) <= 0 Then
            Dim bLogged As Boolean = AppendToErrorLog(String.Format("License expired on {0}.", gCustomerRenewalDate))
            gLicenseCanRunBatchesOrViewReports = False
            gLicenseErrorMessage = "Your Report Runner license expired on " & FormatDateLong(gCustomerRenewalDate) & "."
            gLicenseExpiresWhenMessage = ""
        Else
            gb64BitAuthorized = False

            'Please note that EXE has a different version of the check.
            If gCustomerName = "DRAVOLIN Html Editor" Then gb64BitAuthorized = False

            ' 64-bit use is authorized only by the infinity activation; nothing else in this
            ' method sets the flag to True.
            If IsInfinityActivated Then gb64BitAuthorized = True

            gDeveloperAuthorized = IsDeveloperEditionActivated

            gEventServerAuthorized = IsEventServerActivated
            gMailEventsAuthorized = IsEventServerActivated
            gFileEventsAuthorized = IsEventServerActivated
            gSQLEventsAuthorized = IsEventServerActivated

            'to prevent overwrite..
            If (LicenseErrorMessage <> "") And (gLicenseErrorMessage = "") Then
                gLicenseErrorMessage = LicenseErrorMessage
            End If

            If IsViewerDesktopActivated Then
                If gProductShortName = "Viewer Desktop" Or gProductShortName = "Super Pro" Then
                    gLicenseCanRunBatchesOrViewReports = True
                End If
                gVerifyOnlyOneRDPUser = True
            End If
            If IsViewerTerminalServerActivated Then
                If gProductShortName = "Viewer Desktop" Or gProductShortName = "Super Pro" Then
                    gLicenseCanRunBatchesOrViewReports = True
                End If
                gVerifyOnlyOneRDPUser = True
            End If
            ' When both viewer activations are present, a batch license that is not the test
            ' edition replaces the desktop viewer activation, and the viewer permission is then
            ' credited to the batch license.
            If IsViewerDesktopActivated = True And IsViewerTerminalServerActivated = True Then
                If gProductShortName = "Viewer Desktop" Then
                    If IsBatchActivated And (BatchEditionAllowed <> "Test") Then
                        IsViewerDesktopActivated = False
                        gLicenseCanRunBatchesOrViewReports = True
                        gReportRunnerViewerAuthorizedBecauseUserHasABatchLicense = True
                    Else
                        gMyApplication_Prompt = "You have VIEW and TS and RP BATCH RUNNER 1."
                        gLicenseErrorMessage = "You have VIEW and TS and RP BATCH RUNNER"
                        gLicenseCanRunBatchesOrViewReports = True
                    End If
                End If
            End If

            'ready for batch.
            If IsBatchActivated Then 'something actually was loaded.
                If gProductShortName = "Batch Runner" Or gProductShortName = "Super Pro" Then
                    gLicenseCanRunBatchesOrViewReports = True
                End If
                gBatchLicenseEdition = BatchEditionAllowed


                ' The edition string picks the job cap, for example 9999 jobs for the unlimited
                ' edition and 99 for the custom edition. An edition not listed here keeps whatever
                ' limit was set earlier.
                Select Case BatchEditionAllowed
                    Case "Test"
                        gLicenseEditionMaxJobs = 7
                        gbLicenseEditionCanBurst = True
                    Case "Enterprise Unlimited"
                        gLicenseEditionMaxJobs = 9999
                        gbLicenseEditionCanBurst = True
                    Case "Enterprise"
                        gLicenseEditionMaxJobs = 9999
                        gbLicenseEditionCanBurst = True
                    Case "Enterprise Plus"
                        gLicenseEditionMaxJobs = 9999
                        gbLicenseEditionCanBurst = True
                    Case "Enterprise Basic"
                        gLicenseEditionMaxJobs = 9999
                        gbLicenseEditionCanBurst = True
                    Case "Enterprise Custom", "Enterprise"
                        gLicenseEditionMaxJobs = 99
                        gbLicenseEditionCanBurst = True
                End Select
            ElseIf gProductShortName = "Batch Runner" Then
                gMyApplication_Prompt = "BatchRunnerLicense expired."
                gLicenseErrorMessage = "Batch Runner license expired."
                gLicenseCanRunBatchesOrViewReports = False
                ' The expiry is logged and shown only when running from the command line.
                ' Otherwise it is only recorded in the global message.
                If gbRunningCommandLine Then
                    LogAndShowError("Batch Runner license expired.")
                End If
            End If

            ' Permission is withdrawn only when the runtime and the application are both 64-bit
            ' and 64-bit use is not authorized.
            If gb64BitRuntime Then
                If gbRunning64BitApplication Then
                    If gb64BitAuthorized = False And gLicenseCanRunBatchesOrViewReports Then
                        gLicenseErrorMessage = "Report Runner 64 bit is not authorized in this version of the License! Please run the 32-Bit application instead"
                        gLicenseCanRunBatchesOrViewReports = False
                    End If
                End If
            End If
        End If

        ' The prompt is cleared on every path, so the prompts set above do not last past this
        ' call.
        gMyApplication_Prompt = ""
    End Sub

End Class
