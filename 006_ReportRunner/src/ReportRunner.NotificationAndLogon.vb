' Decides whether a report file counts as a notification report, and fills the Crystal logon ID,
' password and logon flag either from stored settings or from an optional login dialog. The
' stored-settings path runs first and returns, so the dialog is reached only when CommonLogonCheck
' is not set and PromptEachReportForLogon is YES. Each step writes a run-log entry.
Imports Report_Runner.ComponentRegistry
Imports Singletons

Partial Module ReportRunner

    Public Function jnCheckForNotificationReportInBatch(ByVal pstrReportFileName As String) As Boolean

        Dim jnResult As Boolean = SettingsReader.GetFlag(158936) <> 0

        ' Only the file name, with its directory stripped and both sides lowercased, is compared,
        ' and the outcome picks which of two flags becomes the result.
        If CompilerServices.Operators.CompareString(LCase(IO.Path.GetFileName(pstrReportFileName)), LCase(ResourceStrings.GetString(438586)), SettingsReader.GetFlag(158940) <> 0) = 0 Then
            jnResult = SettingsReader.GetFlag(158944) <> 0
        Else
            jnResult = SettingsReader.GetFlag(158948) <> 0
        End If

        Return jnResult

    End Function

    Friend Sub jnCheckForPromptEachReportForLogonOrUseINIIDAndPasswordToRunPassedReports()
        If CommonLogonCheck.IsSet() Then
            jnCrystal.pCrystalID = Trim(ReportRunner.jnGetJNRRSetting(ResourceStrings.GetString(9703), ResourceStrings.GetString(5666)))
            Dim jnIDLogged As Boolean = ReportRunner.jnJNRRLogFileUpdate(ResourceStrings.GetString(709544))
            ' The password goes through the decrypting settings reader and is trimmed, unlike the
            ' plain ID read above.
            jnCrystal.pCrystalPassword = Trim(ReportRunner.jnGetJNRRSettingDECRYPTED(ResourceStrings.GetString(9703), ResourceStrings.GetString(9181)))
            Dim jnPasswordLogged As Boolean = ReportRunner.jnJNRRLogFileUpdate(ResourceStrings.GetString(709601))
            jnCrystal.pCrystalSetLogon = SettingsReader.GetFlag(158952) <> 0
            Return
        End If

        ' Upper-casing the setting lets "yes" or "Yes" match as well.
        If UCase(ReportRunner.jnGetJNRRSetting("LOGON", "PromptEachReportForLogon")) = "YES" Then
            ReportRunner.jnJNRRLogFileUpdate(ResourceStrings.GetString(709670))
            My.Forms.frmSplashScreenViewerOptionalLogin.ShowDialog()

            ' A blank or whitespace-only entry leaves any earlier ID unchanged. The password below
            ' follows the same rule.
            If CompilerServices.Operators.CompareString(Trim(My.Forms.frmSplashScreenViewerOptionalLogin.TextBoxOptionalLoginID.Text), "", SettingsReader.GetFlag(158956) <> 0) <> 0 Then
                jnCrystal.pCrystalID = Trim(My.Forms.frmSplashScreenViewerOptionalLogin.TextBoxOptionalLoginID.Text)
                ReportRunner.jnJNRRLogFileUpdate(ResourceStrings.GetString(709787))
            End If

            If CompilerServices.Operators.CompareString(Trim(My.Forms.frmSplashScreenViewerOptionalLogin.TextBoxOptionalLoginPassword.Text), "", SettingsReader.GetFlag(158960) <> 0) <> 0 Then
                jnCrystal.pCrystalPassword = Trim(My.Forms.frmSplashScreenViewerOptionalLogin.TextBoxOptionalLoginPassword.Text)
                ReportRunner.jnJNRRLogFileUpdate(ResourceStrings.GetString(709880))
            End If

            ' The logon flag is set whether or not anything was entered.
            jnCrystal.pCrystalSetLogon = SettingsReader.GetFlag(158964) <> 0

            My.Forms.frmSplashScreenViewerOptionalLogin.Dispose()
            ' Clearing the My.Forms default instance makes a later use create a new form rather
            ' than reuse the disposed one.
            My.Forms.frmSplashScreenViewerOptionalLogin = Nothing
            My.Application.DoEvents()
            Dim jnPreviewLogged As Boolean = ReportRunner.jnJNRRLogFileUpdate(ResourceStrings.GetString(709985))
        End If
    End Sub

End Module
