Option Strict Off
Option Explicit On

Imports System.IO
Imports System.Runtime.InteropServices
Imports System.Drawing.Printing

Imports Newtonsoft.Json
Imports CrystalDecisions.CrystalReports.Engine
Imports directoryServices = System.DirectoryServices
Imports Chilkat

Partial Module ReportRunner

	'============================================================================================================================================
	' Purpose:  All functions related to Report Runner that use data in the ini file
	'============================================================================================================================================

    'FUNCTIONS TO WRITE/READ FROM/TO THE JNRR.INI or the JNRR_Custom.INI file as required
    Friend Function jnGetJNRRSetting(ByVal strSection As String, ByVal strKey As String) As String

		jnGetJNRRSetting = "~"  'SET NO MATTER WHAT...DREAM UP A VALUE NOT LIKELY TO BE USED HERE...

		Try
			Dim bMutexFailed As Boolean = False
			Dim objMutex As jnClassMutex = New jnClassMutex
			' There is no retry limit. Each pass waits up to cnMutexTimeOutValue seconds, so a
			' lock that is never released keeps the caller here indefinitely.
			Do
				objMutex._MutexName = "JNCKO"
				objMutex._WaitTimeInSeconds = cnMutexTimeOutValue
                If objMutex.RequestOwnership() = True Then
                    ' A non-empty custom path takes the place of the main ini entirely. Nothing
                    ' falls back to the main file when a key is missing there.
                    If str_JNRR_Custom_INI_Path = "" Then
                        jnGetJNRRSetting = GetPrivateProfileValue(str_JNRR_INI_Path, strSection, strKey, "~")  'SET NO MATTER WHAT...DREAM UP A VALUE NOT LIKELY TO BE USED HERE...
                    Else
                        jnGetJNRRSetting = GetPrivateProfileValue(str_JNRR_Custom_INI_Path, strSection, strKey, "~")  'SET NO MATTER WHAT...DREAM UP A VALUE NOT LIKELY TO BE USED HERE...
                    End If
                    ' Ownership is released only after the read has finished, so no writer can
                    ' change the file in the middle of it.
                    objMutex.ReleaseOwnership(True)
                Else
                    bMutexFailed = True
                End If

                ' The object is reset on failure as well as on success, so each retry starts from
                ' a fresh instance.
                objMutex.ResetObject()
                objMutex = Nothing  'NEEDED SO IT DESTROYS ALL INSTANCES OF THIS FOR OTHER REQUESTERS (2 OR MORE) WAITING FOR THE MUTEX OWNERSHIP...
                If bMutexFailed = False Then Exit Do
                ' Sleep(0) gives up the rest of the time slice before the next attempt, so other
                ' waiting threads can run.
                System.Threading.Thread.Sleep(0)
                bMutexFailed = False
                objMutex = New jnClassMutex
            Loop
        Catch ex As Exception
            ' Only the section and key are logged; the exception itself is dropped and the caller
            ' sees "~".
            LogJunk("  SECTION=" & strSection & "   SETTING=" & strKey)
            jnGetJNRRSetting = "~"
        End Try

    End Function

    Friend Sub jnSetJNRRSetting(ByVal strSection As String, ByVal strKey As String, ByVal strValue As String)

        '------------------------------------------------------------------------------------------
        'USAGE: To write to JNRR.ini a "LastDestination"...
        '   Call jnSetJNRRSetting("DESTINATIONS", "LastDestination", <name of the destination>)
        '------------------------------------------------------------------------------------------
        Dim bMutexFailed As Boolean = False
        ' A free edition writes only the LastDestination key, unless the product is PF_NCR
        ' (compared ignoring case); every other write is dropped without notice.
        If Not (gSD.gbIsFreeEdition And UCase(gSD.gProductShortName) <> UCase(PF_NCR) And strKey <> "LastDestination") Then
            Dim objMutex As jnClassMutex = New jnClassMutex
            Do
                objMutex._MutexName = "JNCKO"
                objMutex._WaitTimeInSeconds = cnMutexTimeOutValue
                If objMutex.RequestOwnership() = True Then
                    If str_JNRR_Custom_INI_Path = "" Then
                        WritePrivateProfileValue(str_JNRR_INI_Path, strSection, strKey, strValue)
                    Else
                        WritePrivateProfileValue(str_JNRR_Custom_INI_Path, strSection, strKey, strValue)
                    End If
                    objMutex.ReleaseOwnership(True)
                Else
                    bMutexFailed = True
                End If

                objMutex.ResetObject()
                objMutex = Nothing  'NEEDED SO IT DESTROYS ALL INSTANCES OF THIS FOR OTHER REQUESTERS (2 OR MORE) WAITING FOR THE MUTEX OWNERSHIP...
                If bMutexFailed = False Then Exit Do
                System.Threading.Thread.Sleep(0)
                bMutexFailed = False
                objMutex = New jnClassMutex
            Loop
        End If
    End Sub

    Friend Function jnGetJNRRSettingDECRYPTED(ByVal strSection As String, ByVal strKey As String) As String
        Dim bMutexFailed As Boolean = False
        jnGetJNRRSettingDECRYPTED = ""
        Dim objMutex As jnClassMutex = New jnClassMutex
        ' Unlike jnGetJNRRSetting there is no Try here, so an exception from reading or decrypting
        ' reaches the caller.
        Do
            objMutex._MutexName = "JNCKO"
            objMutex._WaitTimeInSeconds = cnMutexTimeOutValue
            If objMutex.RequestOwnership() = True Then
                If str_JNRR_Custom_INI_Path = "" Then
                    jnGetJNRRSettingDECRYPTED = GetPrivateProfileValue(str_JNRR_INI_Path, strSection, strKey, "~")
                Else
                    jnGetJNRRSettingDECRYPTED = GetPrivateProfileValue(str_JNRR_Custom_INI_Path, strSection, strKey, "~")
                End If
                ' A missing key comes back as "~" and is returned as is, not decrypted, so callers
                ' test for "~" just as with jnGetJNRRSetting.
                If jnGetJNRRSettingDECRYPTED <> "~" Then
                    jnGetJNRRSettingDECRYPTED = ejnRR_COMMON.DecryptString(jnGetJNRRSettingDECRYPTED, "")
                End If
                objMutex.ReleaseOwnership(True)
            Else
                bMutexFailed = True
            End If

            objMutex.ResetObject()
            objMutex = Nothing  'NEEDED SO IT DESTROYS ALL INSTANCES OF THIS FOR OTHER REQUESTERS (2 OR MORE) WAITING FOR THE MUTEX OWNERSHIP...
            If bMutexFailed = False Then Exit Do
            System.Threading.Thread.Sleep(0)
            bMutexFailed = False
            objMutex = New jnClassMutex
        Loop
    End Function

    Friend Sub jnSetJNRRSettingENCRYPTED(ByVal strSection As String, ByVal strKey As String, ByVal strValue As String, ByVal bSkipFreeEditionCheck As Boolean)
        Dim bMutexFailed As Boolean = False
        ' A free edition writes here only when bSkipFreeEditionCheck is True; otherwise the call
        ' does nothing.
        If bSkipFreeEditionCheck = True OrElse (gSD.gbIsFreeEdition = False) Then
            Dim objMutex As jnClassMutex = New jnClassMutex
            Do
                objMutex._MutexName = "JNCKO"
                objMutex._WaitTimeInSeconds = cnMutexTimeOutValue
                If objMutex.RequestOwnership() = True Then
                    If str_JNRR_Custom_INI_Path = "" Then
                        ' The value is stored encrypted and must be read back with
                        ' jnGetJNRRSettingDECRYPTED; the plain reader returns the stored text as
                        ' it is.
                        WritePrivateProfileValue(str_JNRR_INI_Path, strSection, strKey, ejnRR_COMMON.EncryptString(strValue, ""))
                    Else
                        WritePrivateProfileValue(str_JNRR_Custom_INI_Path, strSection, strKey, ejnRR_COMMON.EncryptString(strValue, ""))
                    End If
                    objMutex.ReleaseOwnership(True)
                Else
                    bMutexFailed = True
                End If

                objMutex.ResetObject()
                objMutex = Nothing  'NEEDED SO IT DESTROYS ALL INSTANCES OF THIS FOR OTHER REQUESTERS (2 OR MORE) WAITING FOR THE MUTEX OWNERSHIP...
                If bMutexFailed = False Then Exit Do
                System.Threading.Thread.Sleep(0)
                bMutexFailed = False
                objMutex = New jnClassMutex
            Loop
        End If
    End Sub

	'============================================================================================================================================
	' Function:  jnSendTheMail
	'  Purpose:  Sends the mail of the given type, with the sender address and name where that type needs them
	'============================================================================================================================================
    Public Function jnSendTheMail(ByVal pstrMailTypeOrNewsletterID As String, ByVal pstrHTMLTextMessage As String) As Boolean

		Dim strFrom As String = ""			   'OPTIONAL PARAMETER TO SendMail METHOD
		Dim strFromName As String = ""		 'OPTIONAL PARAMETER TO SendMail METHOD

        LogJunk("jnSendTheMail: start")

		'--------------------------------------------------------------------------------------------------
		'01. GET "FROM" ADDRESS AND NAME
		'--------------------------------------------------------------------------------------------------
        If pstrMailTypeOrNewsletterID = "EMAIL" Then
            LogJunk("jnSendTheMail: reading the sender address")
            strFrom = modApplicationStartup.gCOT.AssignedEmailAddress
            strFrom = DecryptString(strFrom)
            LogJunk("jnSendTheMail: reading the sender name")
            strFromName = modApplicationStartup.gCOT.Company
            strFromName = DecryptString(strFromName)
            ' An empty company name falls back to the address from GetEmailAddress, so the sender
            ' name is not blank.
            If strFromName = "" Then
                strFromName = ejnRR_COMMON.GetEmailAddress()
            End If
        End If

		'--------------------------------------------------------------------------------------------------
		'03. SET ADDITIONAL PARAMETERS
		'--------------------------------------------------------------------------------------------------
        LogJunk("jnSendTheMail: setting the mail options")
        Dim bClearAttachmentsFolder As Boolean = False
        ' Only an exact "YES" clears the folder. "yes" keeps it, because this comparison is
        ' case-sensitive.
        If GetClearAttachmentsFolderSetting() = "YES" Then
            bClearAttachmentsFolder = True
            LogJunk("jnSendTheMail: the attachments folder will be cleared")
        Else
            LogJunk("jnSendTheMail: the attachments folder is kept")
        End If
        Dim strMailOperationSuccess As String = String.Empty
        Dim strAttachmentsFolder As String = DecryptString(gSD.gTempFolderUnique & "Attachments" & p_oApp.PathDelimiter)
        Dim bAllowSendMailAbortOpenMessages As Boolean = True
        LogJunk("jnSendTheMail: sending the mail")

		'--------------------------------------------------------------------------------------------------
		'04. NOW ACTUALLY SEND THE MAIL
		'--------------------------------------------------------------------------------------------------
        If jnSendMail(pstrMailTypeOrNewsletterID, pstrHTMLTextMessage, strFrom, strFromName, True, bClearAttachmentsFolder, strMailOperationSuccess, strAttachmentsFolder, bAllowSendMailAbortOpenMessages) Then
			jnSendTheMail = True
			strLastMailDestination = ""  ' ALL OK SO DON'T RE TRY THIS DESTINATION
            LogJunk("jnSendTheMail: the mail was sent")
        Else
            ' The destination is cleared on failure as well as on success, so the caller never
            ' retries the same one.
            Beep()
            jnSendTheMail = False
            strLastMailDestination = ""  ' REPORT_RUNNER WILL USE THIS TO BREAK OUT OF THE LOOP....
            LogJunk("jnSendTheMail: the mail failed")
        End If
        LogJunk("jnSendTheMail: end")

    End Function

    Friend Sub jnResetApplicationStyleBLUE()
        ' All five APPLICATIONSTYLES colours are rewritten, so nothing from an earlier scheme is
        ' left behind.
        jnSETTING("APPLICATIONSTYLES", "COLOR000", "&HFFC08000")
        jnSETTING("APPLICATIONSTYLES", "COLOR001", "&H8000000F")
        jnSETTING("APPLICATIONSTYLES", "COLOR002", TOPBOX_COLOR)
        jnSETTING("APPLICATIONSTYLES", "COLOR003", "&HFF000000")
        jnSETTING("APPLICATIONSTYLES", "COLOR004", BOX_OFF_COLOR)
    End Sub

	'============================================================================================================================================
	' Function: jnSetSoundsOnOrOff
	' Purpose:  If we want to allow people to turn off sounds, if from ini there is "NO", disable sounds
	'============================================================================================================================================
    Public Sub jnSetSoundsOnOrOff()
        ' The key is read as spelled here, so renaming it would read a different entry. Any value
        ' except "NO" (in any case) turns sounds on, including "~" for a missing key.
        If UCase(jnGetJNRRSetting("OPTIONS", "ApllicationSounds")) <> "NO" Then
            gSD.gPlaySounds = True
        Else
            gSD.gPlaySounds = False
        End If
    End Sub


End Module
