' Decides at startup whether the application may run batches or view reports, by loading a license
' file through a license-manager object and copying its results into application-wide fields. It
' first deletes readme files from the application folder and counts matching files there to flag
' multiple key files, then loads the license. With a good license it sets the viewer edition and
' Infinity flags, rejects the license if the running version is below the license's minimum, and
' otherwise builds an expiry warning or an expired error. Each failure sets
' gLicenseCanRunBatchesOrViewReports to False and stores a message key, which is also passed to
' Funcs_CommandLine.CommandLine_Message in command-line mode.
Option Strict Off
Option Explicit On

Imports Microsoft.VisualBasic.ApplicationServices

Namespace My
Partial Friend Class MyApplication

    ''' <summary>
    ''' Nothing is returned, so callers read the outcome from My.Application fields afterwards. The
    ''' routine only ever sets gLicenseCanRunBatchesOrViewReports to False, so whatever value it
    ''' held before is kept when every check passes.
    ''' </summary>
    Friend Sub KK_Do_Licensing()

        Dim m_LicenseManager As jnClassKKLicensingManager2030
        Dim licensingFile As String

        ' Despite its name, this counts matching files in the folder; it does not measure file
        ' sizes.
        Dim intCurrentFileSizeWhenFindingLicenseFile As Integer

        Dim licenseError As String

        Dim blnLicenseVersionTooOld As Boolean = False

        Dim blnLogStart As Boolean = EventLogging.WriteApplicationLog("")

        ' The Boolean results of the deletions are ignored, so a failed delete does not stop
        ' licensing.
        If System.IO.File.Exists(My.Application.gMireNiaFolder & "ReadMe.txt") = True Then
            Dim _es2 As Boolean = ES2.Delete(My.Application.gMireNiaFolder & "ReadMe.txt")
        End If
        If System.IO.File.Exists(My.Application.gMireNiaFolder & "ReadMe.docx") = True Then
            Dim _es2 As Boolean = ES2.Delete(My.Application.gMireNiaFolder & "ReadMe.docx")
        End If
        If System.IO.File.Exists(My.Application.gMireNiaFolder & "ReadMe.doc") = True Then
            ES2.Delete(My.Application.gMireNiaFolder & "ReadMe.doc")
        End If

        ' The scan below runs inside a Try with an empty Catch, so an unreadable or missing folder
        ' leaves this count wherever it had reached and licensing still goes ahead.
        intCurrentFileSizeWhenFindingLicenseFile = 0

        Try
            Dim blnSearchStart As Boolean = EventLogging.WriteApplicationLog("KeyFile Search Start")
            EventLogging.WriteApplicationLog("KeyFile Search Completed")

            ' GetFiles returns full paths, so Right(licensingFile, 4) tests the last four
            ' characters of the whole path.
            For Each licensingFile In System.IO.Directory.GetFiles(My.Application.gMireNiaFolder)

                If Trim(Right(licensingFile, 4)) = UCase("") Then
                    intCurrentFileSizeWhenFindingLicenseFile = intCurrentFileSizeWhenFindingLicenseFile + 1
                    Dim blnFileFound As Boolean = EventLogging.WriteApplicationLog("" & licensingFile)
                End If
            Next

            Dim blnSearchCompleted As Boolean = EventLogging.WriteApplicationLog("KeyFile Search Completed")

            ' Only a count of two or more sets the flag. A count of zero or one leaves
            ' gbMultipleKeyFilesFound unchanged rather than resetting it to False.
            If intCurrentFileSizeWhenFindingLicenseFile > 1 Then
                My.Application.gbMultipleKeyFilesFound = True
            End If

        Catch ex2 As Exception

        End Try

        ' The file name and logging switch must be set before LicenseFiles runs, because that call
        ' fills GoodLicenseLoaded and the other properties read below.
        m_LicenseManager = New jnClassKKLicensingManager2030
        m_LicenseManager._LogSession = True
        m_LicenseManager._LicenseFileName = My.Application.gReportRunner2030LicensingFileName
        Dim blnLoadingStart As Boolean = EventLogging.WriteApplicationLog("KeyFile Loading Start" & m_LicenseManager._LicenseFileName)
        Funcs_jn_LicenseManagement.LicenseFiles(m_LicenseManager)


        '###########################################################################################

        If m_LicenseManager.GoodLicenseLoaded = True Then
            ' Both the Enterprise reports file and users file must be non-empty to get the
            ' Enterprise edition; otherwise the plain viewer edition is chosen and logged.
            If My.Application.gProductShortName = "ReportRunner" And m_LicenseManager.IsViewerEnterpriseActivated = True Then
                If My.Application.gViewerEnterpriseReportsFile <> "" And My.Application.gViewerEnterpriseUsersFile <> "" Then
                    My.Application.gViewerLicenseEdition = "Unified_Viewer_Enterprise"
                Else
                    My.Application.gViewerLicenseEdition = "Unified_Viewer"
                    Dim blnOldLicense As Boolean = EventLogging.WriteApplicationLog("old_license_is_messed_up")
                End If

            End If
            If m_LicenseManager.IsInfinityActivated = True Then

                ' Each recognised value only sets its flag True. Any other value sets no flag, and
                ' flags that were already set are never cleared here.
                Select Case m_LicenseManager.InfinityVersionAllowed
                    Case "infinity"
                        My.Application.gbCustomerIsFullInfinity = True
                    Case "batch"
                        My.Application.gbCustomerIsBatchInfinity = True
                    Case "viewer"
                        My.Application.gbCustomerIsViewerInfinity = True
                    Case "viewer_desktop", "desktop_viewer"
                        My.Application.gbCustomerIsViewerDesktopInfinity = True
                End Select

            End If

            Funcs_jn_LicenseManagement.Dispose_License_Manager(m_LicenseManager)

            '###########################################################################################

            Try
                ' The whole version comparison sits in a Try with an empty Catch, so any exception
                ' leaves blnLicenseVersionTooOld False and the expiry checks below still run.
                If Val(My.Application.Info.Version.ToString.Replace("", "").Insert(4, "")) < Val(Funcs_Str.CapitalizeFirstLetterOfEachWord(Funcs_jn_LicenseManagement.GetMinimumVersionSupportedNumber(m_LicenseManager.MinimumVersionSupported)).Insert(4, "")) Then
                    licenseError = "license_older_than_7_days_messed_up"

                    My.Application.gLicenseCanRunBatchesOrViewReports = False
                    My.Application.gLicenseErrorMessage = licenseError & "" & Funcs_Str.CapitalizeFirstLetterOfEachWord(Funcs_jn_LicenseManagement.GetMinimumVersionSupportedNumber(m_LicenseManager.MinimumVersionSupported)) & ""

                    Dim blnVersionLog As Boolean = EventLogging.WriteApplicationLog("" & My.Application.gLicenseErrorMessage)

                    ' For a too-old version, the expiration and renewal dates are pinned to the
                    ' current time, so later displays show today instead of the license's real
                    ' date.
                    My.Application.gCustomerExpirationDate = Now
                    My.Application.gCustomerRenewalDate = My.Application.gCustomerExpirationDate.ToShortDateString()
                    My.Application.gCustomerName = "customer_name_license_time_invalid"
                    My.Application.gLicenseExpiresWhenMessage = ""

                    If My.Application.gbRunningCommandLine = True And Trim(gProductShortName) = "Process_CommandLine" Then

                        Call Funcs_CommandLine.CommandLine_Message(My.Application.gLicenseErrorMessage)

                    End If

                    blnLicenseVersionTooOld = True

                End If
            Catch ex_old_license_type955 As Exception

            End Try

            ' The expiry checks run only when the version check did not reject the license, so at
            ' most one error message is built.
            If blnLicenseVersionTooOld = False Then

                gCustomerExpirationDate = m_LicenseManager.ExpirationDate
                Dim blnExpirationLog As Boolean = EventLogging.WriteApplicationLog("" & m_LicenseManager.ExpirationDate.ToShortDateString())

                ' If the expiration date is today or earlier, the license counts as expired.
                If m_LicenseManager.ExpirationDate > Now.Date Then

                    ' Whole days left, rounded down. For example, an expiration date ten days
                    ' ahead gives 10 and falls in the first Case, while one 14.5 days ahead gives
                    ' 14. A value of 20 matches no Case and clears the message.
                    Select Case Math.Floor((m_LicenseManager.ExpirationDate - Now.Date).TotalDays)

                        ' For these counts the day number is appended to the message key, and
                        ' nothing is sent to the command line.
                        Case 1, 2, 3, 4, 5, 6, 7, 8, 9, 10, 11, 12, 13, 21, 45

                            My.Application.gLicenseExpiresWhenMessage = "product_updates_x_days_from_today_during_download_process" & Math.Floor((m_LicenseManager.ExpirationDate - Now.Date).TotalDays).ToString() & ""

                        ' The 14, 30 and 60 day warnings differ from the first Case only in their
                        ' fixed key and in also reaching the command line.
                        Case 14

                            My.Application.gLicenseExpiresWhenMessage = "license_expires_in_14_days_or_less_date_update_parameter"

                            If My.Application.gbRunningCommandLine = True And Trim(gProductShortName) = "Process_CommandLine" Then

                                Call Funcs_CommandLine.CommandLine_Message(My.Application.gLicenseExpiresWhenMessage)

                            End If

                        Case 30

                            My.Application.gLicenseExpiresWhenMessage = "license_expires_in_30_days_or_less_date_update_parameter"

                            If My.Application.gbRunningCommandLine = True And Trim(gProductShortName) = "Process_CommandLine" Then

                                Call Funcs_CommandLine.CommandLine_Message(My.Application.gLicenseExpiresWhenMessage)

                            End If

                        Case 60

                            My.Application.gLicenseExpiresWhenMessage = "license_expires_in_60_days_or_less_date_update_parameter"

                            If My.Application.gbRunningCommandLine = True And Trim(gProductShortName) = "Process_CommandLine" Then

                                Call Funcs_CommandLine.CommandLine_Message(My.Application.gLicenseExpiresWhenMessage)

                            End If

                        Case Else
                            My.Application.gLicenseExpiresWhenMessage = ""

                    End Select

                Else
                    ' In the expired branch, the date is added to the error key through
                    ' CapitalizeFirstLetterOfEachWord, and the warning message is cleared so no
                    ' expiry notice shows alongside the error.
                    Dim bln_event_log_result As Boolean = EventLogging.WriteApplicationLog("" & CStr(m_LicenseManager.ExpirationDate))

                    My.Application.gLicenseCanRunBatchesOrViewReports = False
                    My.Application.gLicenseErrorMessage = "license_expired_date_parameter" & Funcs_Str.CapitalizeFirstLetterOfEachWord(m_LicenseManager.ExpirationDate.ToShortDateString()) & ""
                    My.Application.gLicenseExpiresWhenMessage = ""

                    If My.Application.gbRunningCommandLine = True And Trim(gProductShortName) = "Process_CommandLine" Then

                        Call Funcs_CommandLine.CommandLine_Message(My.Application.gLicenseErrorMessage)

                    End If
                End If

            End If

        Else
            ' This branch is used when no good license loaded. The customer name is cleared and
            ' the dates are set to now, the same as in the too-old case.
            My.Application.gLicenseCanRunBatchesOrViewReports = False
            My.Application.gLicenseErrorMessage = "no_license_licensing_file_cannot_be_found_or_read"
            Dim bln_event_log_result As Boolean = EventLogging.WriteApplicationLog("" & My.Application.gLicenseErrorMessage)
            My.Application.gLicenseExpiresWhenMessage = ""

            gCustomerExpirationDate = Now

            My.Application.gCustomerRenewalDate = gCustomerExpirationDate.ToShortDateString()
            gCustomerName = ""

            If My.Application.gbRunningCommandLine = True And Trim(gProductShortName) = "Process_CommandLine" Then

                Call Funcs_CommandLine.CommandLine_Message(My.Application.gLicenseErrorMessage)

            End If
        End If

        ' This check runs whether or not a good license loaded, and it replaces any
        ' Unified_Viewer_Enterprise value set above with Unified_Viewer.
        If My.Application.gProductShortName = "ReportRunner" And m_LicenseManager.IsViewerEnterpriseActivated = True Then
            My.Application.gViewerLicenseEdition = "Unified_Viewer"
        End If

        ' Releasing the reference here ends this routine's use of the manager; every result it
        ' produced now lives in the My.Application fields.
        m_LicenseManager = Nothing
    End Sub

End Class
End Namespace
