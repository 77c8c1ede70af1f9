' Reads text files into strings or ArrayLists. The two string loaders give up at once with an
' empty string when the file is missing. When the path contains the local data folder or the
' backup data location, they hold the named mutex "jnLocalDataDirectory" for the read. A failed
' read is retried after a sleep until gMaxTryAgainCount attempts have failed. The three list
' loaders append lines to a list the caller supplies and report success as a Boolean. Option
' Compare Text makes the Like and <> string tests below case-insensitive.
Option Compare Text

Imports System.Data.SqlClient
Imports System.Drawing
Imports System.IO
Imports System.Reflection
Imports System.Threading
Imports System.Windows.Forms
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports DevComponents.DotNetBar.Controls
Imports LogicNP.FileView
Imports LogicNP.FolderView
Imports LogicNP.ShComboBox
Imports LogicNP.ShellObjects
Imports Microsoft.VisualBasic.FileIO
Imports Microsoft.Win32
Imports Newtonsoft.Json
Imports System.Text


Partial Module jnFunctions

#Region "Loading data from files"

	Public Function jnLoadStringFromHTMLTextFile(ByVal strFileName As String) As String

		Dim intTryAgain As Integer = 0

		If jnFiles.jnFile_Exists(strFileName) = False Then
			Return ""
		End If

		' If the extension differs from the text-file extension, the file is not read here; the
		' path and its extension go to Functions.DecodeStringToEncodedURLString, and its result is
		' returned.
		If LCase(Functions.GetExtensionOfFile(strFileName)) <> LCase(GlobalVariables.NETSUITE_TEXT_FILE_EXTENSION) Then
			Return Functions.DecodeStringToEncodedURLString(strFileName, Functions.GetExtensionOfFile(strFileName))
		End If

		' The pattern "*folder*" matches when the folder string appears anywhere in the path, so
		' subfolders and files under either location also take the mutex.
		Dim bUseMutex As Boolean = (LCase(strFileName) Like LCase("*" & GlobalVariables.LOCAL_DATA_FOLDER & "*")) Or (LCase(strFileName) Like LCase("*" & GlobalVariables.gBackupLocalDataLocation & "*"))
		Dim oMutex As jnClassMutex = New jnClassMutex()
		If bUseMutex Then
			'OK, here since we are loading the data from the LOCAL_DATA_FOLDER we are going to use a mutex.
			oMutex._MutexName = "jnLocalDataDirectory"
			oMutex._WaitTimeInSeconds = 1
			oMutex.WaitForMutex()
		End If


		' The loop ends only by returning the content or by Exit Do. For example, with
		' gMaxTryAgainCount = 3, failures 1 and 2 sleep and retry; failure 3 makes intTryAgain 3,
		' which is not below 3, so the method gives up after three attempts.
		Do
			Try
				Dim strFileContent As String = ""
				' ReadAllLines strips line endings, and the loop re-adds vbCrLf after every line,
				' including the last. A file holding "a" LF "b" therefore comes back as "a" CRLF
				' "b" CRLF.
				Dim arrFileLines() As String = System.IO.File.ReadAllLines(strFileName, System.Text.Encoding.UTF8)
				Dim text As String = ""
				For Each text In arrFileLines
					strFileContent = String.Concat(strFileContent, text, vbCrLf)
				Next

				' The mutex is released before returning so other readers of the local data folder
				' are not held up.
				If bUseMutex Then
					oMutex._WaitTimeInSeconds = intTryAgain
					oMutex.ReleaseMutex()
				End If
				oMutex = Nothing

				Return strFileContent

			Catch ex2 As Exception
				intTryAgain += 1

				If intTryAgain < gMaxTryAgainCount Then
					Functions.jnSleep(intSleepInSeconds:=gTryAgainSleepInSeconds)
					LogFunctions.LogThis("BAD FILE; need to create it: " & strFileName & " Exception: " & ex2.Message)
					LogFunctions.LogThis("Trying to read the file again: " & strFileName & ".")
				Else
					If gbRunningCommandLine = True Then
						LogFunctions.LogThis("TRIED TO READ FILE AND FAILED " & strFileName & " Exception: " & ex2.Message)
					Else
						LogFunctions.LogThis("TRIED TO READ FILE AND FAILED " & strFileName & " Exception: " & ex2.Message)
					End If
					' On final failure the mutex is released before leaving the loop, and the
					' caller receives an empty string.
					If bUseMutex Then
						oMutex._WaitTimeInSeconds = intTryAgain
						oMutex.ReleaseMutex()
					End If
					oMutex = Nothing
					Exit Do
				End If
			End Try
		Loop

		Return ""

	End Function


	''' <summary>
	''' Reads the whole file in the code page given by intEncoding and returns it unchanged. An
	''' unsupported code page makes Encoding.GetEncoding throw inside the Try, so it is retried like
	''' any other read failure.
	''' </summary>
	Public Function jnLoadStringFromTextFileEncoded(ByVal strFileName As String, ByVal intEncoding As Integer) As String
		Dim intTryAgain As Integer = 0

		If jnFiles.jnFile_Exists(strFileName) = False Then
			Return ""
		End If

		Dim bUseMutex As Boolean = (LCase(strFileName) Like LCase("*" & GlobalVariables.LOCAL_DATA_FOLDER & "*")) Or (LCase(strFileName) Like LCase("*" & GlobalVariables.gBackupLocalDataLocation & "*"))
		Dim oMutex As jnClassMutex = New jnClassMutex()
		If bUseMutex Then
			'OK, here since we are loading the data from the LOCAL_DATA_FOLDER we are going to use a mutex.
			oMutex._MutexName = "jnLocalDataDirectory"
			' This loader waits on the mutex with 1000, where the HTML loader uses 1.
			oMutex._WaitTimeInSeconds = 1000
			oMutex.WaitForMutex()
		End If

		Do
			Try
				Dim strFileContents As String
				Using stFile As System.IO.StreamReader = New System.IO.StreamReader(strFileName, Encoding.GetEncoding(intEncoding))

				strFileContents = stFile.ReadToEnd
				stFile.Close()
				stFile.Dispose()
				End Using

				If bUseMutex Then
					oMutex._WaitTimeInSeconds = intTryAgain
					oMutex.ReleaseMutex()
				End If
				oMutex = Nothing

				Return strFileContents

			Catch ex2 As Exception
				intTryAgain += 1

				If intTryAgain < gMaxTryAgainCount Then
					Functions.jnSleep(intSleepInSeconds:=gTryAgainSleepInSeconds)
					LogFunctions.LogThis("BAD FILE; need to create it: " & strFileName & " Exception: " & ex2.Message)
					LogFunctions.LogThis("Trying to read the file again: " & strFileName & ".")
				Else
					If gbRunningCommandLine = True Then
						LogFunctions.LogThis("TRIED TO READ FILE AND FAILED " & strFileName & " Exception: " & ex2.Message)
					Else
						LogFunctions.LogThis("TRIED TO READ FILE AND FAILED " & strFileName & " Exception: " & ex2.Message)
					End If
					If bUseMutex Then
						oMutex._WaitTimeInSeconds = intTryAgain
						oMutex.ReleaseMutex()
					End If
					oMutex = Nothing
					Exit Do
				End If
			End Try
		Loop

		Return ""
	End Function

	''' <summary>
	''' Appends each line, trimmed, and skips empty ones. The list is not cleared first. If reading
	''' fails partway, the lines already added stay in the list and the result is False.
	''' </summary>
	Public Function jnLoadArrayPassedFromTextFile(ByVal strFileName As String, ByRef aArrayList As ArrayList) As Boolean
		jnLoadArrayPassedFromTextFile = False
		If jnFiles.jnFile_Exists(strFileName) = False Then
			Exit Function
		End If

		Try
			Using f As System.IO.StreamReader = System.IO.File.OpenText(strFileName)
			Dim strNextLine As String = f.ReadLine()

			While Not strNextLine Is Nothing
				strNextLine = Trim(strNextLine)
				If jnLength(strNextLine) > 0 Then
					aArrayList.Add(Trim(strNextLine))
				End If

				strNextLine = f.ReadLine()
			End While

			f.Close()
			f.Dispose()
			End Using

			jnLoadArrayPassedFromTextFile = True
		Catch ex As Exception
			LogFunctions.LogThis("Failed to jnLoadArrayPassedFromTextFile: " & strFileName & ".")
			jnLoadArrayPassedFromTextFile = False
		End Try

	End Function


	''' <summary>
	''' Same as the trimmed loader, but lines are kept verbatim, including empty ones.
	''' </summary>
	Public Function jnLoadArrayPassedFromTextFileNoTrim(ByVal strFileName As String, ByRef aArrayList As ArrayList) As Boolean
		jnLoadArrayPassedFromTextFileNoTrim = False
		If jnFiles.jnFile_Exists(strFileName) = False Then
			Exit Function
		End If

		Try
			Using f As System.IO.StreamReader = System.IO.File.OpenText(strFileName)
			Dim strNextLine As String = f.ReadLine()

			While Not strNextLine Is Nothing
				Dim n As Integer = aArrayList.Add(strNextLine)
				strNextLine = f.ReadLine()
			End While

			f.Close()
			f.Dispose()
			End Using

			jnLoadArrayPassedFromTextFileNoTrim = True
		Catch ex As Exception
			LogFunctions.LogThis("Failed to jnLoadArrayPassedFromTextFile: " & strFileName & ".")
			jnLoadArrayPassedFromTextFileNoTrim = False
		End Try

	End Function


	''' <summary>
	''' A kept line is added as-is when it is the first line or the previous line started with "|".
	''' Otherwise it is prefixed with intColumnsToAdd blank cells. For lines "A", "|B", "C": "A"
	''' goes in plain, "|B" gets the prefix, and "C" goes in plain. A count of zero or less adds no
	''' cells.
	''' </summary>
	Public Function jnLoadArrayPassedFromTextFileForSmartHTML(ByVal strFileName As String, ByRef aArrayList As ArrayList, ByVal intColumnsToAdd As Integer) As Boolean
		jnLoadArrayPassedFromTextFileForSmartHTML = False

		Dim bAddBlankColumn As Boolean = False

		If jnFiles.jnFile_Exists(strFileName) = False Then
			Exit Function
		End If

		Try
			Using f As System.IO.StreamReader = System.IO.File.OpenText(strFileName)
			Dim strNextLine As String = f.ReadLine()
			Dim bAddedLine As Boolean = False

			While Not strNextLine Is Nothing
				strNextLine = Trim(strNextLine)
				If jnLength(strNextLine) > 0 Then
					If bAddedLine = False Then
						aArrayList.Add(Trim(strNextLine))
					Else
						Dim strHTMLBlankToken As String = "<TD colspan=" & gHTMLColspanValue & ">||</TD>"
						Dim strBlankColumn As String = ""

						For i As Integer = 1 To intColumnsToAdd
							strBlankColumn &= strHTMLBlankToken
						Next

						aArrayList.Add(strBlankColumn & strNextLine)
					End If
				End If

				' This test also runs for blank lines, and an empty string does not start with
				' "|". So a blank line also causes the next kept line to get the prefix.
				If Left(strNextLine, 1) <> "|" Then
					bAddedLine = True
					bAddBlankColumn = True
				Else
					bAddedLine = False
				End If

				strNextLine = f.ReadLine()
			End While

			f.Close()
			f.Dispose()
			End Using

			jnLoadArrayPassedFromTextFileForSmartHTML = True
		Catch ex As Exception
			LogFunctions.LogThis("Failed to jnLoadArrayPassedFromTextFile: " & strFileName & ".")
			jnLoadArrayPassedFromTextFileForSmartHTML = False
		End Try

		' When any line not starting with "|" was seen, the closing table tags are written to the
		' log, not to the list.
		If bAddBlankColumn = True Then
			LogFunctions.LogThis("</TABLE>")
			LogFunctions.LogThis("</CAPTION>")
			LogFunctions.LogThis("</THEAD>")
			LogFunctions.LogThis("</TBODY>")
			LogFunctions.LogThis("</TR>")
			LogFunctions.LogThis("</TABLE>")
		End If
	End Function
#End Region

End Module
