' Wraps the CryptoLicensing license object. The constructor points it at a validation key, a
' license service URL and a license file in the application folder. The other methods check the
' license locally and against the service, then copy the outcome into My.Application globals.
' Settings such as the test-server switch, proxy, saved key and three encrypted check-in
' timestamps live in an INI file whose path the constructor sets, so every INI-based method relies
' on construction having run. jnExceptionMessage is shared state: the ping, good-standing and
' non-evaluation checks clear and refill it, and the main check and status message read it
' afterwards. Option Compare Text makes every string =, <> and Left comparison in the file ignore
' case.
Option Compare Text

Imports LogicNP.CryptoLicensing
Imports System.IO
Public Class jnClassLicenseManager
Inherits LogicNP.CryptoLicensing.CryptoLicense
    ''' <summary>
    ''' Service URL handed to the base class in the constructor. Its host can be swapped for a test
    ''' host first, so any edit here must keep the exact host text that the constructor's Replace
    ''' call looks for.
    ''' </summary>
    Friend strReportRunnerLicenseServerURL As String = "http://www.licensing-host.example/CryptoLicensing/LicenseServer.ashx"
    Private strReportRunnerValidationKey As String = "<VALIDATION_KEY>"
    ''' <summary>
    ''' Evaluation code applied only by the evaluation setter further down, which assigns it to
    ''' LicenseCode without saving.
    ''' </summary>
    Private strReportRunner3DayEvaluationLicense As String = "<EVALUATION_LICENSE_CODE>"
    ''' <summary>
    ''' Last failure text from the license service or status checks. Several methods reset it to
    ''' empty on entry, so it must be read right after the call that filled it.
    ''' </summary>
    Public jnExceptionMessage As String = ""
    ''' <summary>
    ''' Set once in the constructor and used as the path by every INI read and write in this class.
    ''' </summary>
    Public strMireNiaLicenseINIFile As String = ""
    ''' <summary>
    ''' Configures the base license object, discards a stale license file, then compares the loaded
    ''' code with the license text file when that code is not numeric. A mismatch only logs and
    ''' returns early; nothing is thrown, assigned or saved by this comparison.
    ''' </summary>
    Sub New()
        MyBase.New()

        'this section to read data from ini file
        strMireNiaLicenseINIFile = My.Application.gMireNiaFolder & "MireNiaLicense.ini"
        ' The switch counts as on only when the trimmed value is exactly 1. A missing key yields
        ' the empty default and keeps the production server.
        If IniReadValue(strMireNiaLicenseINIFile, "MireNiaLicense", "MireNiaLicenseDevelopmentServerEnable", "").Trim() = "1" Then
            ' Only the host text inside the URL is replaced, so the rest of the service path stays
            ' the same.
            strReportRunnerLicenseServerURL = Replace(strReportRunnerLicenseServerURL, "licensing-host.example", "licensing-host-test.example")
            Dim bt As Boolean = WriteConsoleAndToDiagnosticFileAndAddToEMailBuffer("*** USING MIRENIA TEST LICENSE SERVER PER MIRENIALICENSE.INI ***")
        End If
        Me.ValidationKey = strReportRunnerValidationKey
        Me.LicenseServiceURL = strReportRunnerLicenseServerURL
        Me.StorageMode = LogicNP.CryptoLicensing.LicenseStorageMode.Advanced

        'OK, See If The License Text File Is Newer Than The License File.  If Yes, Rebuild The License File
        If FileDateTime(My.Application.gMireNiaFolder & "ReportRunner.txt") > FileDateTime(My.Application.gMireNiaFolder & "ReportRunner.lic") Then
            WriteConsoleAndToDiagnosticFileAndAddToEMailBuffer("*** Attempting To Reactivate Report Runner Due To New Environment - 020 ***")
            File.Delete(My.Application.gMireNiaFolder & "ReportRunner.lic")
        End If
        Dim bRebuild As Boolean = WriteConsoleAndToDiagnosticFileAndAddToEMailBuffer("<BRD>Diagnostic - Rebuilding Or Creating ReportRunner License File</BRD>")
        ' Points the base object at the license file, which may have just been deleted by the step
        ' above.
        Me.FilePath = My.Application.gMireNiaFolder & "ReportRunner.lic"

        ' Whether the current code looks numeric decides if the text-file comparison runs at all;
        ' a numeric code skips the whole block.
        If Not IsNumeric(Me.LicenseCode.ToString()) Then
            Dim bt1 As Boolean = WriteConsoleAndToDiagnosticFileAndAddToEMailBuffer("*** Must Have Valid License Code For Report Runner To Run - 030 ***")
            Dim bt2 As Boolean = WriteConsoleAndToDiagnosticFileAndAddToEMailBuffer("*** Reading License Code From License Text File ***")
            Dim strLicenseCodeFromFile As String = jnGetLicenseKeyFromLIC(My.Application.gMireNiaFolder & "ReportRunner.txt").Trim()
            Dim bt3 As Boolean = WriteConsoleAndToDiagnosticFileAndAddToEMailBuffer("*** Checking License Code Prefix ***")
            ' Prefixes are stripped one after another, each test running on the result of the
            ' previous one, so 'LICENSE:KEY:abc' becomes 'KEY:abc' and then 'abc'. A lowercase
            ' 'license:' also matches here. 'LICENSECODE:' is not caught by this test, because its
            ' first eight characters are 'LICENSEC'.
            If Left(strLicenseCodeFromFile, 8) = "LICENSE:" Then
                WriteConsoleAndToDiagnosticFileAndAddToEMailBuffer("*** Removed LICENSE: Prefix From License Code ***")
                strLicenseCodeFromFile = jnGetFieldFromDelimitedString(strLicenseCodeFromFile, 2, "LICENSE:")
            End If
            If Left(strLicenseCodeFromFile, 12) = "LICENSECODE:" Then
                Dim bt4 As Boolean = WriteConsoleAndToDiagnosticFileAndAddToEMailBuffer("*** Removed LICENSECODE: Prefix From License Code ***")
                strLicenseCodeFromFile = jnGetFieldFromDelimitedString(strLicenseCodeFromFile, 2, "LICENSECODE:")
            End If
            If Left(strLicenseCodeFromFile, 4) = "KEY:" Then
                Dim bt5 As Boolean = WriteConsoleAndToDiagnosticFileAndAddToEMailBuffer("*** Removed KEY: Prefix From License Code ***")
                strLicenseCodeFromFile = jnGetFieldFromDelimitedString(strLicenseCodeFromFile, 2, "KEY:")
            End If
            Dim bt6 As Boolean = WriteConsoleAndToDiagnosticFileAndAddToEMailBuffer("*** Comparing License Code With License Text File - 040 ***")
            ' This comparison ignores case. On mismatch the constructor stops here, and the logged
            ' line includes the loaded code.
            If Not (Me.LicenseCode = strLicenseCodeFromFile) Then
                Dim bt7 As Boolean = WriteConsoleAndToDiagnosticFileAndAddToEMailBuffer("*** License Code Does Not Match License Text File - " & Me.LicenseCode)
                Return
            End If
            WriteConsoleAndToDiagnosticFileAndAddToEMailBuffer("*** License Code Matches License Text File - 050 ***")
        End If
    End Sub
    ''' <summary>
    ''' Decides from three encrypted timestamps in the INI file whether to ask the license service
    ''' about the license. A hard check (bCheckinNeeded True) runs when the values are missing,
    ''' equal to each other, unreadable, or past the 21-day deadline; failing it returns False. A
    ''' soft check runs when the half-day mark has passed and the last recorded check is older than
    ''' now; failing it only records the attempt time and still returns True. Otherwise no server
    ''' call is made.
    ''' </summary>
    Function jnLicenseMaintenance_CheckInWithServerPeriodicallyForDeactivatedLicenses() As Boolean
        ' Starts True; only a failed hard check turns it False.
        Dim bReturn As Boolean = True
        WriteConsoleAndToDiagnosticFileAndAddToEMailBuffer("*** Checking If Report Should Check In With License Server - 400 ***")
        ' Developer licenses skip every timestamp read and server call and return True.
        If Me.IsDeveloperLicense Then
            Dim bt As Boolean = WriteConsoleAndToDiagnosticFileAndAddToEMailBuffer("License Manager - Developer License - Check-in is skipped")
            bReturn = True
        Else
            Dim bCheckinNeeded As Boolean = False
            ' Captured once so every comparison and every timestamp written in this call uses the
            ' same instant.
            Dim dtCurrentTime As DateTime = Now
            ' These are INI key names under the MireNiaLicense section, not the values. The values
            ' are strings written through jnEncryptString.
            Dim strMireNiaLICFileCheckInWithLicenseServerDateTime As String = "CheckInWithLicenseServerDateTime"
            Dim strMireNiaLicenseDateOfLastLicenseCheckIn As String = "DateOfLastLicenseCheckIn"
            Dim strMireNiaLicenseDateLastCheckedByReportrunner As String = "DateFileLastCheckedByReportrunner"
            Dim strCheckInWithLicenseServerDateTime As String = ""
            Dim strLastCheckInDateTime As String = ""
            Dim strFileLastCheckedDateTime As String = ""
            Dim dtCheckInWithLicenseServerDateTime As DateTime = Nothing
            Dim dtLastCheckInDateTime As DateTime = Nothing
            Dim dtLastCheckedByReportrunnerDateTime As DateTime = Nothing
            Try
                'read last checked date and license check-in times
                strCheckInWithLicenseServerDateTime = IniReadValue(strMireNiaLicenseINIFile, "MireNiaLicense", strMireNiaLICFileCheckInWithLicenseServerDateTime, "").Trim()
                strLastCheckInDateTime = IniReadValue(strMireNiaLicenseINIFile, "MireNiaLicense", strMireNiaLicenseDateOfLastLicenseCheckIn, "").Trim()
                strFileLastCheckedDateTime = IniReadValue(strMireNiaLicenseINIFile, "MireNiaLicense", strMireNiaLicenseDateLastCheckedByReportrunner, "").Trim()
                ' Equal strings mean the stored values are not distinct encrypted times. Two empty
                ' values also compare equal, so an INI file lacking these keys is caught here,
                ' before the length checks below.
                If strCheckInWithLicenseServerDateTime = strLastCheckInDateTime Then
                    bCheckinNeeded = True
                    Dim bt1 As Boolean = WriteConsoleAndToDiagnosticFileAndAddToEMailBuffer("*** License Check-In Dates Are Not Valid - 402 ***")
                    GoTo CheckInWithLicenseServer
                End If
                If strCheckInWithLicenseServerDateTime = strFileLastCheckedDateTime Then
                    bCheckinNeeded = True
                    Dim bt2 As Boolean = WriteConsoleAndToDiagnosticFileAndAddToEMailBuffer("*** License Check-In Dates Are Not Valid - 404 ***")
                    GoTo CheckInWithLicenseServer
                End If
                If strLastCheckInDateTime = strFileLastCheckedDateTime Then
                    bCheckinNeeded = True
                    WriteConsoleAndToDiagnosticFileAndAddToEMailBuffer("*** License Check-In Dates Are Not Valid - 406 ***")
                    GoTo CheckInWithLicenseServer
                End If
                ' Decrypting and converting with CDate can throw on a damaged value; the Catch
                ' below turns that into a hard check.
                If Len(strCheckInWithLicenseServerDateTime) > 0 Then
                    dtCheckInWithLicenseServerDateTime = CDate(jnDecryptString(strCheckInWithLicenseServerDateTime, ""))
                Else
                    Dim bt3 As Boolean = WriteConsoleAndToDiagnosticFileAndAddToEMailBuffer("*** No License Check-In Date Found - 408 ***")
                    bCheckinNeeded = True
                    GoTo CheckInWithLicenseServer
                End If
                If Len(strLastCheckInDateTime) > 0 Then
                    dtLastCheckInDateTime = CDate(jnDecryptString(strLastCheckInDateTime, ""))
                Else
                    Dim bt4 As Boolean = WriteConsoleAndToDiagnosticFileAndAddToEMailBuffer("*** No Last License Check-In Date Found - 410 ***")
                    bCheckinNeeded = True
                    GoTo CheckInWithLicenseServer
                End If
                If Len(strFileLastCheckedDateTime) > 0 Then
                    dtLastCheckedByReportrunnerDateTime = CDate(jnDecryptString(strFileLastCheckedDateTime, ""))
                Else
                    Dim bt5 As Boolean = WriteConsoleAndToDiagnosticFileAndAddToEMailBuffer("*** No Last Checked Date Found - 412 ***")
                    bCheckinNeeded = True
                    GoTo CheckInWithLicenseServer
                End If
                ' This key holds a deadline written as success time plus 21 days rather than the
                ' check time itself, so reaching it forces a hard check.
                If dtCurrentTime >= dtLastCheckInDateTime Then
                    Dim bt6 As Boolean = WriteConsoleAndToDiagnosticFileAndAddToEMailBuffer("*** License Check-In With License Server Is Due - 414 ***")
                    bCheckinNeeded = True
                    GoTo CheckInWithLicenseServer
                End If
                ' The check-in key holds success time plus half a day. Example: a successful check
                ' at 08:00 on day 1 stores 08:00 as last checked, 20:00 on day 1 here, and 08:00
                ' on day 22 as the deadline. A run at 21:00 on day 1 passes both tests and does a
                ' soft check; a run at 19:00 on day 1 falls through and makes no server call.
                If dtCurrentTime >= dtCheckInWithLicenseServerDateTime Then
                    If dtCurrentTime > dtLastCheckedByReportrunnerDateTime Then
                        WriteConsoleAndToDiagnosticFileAndAddToEMailBuffer("*** Checking License With License Server - 416 ***")
                        GoTo CheckInWithLicenseServer
                    End If
                End If
            Catch ex As Exception
                WriteConsoleAndToDiagnosticFileAndAddToEMailBuffer("Error in CheckLicense Routine - 50 - " & ex.Message)
                bCheckinNeeded = True
                GoTo CheckInWithLicenseServer
            End Try
            ' Reached when none of the tests above chose a check: no server call is made and the
            ' result stays True.
            GoTo FinishedCheckIn
CheckInWithLicenseServer:
            Try
                ' bCheckinNeeded separates the outcomes of a failed check. A hard check returns
                ' False. A soft check only updates the last-checked time, which leaves the
                ' half-day mark in the past, so the next run attempts a soft check again.
                If Not jnIsLicenseInGoodStandingOnLicenseServer() Then
                    If bCheckinNeeded Then
                        bReturn = False
                    Else
                        IniWriteValue(strMireNiaLicenseINIFile, "MireNiaLicense", strMireNiaLicenseDateLastCheckedByReportrunner, jnEncryptString(CStr(dtCurrentTime), ""))
                    End If
                Else
                    WriteConsoleAndToDiagnosticFileAndAddToEMailBuffer("*** License Is In Good Standing With License Server - 418 ***")
                    IniWriteValue(strMireNiaLicenseINIFile, "MireNiaLicense", strMireNiaLicenseDateLastCheckedByReportrunner, jnEncryptString(CStr(dtCurrentTime), ""))
                    ' Success refreshes all three values, restarting both the 12-hour soft window
                    ' and the 21-day deadline from now.
                    IniWriteValue(strMireNiaLicenseINIFile, "MireNiaLicense", strMireNiaLICFileCheckInWithLicenseServerDateTime, jnEncryptString(CStr(dtCurrentTime + TimeSpan.FromDays(0.5)), ""))
                    IniWriteValue(strMireNiaLicenseINIFile, "MireNiaLicense", strMireNiaLicenseDateOfLastLicenseCheckIn, jnEncryptString(CStr(dtCurrentTime + TimeSpan.FromDays(21)), ""))
                End If
            Catch ex As Exception
                Dim bt7 As Boolean = WriteConsoleAndToDiagnosticFileAndAddToEMailBuffer("Error in CheckLicense Routine - 100 - " & ex.Message)
            End Try
        End If
FinishedCheckIn:
        Dim bt8 As Boolean = WriteConsoleAndToDiagnosticFileAndAddToEMailBuffer("*** Finished Checking If Report Should Check In With License Server - 410 ***")
        Return bReturn
    End Function
    Sub jnSetReportRunner3DayEvaluationLicense()
        Me.LicenseCode = strReportRunner3DayEvaluationLicense
    End Sub
    ''' <summary>
    ''' Runs the good-standing check and turns the result into user text. Its failure branch also
    ''' revokes permission to run batches or view reports through the global flag. Whatever the
    ''' outcome, it ends by refreshing the base license object and calling ResetDeveloperAccessLoop.
    ''' </summary>
    Function jnCheckStatusOfLicenseOnServerAndReturnMessage() As String
        'returns a message describing the state of the license on the server
        Dim strMessage As String = ""
        If jnIsLicenseInGoodStandingOnLicenseServer() Then
            strMessage = "The License Is In Good Standing On The License Server."
            strMessage = strMessage & " Licensed To: " & My.Application.gCustomerName & vbCrLf
            ' Expiry date and time are appended only for non-evaluation licenses.
            If Not Me.IsEvaluationLicense() Then
                strMessage = strMessage & "License Expires On " & CStr(Me.DateExpires.ToShortDateString()) & " At " & CStr(Me.DateExpires.ToShortTimeString()) & vbCrLf
            End If
        ElseIf jnExceptionMessage.Contains("Skipped Check") Then
            strMessage = ""
            strMessage = "Report Failed To Check With Server As Last Check In Was Done Less Than 12 Hours Ago."
        Else
            strMessage = "Did Not Check With Server Or Could Not."
            My.Application.gLicenseCanRunBatchesOrViewReports = False
            ' The product short name is compared upper-cased. Each of the two known names gets its
            ' own sentence, and any other name gets the generic support sentence.
            If My.Application.gProductShortName.ToUpper() = "RPTRUNNER" Then
                strMessage &= " Report Runner Batches Cannot Be Run Until The License Is Verified."
            ElseIf My.Application.gProductShortName.ToUpper() = "RPTVWR" Then
                strMessage &= " Reports Cannot Be Viewed Until The License Is Verified."
            Else
                strMessage &= " Please Contact Report Runner Support."
            End If
        End If

        Me.Refresh()
        Call ResetDeveloperAccessLoop()

        Return strMessage
    End Function
    ''' <summary>
    ''' Runs four passes (loop values 0, 10, 20 and 30) of removing, deactivating and resetting the
    ''' license state. Each pass has its own Try, so a failure is logged and the next pass still
    ''' runs; a failure partway through a pass skips only that pass's remaining resets.
    ''' </summary>
    Sub jnCleanMachineOfLicensing()
        For intFileLoop As Integer = 0 To 30 Step 10
            Dim bt As Boolean = WriteConsoleAndToDiagnosticFileAndAddToEMailBuffer("*** Removing License Information From Machine - Pass " & intFileLoop.ToString())
            Try
                Dim bRemoved As Boolean = Me.Remove()
                Dim bDeactivated As Boolean = Me.Deactivate()
                Me.ResetEvaluationInfo()
                Me.ResetUsageCount()
                Me.ResetCache()
            Catch ex As Exception
                Dim bt1 As Boolean = WriteConsoleAndToDiagnosticFileAndAddToEMailBuffer("Error When Deleting Old License File - 70 - " & ex.Message)
            End Try
        Next
    End Sub
    ''' <summary>
    ''' CryptoLicensing calls this override on its web requests to the license service, which lets
    ''' the INI file supply a proxy. An empty or missing Proxy value returns at once and leaves the
    ''' request's proxy as it was.
    ''' </summary>
    Public Overrides Sub InitWebRequest(ByVal request As System.Net.HttpWebRequest)
        'This code gets the proxy information for the license server
        Dim strRRProxy As String = ""
        Try
            strRRProxy = IniReadValue(strMireNiaLicenseINIFile, "MireNiaLicense", "Proxy", "").Trim()
            If strRRProxy = "" Then
                Return
            End If
            Dim bt As Boolean = WriteConsoleAndToDiagnosticFileAndAddToEMailBuffer("*** USING MIRENIALICENSE.INI PROXY SETTING FOR LICENSE SERVER - 420 *** " & strRRProxy)
            ' The True argument makes the proxy bypass local addresses.
            Dim wpProxy As System.Net.WebProxy = New System.Net.WebProxy(strRRProxy, True)
            Dim strRRProxyUserName As String = IniReadValue(strMireNiaLicenseINIFile, "MireNiaLicense", "ProxyUserName", "").Trim()
            Dim strRRProxyPassword As String = IniReadValue(strMireNiaLicenseINIFile, "MireNiaLicense", "ProxyPassword", "").Trim()
            ' Credentials are attached only when both the user name and the password are non-empty
            ' after trimming. Having one without the other sends the proxy no credentials.
            If strRRProxyUserName.Trim() <> "" And strRRProxyPassword.Trim() <> "" Then
                Dim bt1 As Boolean = WriteConsoleAndToDiagnosticFileAndAddToEMailBuffer("Using Proxy User Name " & strRRProxyUserName)
                ' The registry value selects which of the two password log lines is written. The
                ' masked form writes one asterisk per password character, so an eight-character
                ' password logs eight asterisks.
                If Reg_ReadSingleValue("Software\MireNia\Report Runner", "LogProxyCredentials") <> "1" Then
                    WriteConsoleAndToDiagnosticFileAndAddToEMailBuffer("Using Proxy Password " & New String("*"c, strRRProxyPassword.Length))
                Else
                    Dim bt2 As Boolean = WriteConsoleAndToDiagnosticFileAndAddToEMailBuffer("** Did Not Log Proxy Password - 30 **")
                End If
                wpProxy.Credentials = New System.Net.NetworkCredential(strRRProxyUserName, strRRProxyPassword)
            End If
            request.Proxy = wpProxy
        Catch ex As Exception
            WriteConsoleAndToDiagnosticFileAndAddToEMailBuffer("System Error While Determining Proxy Address To Contact Report Runner License Server - 1775 - " & ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Stores the code under the ReportRunner key, the same key jnGetLicenseKeyFromINI reads back.
    ''' Write failures are only logged.
    ''' </summary>
    Sub jnSaveLicenseKeyToINI(ByVal pstrLicenseKey As String)
        Try
            IniWriteValue(strMireNiaLicenseINIFile, "MireNiaLicense", "ReportRunner", pstrLicenseKey)
        Catch ex As Exception
            Dim bt As Boolean = WriteConsoleAndToDiagnosticFileAndAddToEMailBuffer("Error When Saving License Key To INI File - 1800 - " & ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Write failures are only logged, so callers get no signal that the key was not stored.
    ''' </summary>
    Sub jnSaveDeactivationKeyToINI(ByVal pstrDeactivationKey As String)
        Try
            IniWriteValue(strMireNiaLicenseINIFile, "MireNiaLicense", "DeactivationKey", pstrDeactivationKey)
        Catch ex As Exception
            WriteConsoleAndToDiagnosticFileAndAddToEMailBuffer("Error When Saving Deactivation Key To INI File - 1810 - " & ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Strips the same three prefixes as the constructor, in the same order, then assigns the code
    ''' and saves it through the base object. Each test trims first, but when no prefix matches, the
    ''' value is assigned exactly as passed.
    ''' </summary>
    Sub jnSetLicenseCodeFromPassedString(ByVal pstrLicenseCode As String)
        If Left(pstrLicenseCode.Trim(), 8) = "LICENSE:" Then
            Dim bt As Boolean = WriteConsoleAndToDiagnosticFileAndAddToEMailBuffer("*** Removed LICENSE: Prefix From License Code ***")
            pstrLicenseCode = jnGetFieldFromDelimitedString(pstrLicenseCode.Trim(), 2, "LICENSE:")
        End If
        If Left(pstrLicenseCode.Trim(), 12) = "LICENSECODE:" Then
            WriteConsoleAndToDiagnosticFileAndAddToEMailBuffer("*** Removed LICENSECODE: Prefix From License Code ***")
            pstrLicenseCode = jnGetFieldFromDelimitedString(pstrLicenseCode.Trim(), 2, "LICENSECODE:")
        End If
        If Left(pstrLicenseCode.Trim(), 4) = "KEY:" Then
            Dim bt1 As Boolean = WriteConsoleAndToDiagnosticFileAndAddToEMailBuffer("*** Removed KEY: Prefix From License Code ***")
            pstrLicenseCode = jnGetFieldFromDelimitedString(pstrLicenseCode.Trim(), 2, "KEY:")
        End If
        Me.LicenseCode = pstrLicenseCode
        Dim bSaved As Boolean = Me.Save()
    End Sub
    ''' <summary>
    ''' Returns empty both when the key is absent and when reading fails, so callers cannot tell
    ''' those cases apart.
    ''' </summary>
    Function jnGetLicenseKeyFromINI() As String
        Dim strLicenseKey As String = ""
        Try
            strLicenseKey = IniReadValue(strMireNiaLicenseINIFile, "MireNiaLicense", "ReportRunner", "")
        Catch ex As Exception
            Dim bt As Boolean = WriteConsoleAndToDiagnosticFileAndAddToEMailBuffer("Error When Reading License Key From INI File - 1820 - " & ex.Message)
        End Try
        Return strLicenseKey
    End Function
    ''' <summary>
    ''' Reads the whole file as the key, trimmed. A missing or unreadable file is logged and yields
    ''' an empty string, which the constructor then compares against the loaded code.
    ''' </summary>
    Function jnGetLicenseKeyFromLIC(ByVal strLicenseFile As String) As String
        Dim strLicenseKey As String = ""
        Try
            strLicenseKey = File.ReadAllText(strLicenseFile).Trim()
        Catch ex As Exception
            Dim bt As Boolean = WriteConsoleAndToDiagnosticFileAndAddToEMailBuffer("Error When Reading License Key From License File - 1830 - " & ex.Message)
        End Try
        Return strLicenseKey
    End Function
    Function jnGetMachineCode() As String 'jnclasslicensemanager
        jnGetMachineCode = Me.GetLocalMachineCodeAsString()
    End Function
    ''' <summary>
    ''' Thin wrapper that reduces IsFeaturePresentEx to a Boolean for the edition and permission
    ''' checks in this class.
    ''' </summary>
    Function jnGetFeatureValue(ByVal pintFeatureID As Integer) As Boolean
        Dim bReturn As Boolean = False
        If Me.IsFeaturePresentEx(pintFeatureID) Then
            bReturn = True
        Else
            bReturn = False
        End If
        Return bReturn
    End Function
    ''' <summary>
    ''' Copies license facts into My.Application globals: customer name, renewal text, edition, job
    ''' limit, bursting, and the developer and free-edition flags. The four event permissions after
    ''' the branch are set for both evaluation and full licenses. Finally it saves the current code
    ''' to the INI file.
    ''' </summary>
    Friend Sub jnSetGlobalLicenseValues()
        If Me.IsEvaluationLicense() Then
            My.Application.gCustomerName = Me.jnGetCustomDataValue(4743)
            If My.Application.gCustomerName.Trim() = "" Then My.Application.gCustomerName = "None"
            ' 9999 is the cut-off for treating a limit as real. Days are shown when below it,
            ' otherwise executions, otherwise 'Unlimited'. Example: 1 remaining day gives '1 Day
            ' Left' and 5 gives '5 Days Left'; the executions branch uses the same Day wording.
            If Me.RemainingUsageDays < 9999 Then
                If Me.RemainingUsageDays = 1 Then
                    My.Application.gCustomerRenewalDate = CStr(Me.RemainingUsageDays) & " Day Left"
                Else
                    My.Application.gCustomerRenewalDate = CStr(Me.RemainingUsageDays) & " Days Left"
                End If
            ElseIf Me.RemainingExecutions < 9999 Then
                If Me.RemainingExecutions = 1 Then
                    My.Application.gCustomerRenewalDate = CStr(Me.RemainingExecutions) & " Day Left"
                Else
                    My.Application.gCustomerRenewalDate = CStr(Me.RemainingExecutions) & " Days Left"
                End If
            Else
                My.Application.gCustomerRenewalDate = "Unlimited"
            End If

            ' Evaluation licenses of the RPTRUNNER product get Professional settings: 12 jobs with
            ' bursting.
            If My.Application.gProductShortName.ToUpper() = "RPTRUNNER" Then
                My.Application.gLicenseEdition = "Professional"
                My.Application.gLicenseEditionMaxJobs = 12
                My.Application.gbLicenseEditionCanBurst = True
            End If

            My.Application.gDeveloperAuthorized = False
        Else
            Dim bt As Boolean = WriteConsoleAndToDiagnosticFileAndAddToEMailBuffer("*** Setting Global License Values From Full License ***")
            My.Application.gCustomerName = Me.jnGetCustomDataValue(4743)
            My.Application.gCustomerRenewalDate = Me.jnGetCustomDataValue(4749)
            If My.Application.gProductShortName.ToUpper() = "RPTRUNNER" Then
                ' The edition checks run in sequence without Else, so when several edition
                ' features are present, the last one tested wins. For example, with both 512495
                ' and 512507 present, the edition ends as Enterprise with 999 jobs. Every edition
                ' here except Enterprise and Elite also clears the global monitor flag, and a
                ' later Enterprise match does not set it back.
                If jnGetFeatureValue(512515) Then 'Free Edition
                    WriteConsoleAndToDiagnosticFileAndAddToEMailBuffer("*** Free Edition - Personal Version Licensed ***")
                    My.Application.gLicenseEdition = "Free Edition - Personal Version"
                    My.Application.gLicenseEditionMaxJobs = 999
                    My.Application.gbLicenseEditionCanBurst = False
                    If My.Application.gbGlobalMonitorFlag Then
                        My.Application.gbGlobalMonitorFlag = False
                        Dim bt1 As Boolean = WriteConsoleAndToDiagnosticFileAndAddToEMailBuffer("Global Monitor Service Can Only Be Run With The Enterprise Edition")
                    End If
                End If

                If jnGetFeatureValue(512495) Then 'Professional Edition
                    Dim bt2 As Boolean = WriteConsoleAndToDiagnosticFileAndAddToEMailBuffer("*** Professional Edition Licensed ***")
                    My.Application.gLicenseEdition = "Professional"
                    My.Application.gLicenseEditionMaxJobs = 12
                    My.Application.gbLicenseEditionCanBurst = True
                    If My.Application.gbGlobalMonitorFlag Then
                        My.Application.gbGlobalMonitorFlag = False
                        Dim bt3 As Boolean = WriteConsoleAndToDiagnosticFileAndAddToEMailBuffer("Global Monitor Service Can Only Be Run With The Enterprise Edition")
                    End If
                End If

                If jnGetFeatureValue(512501) Then 'Network Edition
                    WriteConsoleAndToDiagnosticFileAndAddToEMailBuffer("*** Network Edition Licensed ***")
                    My.Application.gLicenseEdition = "Network"
                    My.Application.gLicenseEditionMaxJobs = 25
                    My.Application.gbLicenseEditionCanBurst = True
                    If My.Application.gbGlobalMonitorFlag Then
                        My.Application.gbGlobalMonitorFlag = False
                        WriteConsoleAndToDiagnosticFileAndAddToEMailBuffer("Global Monitor Service Can Only Be Run With The Enterprise Edition")
                    End If
                End If

                If jnGetFeatureValue(512507) Then 'Enterprise Edition
                    Dim bt4 As Boolean = WriteConsoleAndToDiagnosticFileAndAddToEMailBuffer("*** Enterprise Edition Licensed ***")
                    My.Application.gLicenseEdition = "Enterprise"
                    My.Application.gLicenseEditionMaxJobs = 999
                    My.Application.gbLicenseEditionCanBurst = True
                End If

                If jnGetFeatureValue(588359) Then 'Elite Edition
                    Dim bt5 As Boolean = WriteConsoleAndToDiagnosticFileAndAddToEMailBuffer("*** Elite Edition Passed License Check On Start Of Job Service ***")
                    My.Application.gLicenseEdition = "Elite"
                    My.Application.gLicenseEditionMaxJobs = 999
                    My.Application.gbLicenseEditionCanBurst = True
                End If

                If jnGetFeatureValue(635273) Then 'dialer Edition
                    Dim bt6 As Boolean = WriteConsoleAndToDiagnosticFileAndAddToEMailBuffer("*** Dialer Edition Passed License Check On Start Of Job Service ***")
                    My.Application.gLicenseEdition = "Dialer"
                    My.Application.gLicenseEditionMaxJobs = 999
                    My.Application.gbLicenseEditionCanBurst = True
                    If My.Application.gbGlobalMonitorFlag Then
                        My.Application.gbGlobalMonitorFlag = False
                        Dim bt7 As Boolean = WriteConsoleAndToDiagnosticFileAndAddToEMailBuffer("Global Monitor Service Can Only Be Run With The Enterprise Edition")
                    End If
                End If

                If jnGetFeatureValue(612841) Then 'View Edition No Batch Features
                    WriteConsoleAndToDiagnosticFileAndAddToEMailBuffer("*** View Edition Licensed ***")
                    My.Application.gLicenseEdition = "View"
                    My.Application.gLicenseEditionMaxJobs = 999
                    My.Application.gbLicenseEditionCanBurst = True
                    If My.Application.gbGlobalMonitorFlag Then
                        My.Application.gbGlobalMonitorFlag = False
                        Dim bt8 As Boolean = WriteConsoleAndToDiagnosticFileAndAddToEMailBuffer("Global Monitor Service Can Only Be Run With The Enterprise Edition")
                    End If
                End If
            End If

            ' The developer and free-edition flags are set only for full licenses. The evaluation
            ' branch forces developer access off and leaves the free-edition flag untouched.
            If jnGetFeatureValue(715178) Then
                Dim bt9 As Boolean = WriteConsoleAndToDiagnosticFileAndAddToEMailBuffer("*** User Is Developer Version ***")
                My.Application.gDeveloperAuthorized = True
            Else
                My.Application.gDeveloperAuthorized = False
            End If

            If jnGetFeatureValue(726778) Then
                WriteConsoleAndToDiagnosticFileAndAddToEMailBuffer("*** User Is Running Free Edition ***")
                My.Application.gbIsFreeEdition = True
            Else
                My.Application.gbIsFreeEdition = False
            End If
        End If

        ' These four permissions are read from features for every license type, after the branch
        ' above.
        If jnGetFeatureValue(782359) Then
            WriteConsoleAndToDiagnosticFileAndAddToEMailBuffer("*** User Can Use Server Performance Monitor ***")
            My.Application.gEventServerAuthorized = True
        Else
            My.Application.gEventServerAuthorized = False
        End If

        If jnGetFeatureValue(795733) Then
            WriteConsoleAndToDiagnosticFileAndAddToEMailBuffer("*** EMail Events Licensed - 571966 ***")
            My.Application.gMailEventsAuthorized = True
        Else
            My.Application.gMailEventsAuthorized = False
        End If

        If jnGetFeatureValue(782366) Then
            WriteConsoleAndToDiagnosticFileAndAddToEMailBuffer("*** File Events Licensed - 626126 ***")
            My.Application.gFileEventsAuthorized = True
        Else
            My.Application.gFileEventsAuthorized = False
        End If

        If jnGetFeatureValue(934783) Then
            Dim bt10 As Boolean = WriteConsoleAndToDiagnosticFileAndAddToEMailBuffer("*** SQL change capture and Alert Events Licensed  - 583222 ***")
            My.Application.gSQLEventsAuthorized = True
        Else
            My.Application.gSQLEventsAuthorized = False
        End If

        ' An evaluation license with blank customer data ends with both customer and edition set
        ' to 'None'. So does a full license whose customer field reads 'None' in any case.
        If My.Application.gCustomerName = "None" Then My.Application.gLicenseEdition = "None"
        WriteConsoleAndToDiagnosticFileAndAddToEMailBuffer("End Of Setting Global License Values")
        ' Saving on every call keeps the INI key in step with the code currently loaded.
        Me.jnSaveLicenseKeyToINI(Me.LicenseCode)
        Dim bt11 As Boolean = WriteConsoleAndToDiagnosticFileAndAddToEMailBuffer("Removed Development License Authoriztion At This Time Since Microsoft Security Cert Is Not Signing Report Runner Code Yet - 070")
    End Sub
    ''' <summary>
    ''' Two-level lookup in the license's user data. The numeric id is passed as the field position
    ''' when splitting on '|'; from that field, position 2 after splitting on '=' is returned. For a
    ''' field reading 'Name=X', the result is 'X'.
    ''' </summary>
    Function jnGetCustomDataValue(ByVal pintFieldID As Integer) As String
        Return jnGetFieldFromDelimitedString(jnGetFieldFromDelimitedString(Me.UserData, pintFieldID, "|"), 2, "=")
    End Function
    ''' <summary>
    ''' PingLicenseService reports failure by returning an exception rather than throwing. Both the
    ''' returned and the thrown case set False and fill jnExceptionMessage.
    ''' </summary>
    Function jnPingLicenseServer() As Boolean
        Dim bReturn As Boolean = True
        WriteConsoleAndToDiagnosticFileAndAddToEMailBuffer("*** Checking connection to license server - 470 ***")
        jnExceptionMessage = ""

        Try
            Dim exceptionPinging As Exception = Me.PingLicenseService()
            If exceptionPinging Is Nothing Then
                bReturn = True
            Else
                bReturn = False
                jnExceptionMessage = exceptionPinging.Message
            End If
        Catch ex As Exception
            bReturn = False
            jnExceptionMessage = ex.Message
        End Try
        WriteConsoleAndToDiagnosticFileAndAddToEMailBuffer("*** Finished checking connection to license server - 480 ***")
        Return bReturn
    End Function
    ''' <summary>
    ''' Good standing needs two things: the signature validates locally, and the service reports the
    ''' license as not disabled. The service query has its own Try, so a failed call there yields
    ''' False with its message, and the status is logged only when that query succeeded.
    ''' </summary>
    Function jnIsLicenseInGoodStandingOnLicenseServer() As Boolean
        Dim bReturn As Boolean = True
        Dim bt As Boolean = WriteConsoleAndToDiagnosticFileAndAddToEMailBuffer("*** Checking if license is in good standing with license server - 490 ***")
        jnExceptionMessage = ""
        Try
            'Check if license is in good standing with the license server
            bReturn = Me.ValidateSignature()

            ' The service is consulted only after local signature validation passes.
            If bReturn Then
                Try
                    bReturn = (Me.IsLicenseDisabledInService() = False)
                    WriteConsoleAndToDiagnosticFileAndAddToEMailBuffer("*** License Status On Server = " & Me.Status.ToString())
                Catch exInner As Exception
                    bReturn = False
                    jnExceptionMessage = exInner.Message
                End Try
            End If
        Catch ex As Exception
            bReturn = False
            jnExceptionMessage = ex.Message
            Dim bt1 As Boolean = WriteConsoleAndToDiagnosticFileAndAddToEMailBuffer("error checking if license is in good standing - " & ex.Message)
        End Try
        Dim bt2 As Boolean = WriteConsoleAndToDiagnosticFileAndAddToEMailBuffer("*** Finished checking if license is in good standing with license server - 500 ***")
        Return bReturn
    End Function
    ''' <summary>
    ''' Main gate for running. It decides the result, stores it in
    ''' gLicenseCanRunBatchesOrViewReports and, on failure, puts user-facing text in
    ''' gLicenseErrorMessage. With bSkipLicenseCheck True, all validity checks are skipped and the
    ''' result starts True, but the per-product edition and user checks still run and can turn it
    ''' False.
    ''' </summary>
    Function jnCheckReportRunnerLicense_BothEvaluationAndNonEvaluationLicensing(ByVal bSkipLicenseCheck As Boolean) As Boolean
        Dim bReturn As Boolean = False
        Dim strLicenseProblemMessage As String = ""
        WriteConsoleAndToDiagnosticFileAndAddToEMailBuffer("License Server Is " & Me.LicenseServiceURL)
        Dim bt As Boolean = WriteConsoleAndToDiagnosticFileAndAddToEMailBuffer("License Code Is " & Me.LicenseCode)
        jnExceptionMessage = ""
        If Not bSkipLicenseCheck Then
            'CHECK IF EVALUATION LICENSE HAS EXPIRED
            '========================================
            If Me.IsEvaluationLicense() Then
                Dim bt1 As Boolean = WriteConsoleAndToDiagnosticFileAndAddToEMailBuffer("*** Report Runner Is Evaluation Version - 580 ***")
                Dim strMessageExceptions As String
                ' Evaluation licenses fail first on any status other than Valid, and a
                ' machine-code mismatch is reworded for the user. The keyword test upper-cases
                ' both sides.
                If Me.Status <> LicenseStatus.Valid Then
                    strMessageExceptions = jnGetAllCryptoLicenseStatusExceptionsAsString(Me)
                    If strMessageExceptions.ToUpper().Contains("MachineCodeMismatch".ToUpper()) Then
                        strMessageExceptions = "This evaluation license has already been registered to another user"
                    End If
                    Dim bt2 As Boolean = WriteConsoleAndToDiagnosticFileAndAddToEMailBuffer("*** Report Runner Trial Period Expired - 600 *** " & strMessageExceptions)
                    bReturn = False 'quit out right away if trial is expired
                    jnExceptionMessage = "Report Runner Trial Period Has Expired - " & strMessageExceptions
                    GoTo EndofLicenseCheckProcessing
                End If
                ' A Valid status alone does not pass an evaluation; IsEvaluationExpired is checked
                ' as well.
                If Me.IsEvaluationExpired() Then
                    jnExceptionMessage = "Report Runner Trial Period Has Expired"
                    bReturn = False
                    GoTo EndofLicenseCheckProcessing
                End If

                ' Fewer than one remaining day only logs a warning; the evaluation still passes
                ' here.
                My.Application.gEvaluationDaysRemaining = Me.RemainingUsageDays.ToString()
                If Me.RemainingUsageDays < 1 Then
                    WriteConsoleAndToDiagnosticFileAndAddToEMailBuffer("*** Reportrunner Evaluation Expired after deployment error - Check License Value = " & My.Application.gEvaluationDaysRemaining.ToString())
                End If

                bReturn = True
                GoTo CheckEditionProcessing
            End If

            'you've established that this is a regular not evaluation user
            WriteConsoleAndToDiagnosticFileAndAddToEMailBuffer("Move Along - Nothing To See Here...Just A Normal MireNia License - 010")
            If jnCheckNonEvaluationLicense() Then
                Dim bt3 As Boolean = WriteConsoleAndToDiagnosticFileAndAddToEMailBuffer("*** Standard MireNia Report Runner License Has Passed Test - 610 ***")
                bReturn = True
                GoTo CheckEditionProcessing
            End If
            Dim bt4 As Boolean = WriteConsoleAndToDiagnosticFileAndAddToEMailBuffer("*** Standard MireNia Report Runner License Has Failed Test - 615 ***")
            ' Each keyword test overwrites strLicenseProblemMessage, so when the exception text
            ' contains several keywords, the last matching test decides the message. For example,
            ' text containing both 'Expired' and 'Clock' ends as the changed-date message.
            If jnExceptionMessage.ToString().ToUpper().Contains("Expired".ToUpper()) Then
                strLicenseProblemMessage = "The Report Runner License Has Expired"
                Dim bt5 As Boolean = WriteConsoleAndToDiagnosticFileAndAddToEMailBuffer("*** License Check Failed - " & strLicenseProblemMessage)
            End If
            If jnExceptionMessage.ToString().ToUpper().Contains("Disabled".ToUpper()) Then
                strLicenseProblemMessage = "The Report Runner License Has Been Disabled On The License Server"
                Dim bt6 As Boolean = WriteConsoleAndToDiagnosticFileAndAddToEMailBuffer("*** License Check Failed - " & strLicenseProblemMessage)
            End If
            If jnExceptionMessage.ToString().ToUpper().Contains("MACHINECODE") Then
                strLicenseProblemMessage = "The Report Runner License Is Registered To Another Computer"
                Dim bt7 As Boolean = WriteConsoleAndToDiagnosticFileAndAddToEMailBuffer("*** License Check Failed - " & strLicenseProblemMessage)
                Dim bt8 As Boolean = WriteConsoleAndToDiagnosticFileAndAddToEMailBuffer("*** Please Contact Report Runner Support ***")
            End If
            If jnExceptionMessage.ToString().ToUpper().Contains("Instances".ToUpper()) Or jnExceptionMessage.ToString().ToUpper().Contains("Usage".ToUpper()) Or jnExceptionMessage.ToString().ToUpper().Contains("Executions".ToUpper()) Then
                strLicenseProblemMessage = "The Report Runner License Has Exceeded Its Allowed Usage"
                Dim bt9 As Boolean = WriteConsoleAndToDiagnosticFileAndAddToEMailBuffer("*** License Check Failed - " & strLicenseProblemMessage)
            End If
            If jnExceptionMessage.ToString().ToUpper().Contains("SIGNATURE") Then
                strLicenseProblemMessage = "The Report Runner License Code Is Not Valid"
                Dim bt10 As Boolean = WriteConsoleAndToDiagnosticFileAndAddToEMailBuffer("*** License Check Failed - " & strLicenseProblemMessage)
                WriteConsoleAndToDiagnosticFileAndAddToEMailBuffer("*** Please Contact Report Runner Support ***")
            End If
            If jnExceptionMessage.ToString().ToUpper().Contains("Service".ToUpper()) Or jnExceptionMessage.ToString().ToUpper().Contains("Server".ToUpper()) Or jnExceptionMessage.ToString().ToUpper().Contains("Connect".ToUpper()) Then
                strLicenseProblemMessage = "The License Server Could Not Be Reached"
                WriteConsoleAndToDiagnosticFileAndAddToEMailBuffer("*** License Check Failed - " & strLicenseProblemMessage)
                Dim bt11 As Boolean = WriteConsoleAndToDiagnosticFileAndAddToEMailBuffer("*** Please Contact Report Runner Support ***")
            End If
            If jnExceptionMessage.ToString().ToUpper().Contains("Date".ToUpper()) Or jnExceptionMessage.ToString().ToUpper().Contains("Rollback".ToUpper()) Or jnExceptionMessage.ToString().ToUpper().Contains("Clock".ToUpper()) Then
                strLicenseProblemMessage = "The Computer Date Appears To Have Been Changed"
                Dim bt12 As Boolean = WriteConsoleAndToDiagnosticFileAndAddToEMailBuffer("*** License Check Failed - " & strLicenseProblemMessage)
            End If
            If jnExceptionMessage.ToString().ToUpper().Contains("Remote".ToUpper()) Or jnExceptionMessage.ToString().ToUpper().Contains("Terminal".ToUpper()) Or jnExceptionMessage.ToString().ToUpper().Contains("Session".ToUpper()) Then
                strLicenseProblemMessage = "Report Runner Is Not Licensed For Remote Sessions"
                Dim bt13 As Boolean = WriteConsoleAndToDiagnosticFileAndAddToEMailBuffer("*** License Check Failed - " & strLicenseProblemMessage)
                WriteConsoleAndToDiagnosticFileAndAddToEMailBuffer("*** Please Contact Report Runner Support ***")
            End If
            If jnExceptionMessage.ToString().ToUpper().Contains("FEATURE") Then
                strLicenseProblemMessage = "A Required Report Runner Feature Is Not Licensed"
                Dim bt14 As Boolean = WriteConsoleAndToDiagnosticFileAndAddToEMailBuffer("*** License Check Failed - " & strLicenseProblemMessage)
                Dim bt15 As Boolean = WriteConsoleAndToDiagnosticFileAndAddToEMailBuffer("*** Please Contact Report Runner Support ***")
            End If
            bReturn = False
            GoTo EndofLicenseCheckProcessing
        End If
        ' Reached only when the license check was skipped; every other path jumps past this line.
        bReturn = True
CheckEditionProcessing:
        ' For RPTRUNNER the license can be pinned to one Windows user. A registry value of NONE is
        ' taken as unassigned and is claimed by the current user. A different current user fails
        ' the check, but processing still continues to the end label.
        If My.Application.gProductShortName.ToUpper() = "RPTRUNNER" Then
            If jnGetFeatureValue(787814) = True And My.Application.gIsRunningLocal = True Then
                Dim strRegisteredUser As String = Reg_ReadSingleValue("Software\MireNia\Report Runner", "LicensedUser").ToUpper()
                If strRegisteredUser = "NONE".ToUpper() Then
                    strRegisteredUser = Environment.UserName.ToUpper()
                    Reg_Write_Simple_Value_To_Registry("Software\MireNia\Report Runner", "LicensedUser", strRegisteredUser)
                End If
                ' Both names are upper-cased and the comparison ignores case, so a difference in
                ' letter case never fails this test.
                If strRegisteredUser <> Environment.UserName.ToUpper() Then
                    Dim bt16 As Boolean = WriteConsoleAndToDiagnosticFileAndAddToEMailBuffer("*** Licensed User Is " & strRegisteredUser)
                    Dim bt17 As Boolean = WriteConsoleAndToDiagnosticFileAndAddToEMailBuffer("*** Current User Is " & Environment.UserName.ToUpper())
                    bReturn = False
                    jnExceptionMessage = "This Report Runner License Is Registered To Another User On This Computer"
                End If
            End If
        Else
            ' For other products, the same user pinning applies only to RPTVWR. A mismatch asks
            ' whether to move the license to the current user: accepting rewrites the registry
            ' value, and declining fails the check and skips the edition checks below.
            If jnGetFeatureValue(765734) = True And My.Application.gIsRunningLocal = True Then
                If My.Application.gProductShortName.ToUpper() = "RPTVWR" Then
                    Dim strRegisteredViewer As String = Reg_ReadSingleValue("Software\MireNia\Report Runner", "LicensedUser").ToUpper()
                    If strRegisteredViewer = "NONE".ToUpper() Then
                        strRegisteredViewer = Environment.UserName.ToUpper()
                        Reg_Write_Simple_Value_To_Registry("Software\MireNia\Report Runner", "LicensedUser", strRegisteredViewer)
                    End If
                    If strRegisteredViewer = Environment.UserName.ToUpper() Then
                        My.Application.gVerifyOnlyOneRDPUser = True
                    Else
                        Dim bt18 As Boolean = WriteConsoleAndToDiagnosticFileAndAddToEMailBuffer("*** Licensed User Is " & strRegisteredViewer)
                        Dim bt19 As Boolean = WriteConsoleAndToDiagnosticFileAndAddToEMailBuffer("*** Current User Is " & Environment.UserName.ToUpper())
                        ' Only a Yes result transfers the license; any other result counts as
                        ' declining.
                        If ShowMessage("Report Runner Is Registered To User " & strRegisteredViewer & ". Do You Want To Transfer The License From " & strRegisteredViewer & " To The Current User? Once Transferred, " & strRegisteredViewer & " Will No Longer Be Able To Run Report Runner On This Computer. Registered User: " & strRegisteredViewer & ".") = MsgBoxResult.Yes Then
                            strRegisteredViewer = Environment.UserName.ToUpper()
                            Reg_Write_Simple_Value_To_Registry("Software\MireNia\Report Runner", "LicensedUser", strRegisteredViewer)
                            Dim bt20 As Boolean = WriteConsoleAndToDiagnosticFileAndAddToEMailBuffer("*** Report Runner User " & strRegisteredViewer & " Accepted As Registered User ***")
                            My.Application.gVerifyOnlyOneRDPUser = True
                        Else
                            bReturn = False
                            Dim bt21 As Boolean = WriteConsoleAndToDiagnosticFileAndAddToEMailBuffer("*** Report Runner User " & Environment.UserName.ToUpper() & " Declined Transfer Of License ***")
                            jnExceptionMessage = "Report Runner Is Registered To Another User On This Computer"
                            GoTo EndofLicenseCheckProcessing
                        End If
                    End If
                End If
            End If
            ' Edition for products other than RPTRUNNER. Feature 782823 gives Professional only
            ' when both viewer enterprise files are set, otherwise View. Feature 527883 gives View
            ' and clears both file settings. Having neither feature fails the check.
            If jnGetFeatureValue(782823) Then
                If My.Application.gViewerEnterpriseReportsFile <> "NONE" And My.Application.gViewerEnterpriseUsersFile <> "NONE" Then
                    My.Application.gLicenseEdition = "Professional"
                Else
                    My.Application.gLicenseEdition = "View"
                    Dim bt22 As Boolean = WriteConsoleAndToDiagnosticFileAndAddToEMailBuffer("*** Viewer Enterprise Reports Or Users File Is Not Set ***")
                End If
            ElseIf jnGetFeatureValue(527883) Then
                If My.Application.gViewerEnterpriseReportsFile <> "NONE" And My.Application.gViewerEnterpriseUsersFile <> "NONE" Then
                    Dim bt23 As Boolean = WriteConsoleAndToDiagnosticFileAndAddToEMailBuffer("*** Viewer Enterprise Files Are Not Licensed And Will Be Cleared ***")
                End If
                My.Application.gViewerEnterpriseReportsFile = "NONE"
                My.Application.gViewerEnterpriseUsersFile = "NONE"
                My.Application.gLicenseEdition = "View"
            Else
                bReturn = False
                jnExceptionMessage = "No Report Runner Edition Is Licensed For This Product"
            End If
        End If
EndofLicenseCheckProcessing:
        ' Every path ends here, so the global permission flag always matches the returned value.
        My.Application.gLicenseCanRunBatchesOrViewReports = bReturn
        If Not bReturn Then
            ' The error text prefers the mapped problem message and falls back to the raw
            ' exception text. A separate prefix is used when the free-edition flag is set.
            If Not My.Application.gbIsFreeEdition Then
                If strLicenseProblemMessage.Trim() <> "" Then
                    My.Application.gLicenseErrorMessage = "License Error: " & strLicenseProblemMessage
                Else
                    My.Application.gLicenseErrorMessage = "License Error: " & jnExceptionMessage
                End If
            ElseIf strLicenseProblemMessage.Trim() <> "" Then
                My.Application.gLicenseErrorMessage = "Free Edition License Error: " & strLicenseProblemMessage
            Else
                My.Application.gLicenseErrorMessage = "Free Edition License Error: " & jnExceptionMessage
            End If
        End If
        Return bReturn
    End Function
    ''' <summary>
    ''' Maps any status other than Valid to False and stores the collected status exceptions, which
    ''' the caller then matches against keywords.
    ''' </summary>
    Private Function jnCheckNonEvaluationLicense() As Boolean
        'only called by jnCheckReportRunnerLicense_BothEvaluationAndNonEvaluationLicensing which contains its own license error messages
        'returns true if license is OK. False otherwise
        Dim bReturn As Boolean = False
        Dim bt1 As Boolean = WriteConsoleAndToDiagnosticFileAndAddToEMailBuffer("Test Nonevaluation License")

        jnExceptionMessage = ""
        Try
            If Me.Status <> LicenseStatus.Valid Then
                WriteConsoleAndToDiagnosticFileAndAddToEMailBuffer("Reportrunner License Status Is Not Valid:  " & jnGetAllCryptoLicenseStatusExceptionsAsString(Me))
                bReturn = False
                jnExceptionMessage = jnGetAllCryptoLicenseStatusExceptionsAsString(Me)
            Else
                bReturn = True
            End If
        Catch ex As Exception
            bReturn = False
            jnExceptionMessage = ex.Message
        End Try
        WriteConsoleAndToDiagnosticFileAndAddToEMailBuffer("End Non Evaluation License")
        Return bReturn
    End Function
    ''' <summary>
    ''' Walks every LicenseStatus value. A value with an exception contributes its name and message;
    ''' the current status, when it has no exception, contributes just its name; entries are joined
    ''' by ', '. Example: exceptions on two values A and B give 'A msgA, B msgB'. The
    ''' 'PeriodExpired;' text is then removed from the result.
    ''' </summary>
    Private Function jnGetAllCryptoLicenseStatusExceptionsAsString(ByVal oCryptoLicense As LogicNP.CryptoLicensing.CryptoLicense) As String
        'returns all valid license exceptions as a string
        Dim arr As LogicNP.CryptoLicensing.LicenseStatus() = CType([Enum].GetValues(GetType(LogicNP.CryptoLicensing.LicenseStatus)), LogicNP.CryptoLicensing.LicenseStatus())
        Dim sb As New System.Text.StringBuilder()

        For Each e As LogicNP.CryptoLicensing.LicenseStatus In arr
            Dim ex As Exception = oCryptoLicense.GetStatusException(e)
            If ex IsNot Nothing Then
                If sb.Length > 0 Then
                    sb.Append(", ")
                End If
                sb.Append(e.ToString())
                sb.Append(" ")
                sb.Append(ex.Message)
            ElseIf oCryptoLicense.Status.ToString() = e.ToString() Then
                If sb.Length > 0 Then
                    sb.Append(", ")
                End If
                sb.Append(e.ToString())
            End If
        Next
        Return jnReplaceUnwantedVerbiageInLicensingMessages(sb.ToString())
    End Function
    ''' <summary>
    ''' Removes every occurrence of that text, leaving any separators around it in place.
    ''' </summary>
    Private Function jnReplaceUnwantedVerbiageInLicensingMessages(ByVal strMessageIn As String) As String
        Return Replace(strMessageIn, "PeriodExpired;", "")
    End Function
    ''' <summary>
    ''' Sends two separate commands to the licensing table on the server. The first writes the
    ''' machine name and user name, joined by a backslash, plus the given machine code. The second
    ''' writes the general AES key with the same machine code. Single quotes in the names and the
    ''' machine code are doubled so they stay inside the SQL literals. A true _LastReturnCode is
    ''' treated as failure and logged, and the second command runs either way.
    ''' </summary>
    Friend Sub jnUpdateCustomDataFields(ByVal strMachineCode As String)
        Try
            Dim strCustomData As String = Environment.MachineName.ToString() & "\" & Environment.UserName.ToString()
            Dim strKey As String = cstrLicensingGeneralAESKey()
            Dim strJnClassSQL As New jnClassSQL With {._ConnectionString = "<LICENSE_SERVER_CONNECTION_STRING>"}
            With strJnClassSQL
                ._CommandQuery = "UPDATE licensing SET [MireNiaData] = '" & Replace(strCustomData, "'", "''") & "', [SourceMachineCode] = '" & Replace(strMachineCode, "'", "''") & "'"
            End With
            strJnClassSQL.ExecuteSQLCommand()
            If strJnClassSQL._LastReturnCode Then
                Dim bt As Boolean = WriteConsoleAndToDiagnosticFileAndAddToEMailBuffer("Error When Updating License Server: " & strJnClassSQL._LastErrorMessage)
            End If
            With strJnClassSQL
                ._CommandQuery = "UPDATE licensing SET [LicenseKey] = '" & strKey & "', [SourceMachineCode] = '" & Replace(strMachineCode, "'", "''") & "'"
            End With
            strJnClassSQL.ExecuteSQLCommand()
            If strJnClassSQL._LastReturnCode Then
                Dim bt1 As Boolean = WriteConsoleAndToDiagnosticFileAndAddToEMailBuffer("Error When Updating License Key On License Server: " & strJnClassSQL._LastErrorMessage)
            End If
            strJnClassSQL = Nothing
        Catch ex As Exception
            Dim bt2 As Boolean = WriteConsoleAndToDiagnosticFileAndAddToEMailBuffer("Error When Setting Sourcemachine Item On Server - 1675 - " & ex.Message)
        End Try
    End Sub
End Class
