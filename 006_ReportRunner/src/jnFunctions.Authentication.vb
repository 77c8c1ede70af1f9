Imports System.IO
Imports System.Security
Imports System.Data.OleDb
Imports System.DirectoryServices
Imports System.Text.RegularExpressions
Imports System.Net.Mail
Imports System.Drawing.Imaging
Imports System.Security.Cryptography

Partial Module jnFunctions
#Region "Authentication"
	''' <summary>
	''' Saves the password under strBAIVKey in the current-user hive through LowLevelFunctions, then
	''' reads it back with jnIsRegistrySetInReg. The result therefore reports whether the value is
	''' found after the write, not only whether the write ran.
	''' </summary>
	Public Function jnSetAuthentication(ByVal strPassword As String) As Boolean
		Dim EnCrDeCr As New LowLevelFunctions
		Call EnCrDeCr.jnSaveAnyRegSetting(str_HiveKeyCurrentUser, strRegistryTCCKey, strBAIVKey, strPassword, bEncrypt:=CBool(iREGISTRY_NOT_ENCRYPTED))
		If EnCrDeCr.jnIsRegistrySetInReg(str_HiveKeyCurrentUser, strRegistryTCCKey, strBAIVKey, strPassword, iREGISTRY_NOT_ENCRYPTED) = False Then
			Return iREGISTRY_INVALID
		Else
			Return iREGISTRY_VALID
		End If

	End Function
	''' <summary>
	''' Makes the same registry check as jnSetAuthentication without writing, so it tells whether
	''' that password was stored earlier.
	''' </summary>
	Public Function jnCheckAuthentication(ByVal strPassword As String) As Boolean
		Dim EnCrDeCr As New LowLevelFunctions
		If EnCrDeCr.jnIsRegistrySetInReg(str_HiveKeyCurrentUser, strRegistryTCCKey, strBAIVKey, strPassword, iREGISTRY_NOT_ENCRYPTED) = False Then
			Return iREGISTRY_INVALID
		Else
			Return iREGISTRY_VALID
		End If
	End Function

	''' <summary>
	''' The credential comes from strCredentialDataInput_Constant, split on gstrStringToSplitOn. It
	''' is stored through jnSaveAnyRegSetting under the login with its dots removed, so login "a.b"
	''' uses the name "ab".
	''' </summary>
	Public Function jnEncryptIt(ByVal strLogin As String, Optional ByVal strSaltPassed As String = "") As String
		jnEncryptIt = ""
		Try

			If gDebugEncryption = True Then
				Call jnLogFile("Encryption Debug Start")
			End If

			Dim EncrypterDecrypter As New LowLevelFunctions
			Dim strCredentialDataInput As String
			strCredentialDataInput = strCredentialDataInput_Constant
			Dim strCredentialBuilder As String
			strCredentialBuilder = EncrypterDecrypter.jnGetNextCredential(strCredentialDataInput, gstrStringToSplitOn)
			' The cut happens before the salt is added, so the salt is never shortened.
			If Len(strCredentialBuilder) > iHASHED_PASSWORD_LENGTH Then strCredentialBuilder = Left(strCredentialBuilder, iHASHED_PASSWORD_LENGTH)
			If Not strSaltPassed = "" Then
				strCredentialBuilder = strCredentialBuilder & strSaltPassed
			End If
			jnEncryptIt = EncrypterDecrypter.jnSaveAnyRegSetting(str_HiveKeyCurrentUser, strRegistryTCCKey, Replace(strLogin, ".", ""), Format((strCredentialBuilder)), "", strLogin)
			If gDebugEncryption = True Then
				Call jnLogFile("Encryption Debug End")
			End If
		Catch excep As Exception
			' After an exception with a non-blank login, the result is built from the login's
			' characters read backwards, each shifted by a random amount and sometimes followed by
			' a space. A blank login gives "".
			If Not Trim(strLogin) = "" Then
				Call jnLogFile("Error in jnDeCrypt" & " : " & excep.Message)
				Call jnLogFile("Add this File Header")
				Dim i As Integer
				Dim ss As String = ""

				For i = Len(strLogin) To 1 Step -1
					ss = ss & Chr(Asc(Mid(strLogin, i, 1)) + 5 - (100 * Rnd()))
					jnEncryptIt = jnEncryptIt & Mid(ss, Len(ss), 1) & Space((1000 * Rnd()) Mod 2)
				Next i
				If gHideEncryptionMessage = False Then
					If Len(Dir("C:\Program Files (x86)\HelpDeskCorner.example", FileAttribute.Directory Or FileAttribute.Hidden)) > 0 Then
						Call jnLogFile("Contact the support desk @ HelpDeskCorner.example for your encrypted key.  Temp Data = " & jnEncryptIt)
					End If
				End If
				Call jnLogFile("Encryption Debug End")
			Else
				jnEncryptIt = ""
			End If

		End Try
	End Function

	''' <summary>
	''' The lookups are tried in order: first the registry check, then the dot-stripped value name,
	''' then the raw login. When no branch applies, the result stays "".
	''' </summary>
	Public Function jnDeCryptIt(ByVal strLogin As String, Optional ByVal strSaltPassed As String = "") As String
		jnDeCryptIt = ""
		If gDebugEncryption = True Then
			Call jnLogFile("Decryption Debug Start")
		End If
		Try
			If jnIsRegistrySetInReg(str_HiveKeyCurrentUser, strRegistryTCCKey, Replace(strLogin, ".", ""), strLogin) = True Then
				Dim i As Integer
				Dim ss As String = ""
				Try
					' Starts one character before the end, so the last character is dropped and
					' the rest are read backwards with each code lowered by 5. For example, "abcd"
					' gives "^]\".
					For i = Len(strLogin) - 1 To 1 Step -1
						ss = Mid(((strLogin)), (i), 1)
						jnDeCryptIt = jnDeCryptIt & Chr(Asc(ss) - 5)
					Next i
				Catch excep As Exception
					jnDeCryptIt = "Invalid Data For Encryption: " & strLogin
				End Try
			ElseIf Format((jnGetAnyRegSetting(str_HiveKeyCurrentUser, strRegistryTCCKey, Replace(strLogin, ".", ""), strLogin))) = "" Then
				jnDeCryptIt = jnDeCrypt_New(jnGetAnyRegSetting(str_HiveKeyCurrentUser, strRegistryTCCKey, Replace(strLogin, ".", ""), strLogin), strSaltPassed, Not gbRunningCommandLine)
			ElseIf Format((jnGetAnyRegSetting(str_HiveKeyCurrentUser, strRegistryTCCKey, strLogin, strLogin))) = "" Then
				Dim strTempCheck As String
				strTempCheck = jnGetAnyRegSetting(str_HiveKeyCurrentUser, strRegistryTCCKey, strLogin, strLogin)
				' Unlike the branch above, the salt is appended after decrypting instead of being
				' passed in.
				jnDeCryptIt = jnDeCrypt_New(strTempCheck, "", Not gbRunningCommandLine) & strSaltPassed
			Else
				jnDeCryptIt = jnDeCryptIt
			End If
		Catch excep As Exception
			' Any exception gives the fixed prefix followed by the login.
			jnDeCryptIt = "Invalid Data For Encryption: " & strLogin
		End Try
		If gDebugEncryption = True Then
			Call jnLogFile("Decryption Debug End")
		End If
	End Function
