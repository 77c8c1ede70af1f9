' Clean-up helpers for a report runner: application-modal Yes/No and OK/Cancel prompts, an input
' box that yields gZero when left empty, file copy, move and recursive directory reset that report
' failures to status controls, and string routines that remove delimited words and repair URL
' text. The file and directory helpers lean on each other: jnVerifyDirectoryIsEmpty deletes
' through jnVerifyDirectoryDoesNotExist before recreating through jnVerifyDirectoryExists. The
' string routines are built on jnReplaceCharacters and the delimited-value helpers. Option Compare
' Text makes every = and <> string comparison here case-insensitive.
Option Compare Text

Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports System.IO
Imports System.Data.SqlClient
Imports DevComponents.DotNetBar
Imports jn30
Imports jn30.Report_Runner_Unified.jnForm
Imports Newtonsoft.Json
Imports System.Net.Http
Imports System.Speech.Synthesis
Imports System.ServiceProcess

Partial Module jnFunctions

	Public Function jnMsgBoxOKorCancelQuestion(strMessage As String) As MsgBoxResult
		' A message holding a null character gets gSpace appended before it is shown; this check
		' is repeated in the Yes/No variant.
		If jnIsItemInItem(strMessage, Chr(0)) Then
			strMessage = strMessage & gSpace
		End If
		jnMsgBoxOKorCancelQuestion = MsgBox(strMessage, MsgBoxStyle.OkCancel Or MsgBoxStyle.DefaultButton1 Or MsgBoxStyle.Question Or vbApplicationModal, gProductName & " Question")
	End Function

	Public Function jnMsgBoxYesorNoQuestion(strMessage As String) As MsgBoxResult
		If jnIsItemInItem(strMessage, Chr(0)) Then
			strMessage = strMessage & gSpace
		End If
		' DefaultButton2 makes No the default answer, unlike the OK/Cancel prompt, where OK is the
		' default.
		jnMsgBoxYesorNoQuestion = MsgBox(strMessage, MsgBoxStyle.YesNo Or MsgBoxStyle.DefaultButton2 Or MsgBoxStyle.Question Or vbApplicationModal, gProductName & " Question")
	End Function

	Public Function jnMsgBoxInputBoxGetSetting(strPrompt As String, strTitle As String, strDefault As String) As String
		Dim strInput = ""
		Try

			' The box is centred horizontally and placed a little above centre: on a 1920x1080
			' screen X is (1920-400)/2 = 760 and Y is (1080-120)/2.4 = 400.
			strInput = InputBox(strPrompt, strTitle, strDefault, (gScreenWidth - 400) / 2, (gScreenHeight - 120) / 2.4)

			' InputBox returns an empty string both for Cancel and for an empty entry, so both
			' become gZero.
			If strInput = "" Then
				strInput = gZero
			End If
		Catch ex As Exception

			strInput = gZero

			jnLogError()
		End Try

		Return strInput
	End Function

	''' <summary>
	''' Copy a file.
	''' </summary>
	''' <param name="strFileNameIn"></param>
	''' <param name="strFileNameOut"></param>
	''' <param name="bOverwrite"></param>
	''' <returns></returns>
	Public Function jnCopyFile(strFileNameIn As String, strFileNameOut As String, bOverwrite As Boolean) As Boolean
		jnCopyFile = gOFF
		Try

			' Only the source path goes through jnFileDirectoryIOLoadFile; the destination is used
			' as given. With bOverwrite off, an existing destination raises an exception and the
			' function returns gOFF.
			My.Computer.FileSystem.CopyFile(jnFileDirectoryIOLoadFile(strFileNameIn), strFileNameOut, bOverwrite)

			jnCopyFile = gON

		Catch ex As Exception

			giStatusButtonError_Set(gCopy & gSpace & gFile & gSpace & strFileNameIn & gSpace & gStatusCharacter & gSpace & gTo & gSpace & strFileNameOut & gSpace & gBUTNotSuccessfulBecause & gSpace & ex.Message)
			jnCopyFile = gOFF

			jnLogError()
		End Try
	End Function

	''' <summary>
	''' Change the name of these files to .htm's.
	''' </summary>
	''' <param name="strFileName"></param>
	Public Sub jnVerifyAndChangeExportedIndexHTMLFileToIndexHTM(strFileName As String)
		If jnIsFileExistByFullFilePath(strFileName) Then
			' When strFileName exists it is the source, copied to the name derived with gHTML
			' swapped for gHTM. Otherwise it is the destination, filled from the name derived the
			' other way round. Both copies overwrite.
			jnCopyFile(strFileName,
				jnChangeDirectoriesForFileName(jnGetDirectoryNamePath(jnRemoveIfCharIsLast(strFileName, gBackSlash)), gHTML, gHTM),
				    gON)

			' Stops the reverse copy below from also running.
			Exit Sub
		End If

		jnCopyFile(jnChangeDirectoriesForFileName(jnGetDirectoryNamePath(jnRemoveIfCharIsLast(strFileName, gBackSlash)), gHTM, gHTML),
		    strFileName,
		    gON)
	End Sub

	''' <summary>
	''' Overwrite an existing file with another file.
	''' </summary>
	''' <param name="strFileNameIn"></param>
	''' <param name="strFileNameOut"></param>
	''' <param name="bOverwrite"></param>
	''' <returns></returns>
	Public Function jnMoveFile(strFileNameIn As String, strFileNameOut As String, bOverwrite As Boolean) As Boolean
		jnMoveFile = gOFF
		Try

			My.Computer.FileSystem.MoveFile(jnFileDirectoryIOLoadFile(strFileNameIn), strFileNameOut, bOverwrite)

			jnMoveFile = gON

		Catch ex As Exception
			jnMoveFile = gOFF
			Try

				' Unlike the copy failure message, this one carries neither file name, only the
				' exception text.
				giStatusButtonError_Set(gSpace & gMove & gSpace & gFile & gSpace & gStatusCharacter & gSpace & gBUTNotSuccessfulBecause & gSpace & ex.Message)

			Catch

				jnLogError()
			End Try


			' Runs whether or not setting the status message failed, so a failure there logs
			' twice.
			jnLogError()
		End Try

	End Function

	Public Sub jnVerifyDirectoryExists(strDirectory As String)
		If Not jnIO_Exists(strDirectory) Then
			' CreateDirectory also creates any missing parent directories.
			My.Computer.FileSystem.CreateDirectory(strDirectory)
		End If
	End Sub

	''' <summary>
	''' This function will delete all directories and sub-directories and files.  Just to be clear.
	''' </summary>
	''' <param name="strDirectory"></param>
	Public Sub jnVerifyDirectoryIsEmpty(strDirectory As String)
		' Delete must come first; the reverse order would remove the directory that was just
		' created.
		jnVerifyDirectoryDoesNotExist(strDirectory)
		jnVerifyDirectoryExists(strDirectory)
	End Sub

	''' <summary>
	''' This function will delete all directories and sub-directories and files.  Just to be clear.
	''' </summary>
	''' <param name="strDirectory"></param>
	Public Sub jnVerifyDirectoryDoesNotExist(strDirectory As String)

		If strDirectory <> gNB Then
			Try
				If jnIO_Exists(strDirectory) Then
					' Normal attributes are cleared on files only, because a read-only file makes
					' the recursive Directory.Delete throw. Subdirectory attributes are left as
					' they are.
					Dim arrFiles = New DirectoryInfo(strDirectory).GetFiles("*", SearchOption.AllDirectories)
					'reset the file attribute
					For i = 0 To arrFiles.Length - 1
						arrFiles(i).Attributes = FileAttributes.Normal
					Next
					System.IO.Directory.Delete(jnFileDirectoryIOLoadFile(strDirectory), True)
				End If

			Catch ex As Exception

				' Replaces the whole status log text rather than appending to it.
				giStatusLog.Text = Format(gNow, gDateTimeSecondsFormat) & gPlus & gTab & gCantDeleteFile & gSpace & strDirectory & gSpace & "Status - " & gBUTTONotSuccessfulBecause & gSpace & ex.Message

				jnLogError(ex)

			End Try
		End If

	End Sub

	''' <summary>
	''' This function used in jnIO only, should not be used elsewhere.
	''' </summary>
	''' <param name="strDirectory"></param>
	''' <returns></returns>
	Public Function jnDirectoryExists(strDirectory As String) As Boolean

		' gNB is reported as an existing directory, so callers checking it never try to create it.
		If strDirectory = gNB Then
			jnDirectoryExists = gON

		ElseIf My.Computer.FileSystem.DirectoryExists(strDirectory) Then
			jnDirectoryExists = gON

		Else
			jnDirectoryExists = gOFF

		End If

	End Function

	''' <summary>
	''' Return the number of seperators delimited values.
	''' </summary>
	''' <param name="strStringIn"></param>
	''' <param name="chrDelimit"></param>
	''' <returns></returns>
	Public Function jnCountDelimitedValues(strStringIn As String, chrDelimit As String) As Integer

		' No delimiter gives 0, not 1: "a" yields 0 while "a,b,c" with "," yields 3. The split
		' ignores case, so "xHTTPy" split on "http" counts 2.
		If Not jnIsItemInItem(strStringIn, chrDelimit) Then
			jnCountDelimitedValues = 0
			Exit Function
		End If

		jnCountDelimitedValues = Split(strStringIn, chrDelimit, , vbTextCompare).Count
	End Function

	Public Function jnRemoveLeftRightCharacterDelimitedWord(strStringIn As String, strLeftDelimiter As String, strRightDelimiter As String) As String

		Dim strTemp = strStringIn

		' Piece 1 by the right delimiter, then piece 2 of that by the left delimiter: "a [b] c
		' [b]" with "[" and "]" gives "a [b" and then "b". Rewrapped as "[b]", every occurrence is
		' removed, leaving "a  c ".
		strTemp = jnGetDelimitedValue(strTemp, 1, strRightDelimiter)
		strTemp = jnGetDelimitedValue(strTemp, 2, strLeftDelimiter)

		strTemp = strLeftDelimiter & strTemp & strRightDelimiter

		Return jnReplaceCharacters(strStringIn, strTemp, "")
	End Function

	Public Function jnRemoveLeftRightCharacterDelimitedWordButKeepDelimiters(strStringIn As String, strLeftDelimiter As String, strRightDelimiter As String) As String

		Dim strTemp = strStringIn

		strTemp = jnGetDelimitedValue(strTemp, 1, strRightDelimiter)
		strTemp = jnGetDelimitedValue(strTemp, 2, strLeftDelimiter)

		strTemp = strLeftDelimiter & strTemp & strRightDelimiter

		' The same word is found as in the function above, but each occurrence is replaced by the
		' bare pair, so "a [b] c" becomes "a [] c".
		Return jnReplaceCharacters(strStringIn, strTemp, strLeftDelimiter & strRightDelimiter)
	End Function

	Public Function jnProperCase(strStringIn As String) As String
		' ProperCase capitalises the first letter of each word and lowercases the rest.
		jnProperCase = StrConv(strStringIn, VbStrConv.ProperCase)
	End Function

	''' <summary>
	''' Replace Every Character Looked For In A String With Another Character
	''' </summary>
	Public Function jnReplaceCharacters(strStringIn As String, strCharactersToFind As String, strCharactersToReplaceWith As String) As String
		Dim strTemp = ""

		' Nothing compares equal to "" in Visual Basic, so a Nothing input also returns "" without
		' calling Replace.
		If strStringIn <> "" Then

			strTemp = Replace(strStringIn, strCharactersToFind, strCharactersToReplaceWith)

		End If

		Return strTemp

	End Function

	Public Function jnCleanAndVerifyAnyURLFormatting(strStringIn As String) As String

		Dim strTemp = jnReplaceCharacters(strStringIn, gDoubleNonBreakingSpace, " ")

		' Each pass swaps one non-breaking space before a space, so repeating it collapses runs.
		' Three in a row before a space need all three passes.
		strTemp = jnReplaceCharacters(strTemp, gNonBreakingSpace & gSpace, gSpace)
		strTemp = jnReplaceCharacters(strTemp, gNonBreakingSpace & gSpace, gSpace)
		strTemp = jnReplaceCharacters(strTemp, gNonBreakingSpace & gSpace, gSpace)

		strTemp = jnReplaceCharacters(strTemp, "file:/// http", "http")
		strTemp = jnReplaceCharacters(strTemp, "file:///", "http")

		Dim strTemp1 = ""
		Dim strCodeOut = ""

		' Counted once, before both loops, even though strTemp changes inside them; with no "http"
		' it is 0 and both loops are skipped.
		Dim iCount = jnCountDelimitedValues(strTemp, "http")

		Try
			For c1 = 1 To iCount
				strTemp1 = jnGetDelimitedWord(strTemp, c1, "http")

				strTemp1 = jnGetDelimitedValue(strTemp1, 1, " ")
				strTemp1 = jnGetDelimitedValue(strTemp1, 1, "")

				strCodeOut = jnReplaceCharacters(strTemp1, " ", "")

				' Every occurrence of the piece in the whole string is replaced, not only the
				' occurrence at position c1.
				strTemp = jnReplaceCharacters(strTemp, strTemp1, strCodeOut)

			Next

		Catch ex As Exception
			' An exception ends the remaining iterations, but the second pass still runs on the
			' partly cleaned string.
			giStatusButtonError_Set(gBUTNotSuccessfulBecause & gSpace & ex.Message)

		End Try

		strTemp1 = ""
		strCodeOut = ""

		Try
			For c1 = 1 To iCount
				strTemp1 = jnGetDelimitedWord(strTemp, c1, "http")

				strTemp1 = jnGetDelimitedValue(strTemp1, 1, gQuestionMark)
				strTemp1 = jnGetDelimitedValue(strTemp1, 1, " ")

				' This pass cuts each piece at "?" and then at a space, and strips spaces only
				' from pieces that contain "<html".
				If jnIsItemInItem(strTemp1, "<html") Then
					strCodeOut = jnReplaceCharacters(strTemp1, " ", "")

					strTemp = jnReplaceCharacters(strTemp, strTemp1, strCodeOut)

				End If
			Next

		Catch ex As Exception
			giStatusButtonError_Set(gBUTNotSuccessfulBecause & gSpace & ex.Message)

		End Try

		Return strTemp

	End Function

End Module
