' Reads an encrypted Report Runner license file, checks it, and writes selected values back into
' that file under INI sections such as ENTITY, Accepted and
' LICENSE_REPORT_RUNNER_DATABASE_SERVER1. The decrypted text is first checked for a special
' serial, and may then be checked for an evaluation add-on followed by an expiry date, which
' triggers a notice and enables batches and report viewing. Fields are then cut from the decrypted
' text by locating label strings with InStr and written with WriteStringToINIFile_mk2. A failed
' content check shows a corrupted-license message and clears GoodLicenseLoaded.
Option Compare Text

Imports Microsoft.Win32
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports System.Windows.Forms
Imports System.Security.Cryptography
Imports System.IO
Imports Newtonsoft.Json


Imports DevComponents.DotNetBar.Controls


Partial Public Class jnClassKKLicensingManager2030

#Region "Old Style License Decrypt and Settings"

    '----------------------------------------------------------------------------------------------------
    'Read and build gINIFileSettingsReportRunnerLicenseFile
    '----------------------------------------------------------------------------------------------------
    Private Sub GetAndDecryptReportRunnerLicenseFileSettings(ByVal pLicenseFileName As String)

        ' Paired with the identical Lemon call at the end; the method has no early exit, so both
        ' calls always run.
        Lemon("GetAndDecryptReportRunnerLicenseFileSettings")

        Dim lDecryptedINIFileContents As String

        'Read in and decrypt the Report Runner License file
        If CBool(Len(Left(pLicenseFileName, 1)) = 0) = CBool(Len(Left(pLicenseFileName, 1)) = 0 And (Right(pLicenseFileName, 4) = AddKMP("#rpts") Or Right(pLicenseFileName, 4) = AddKMP("#RPTS"))) Then

            ' For any non-empty file name both sides of the test above are False, so this branch
            ' runs whatever the suffix is; the suffix test only matters when the name is empty.
            lDecryptedINIFileContents = ReadDecryptLicenseFile(JNTextOps.JNReplaceString(pLicenseFileName, "#rpts", "#RPT"))
            ' Processing continues only when the decrypted contents equal this exact value; any
            ' other content falls to the corrupted-license branch below.
            If lDecryptedINIFileContents = AddKMP("7SKE") Then

                'Fix up the string for use with CF
                lDecryptedINIFileContents = JNTextOps.JNReplaceString(lDecryptedINIFileContents, AddKMP("~"), vbNewLine)

                Dim lSpecialSerial As String = AddKMP("<SPECIAL_LICENSE_SERIAL>")
                ' Strips the ENTITY header and CRCID label so that only the value after "CRCID = "
                ' remains.
                Dim lCRCID_For_Encrypting As String = JNTextOps.JNReplaceString(lDecryptedINIFileContents, "[ENTITY]" & vbNewLine & "CRCID = ", "")
                ' The comparison uses the CRCID_For_Encrypting member, not the local value built
                ' on the line above.
                Dim lMatchingCRCID As Boolean = StrComp(CRCID_For_Encrypting, jnEncDecc.Encrypt(lSpecialSerial), CompareMethod.Text) = 0
                If lMatchingCRCID Then

                    Dim lCRCIDWouldExpire As String = ""
                    ' If the decrypted value equals EvaluationLicense, no expiry message is set
                    ' and nothing below changes the license flags.
                    Dim lCRCID_For_Encrypting_Decrypted As String = jnEncDecc.Decrypt(CRCID_For_Encrypting)
                    If StrComp(lCRCID_For_Encrypting_Decrypted, EvaluationLicense) = 0 Then
                        'All good
                    Else

                        'Check if the license can be made to exp
                        'If yes (So License will have Evaluation and a date like 2099
                        Dim lEvalAppendix As String = jnEncDecc.Decrypt(lCRCID_For_Encrypting_Decrypted.Substring(7, 5))
                        ' Zero-based Substring(7, 5) takes characters 7 to 11, and Substring(12)
                        ' takes the rest as a date. A decrypted string shorter than 12 characters
                        ' makes Substring throw, and non-date text makes CDate throw.
                        If StrComp(lEvalAppendix, EvaluationLicense_AddOn) = 0 Then
                            'Yes possible to expire
                            Dim lExpDate As Date = CDate(lCRCID_For_Encrypting_Decrypted.Substring(12))
                            ' The comparison is strictly later than today, so a date equal to
                            ' today is reported as expired.
                            If lExpDate > Date.Today Then
                                lCRCIDWouldExpire = "License expires on " & lExpDate.ToShortDateString & "."
                            Else
                                lCRCIDWouldExpire = "CAUTION: License has expired!"
                            End If

                        Else
                            'All good have serial but no expiration
                        End If

                    End If

                    ' Only an evaluation add-on with a date reaches here. Both the future-date and
                    ' expired cases set the batch/view flag and show the bar.
                    If CBool(lCRCIDWouldExpire <> "") Then

                        ' The message box is skipped in command-line runs; the filter edit box
                        ' gets the same text in both modes.
                        If Not Form1.Instance.gbRunningCommandLine Then
                            JNMsgBox("Special license" & vbNewLine & lCRCIDWouldExpire)
                            JNFilterEditBox("Special license" & vbNewLine & lCRCIDWouldExpire)
                        Else
                            JNFilterEditBox("Special license" & vbNewLine & lCRCIDWouldExpire)
                        End If

                        Form1.Instance.gLicenseCanRunBatchesOrViewReports = True
                        Form1.ShowMetalBar()

                    End If
                End If
                '----------------------------------------------------------------------------------------------------

                'Gather the license server settings
                lDecryptedINIFileContents = jnEncDecc.Decrypt(JNTextOps.JNReplaceString(lDecryptedINIFileContents, AddKMP("LicenseKeys ="), ""))
                ' This is a local variable despite its g prefix; it holds the decrypted
                ' license-server settings.
                Dim gINIFileSettingsReportRunnerLicenseFile As String = lDecryptedINIFileContents

                WriteStringToINIFile_mk2(pLicenseFileName, "ENTITY", "CRCID", JNEncTrim(gINIFileSettingsReportRunnerLicenseFile, 24, "[ENTITY]" & vbNewLine & "CRCID = ", vbNewLine & "Season = "))

                ' InStr is 1-based, and 7 is the length of "Name = ". With the label at position
                ' 10 and "^" at 30, the value starts at 17 and runs 13 characters.
                WriteStringToINIFile_mk2(pLicenseFileName, "ENTITY", "Name", mMid(gINIFileSettingsReportRunnerLicenseFile, InStr(gINIFileSettingsReportRunnerLicenseFile, "Name = ") + 7, InStr(gINIFileSettingsReportRunnerLicenseFile, "^") - (InStr(gINIFileSettingsReportRunnerLicenseFile, "Name = ") + 7)))

                ' 23 is the length of "Number_of_DB_Servers = ". The value runs up to the
                ' [LICENSED_FEATURES] header.
                WriteStringToINIFile_mk2(pLicenseFileName, "Accepted", "Number_of_DB_Servers", mMid(gINIFileSettingsReportRunnerLicenseFile, InStr(gINIFileSettingsReportRunnerLicenseFile, "Number_of_DB_Servers = ") + 23, InStr(gINIFileSettingsReportRunnerLicenseFile, "[LICENSED_FEATURES]") - (InStr(gINIFileSettingsReportRunnerLicenseFile, "Number_of_DB_Servers = ") + 23)))

                ' Takes the text from the start of the section header up to three characters
                ' before [LICENSED_FEATURES].
                WriteStringToINIFile_mk2(pLicenseFileName, "LicenseFile_System", "LicenseFile", mMid(gINIFileSettingsReportRunnerLicenseFile, InStr(gINIFileSettingsReportRunnerLicenseFile, "[SYSTEM_MANAGER_AND_REPORT_RUNNER]"), InStr(gINIFileSettingsReportRunnerLicenseFile, "[LICENSED_FEATURES]") - InStr(gINIFileSettingsReportRunnerLicenseFile, "[SYSTEM_MANAGER_AND_REPORT_RUNNER]") - 3))

                'database servers (typically just one now)
                Dim lCurDatabaseServerStartPos As Integer = InStr(gINIFileSettingsReportRunnerLicenseFile, "[LICENSE_REPORT_RUNNER_DATABASE_SERVER")
                ' InStr returns 0 when the closing tag is absent.
                Dim lCurDatabaseServerEndPos As Integer = InStr(gINIFileSettingsReportRunnerLicenseFile, "[/LICENSE_REPORT_RUNNER_DATABASE_SERVER]")
                If lCurDatabaseServerEndPos < 0 Then lCurDatabaseServerEndPos = 0

                ' Only the first database-server block is found and written, always under SERVER1,
                ' excluding the closing tag.
                WriteStringToINIFile_mk2(pLicenseFileName, "LICENSE_REPORT_RUNNER_DATABASE_SERVER1", "LicenseFile", mMid(gINIFileSettingsReportRunnerLicenseFile, lCurDatabaseServerStartPos, lCurDatabaseServerEndPos - lCurDatabaseServerStartPos))

            Else
                ' Only this path sets GoodLicenseLoaded to False; the success path leaves it
                ' untouched.
                LicenseErrorMessage = Message_License_Corrupted_Or_Invalid
                Call JNMsgBox(Message_License_Corrupted_Or_Invalid & vbNewLine & "Contact " & AddKMP("Contoso Support") _
                & " for software and license support at:" & AddKMP("555-0100.") & vbNewLine & vbNewLine _
                & "Email: " & CompanyEmail + vbNewLine & AddKMP("http://") & "vendor.example", , AddKMP("License Corrupted Or Invalid"))
                GoodLicenseLoaded = False
            End If

        End If

        Lemon("GetAndDecryptReportRunnerLicenseFileSettings")

    End Sub

#End Region


End Class