#End Region
	''' <summary>
	''' Accepts an optional sign, digits and an optional fraction that has digits. "-12.5" matches,
	''' while "12." and "1e3" do not.
	''' </summary>
	Public Function RegExCheckIsNumeric(ByVal inputString As String) As Boolean
		Return Regex.IsMatch(inputString, "^[-+]?\d+(\.\d+)?$")
	End Function

	''' <summary>
	''' "OFF" in any letter case shows the timer item with the jnGetNextWeekDay text for Saturday
	''' and resizes the status bar. Any other value hides the item.
	''' </summary>
	Public Sub jnStatusAndTimerOnOrOff(ByVal strOnOrOff As String)
		If UCase(strOnOrOff) = "OFF" Then
			FMain.Status.Items(ITEM_STATUS_TIMER).Text = jnGetNextWeekDay(CustomDayOfWeek.Saturday)
			FMain.Status.ShowItem(ITEM_STATUS_TIMER)
			FMain.Status.SizeToContent()
			FMain.Status.Invalidate()
		Else
			FMain.Status.HideItem(ITEM_STATUS_TIMER)
		End If
	End Sub

	''' <summary>
	''' The message is shown only outside command-line runs, and the program ends in both cases.
	''' </summary>
	Public Sub jnQuitApplicationNow(Optional ByVal strErrorMessage As String = "")
		If gbRunningCommandLine = False Then
			Call FMain.jnDisplayMessage(strErrorMessage)
		End If
		Call jnQuitApplicationNow_NoMessage()
	End Sub

	''' <summary>
	''' End stops the process at once, so no code after a call to this ever runs.
	''' </summary>
	Public Sub jnQuitApplicationNow_NoMessage(Optional ByVal strErrorMessage As String = "")
		End
	End Sub

End Module
