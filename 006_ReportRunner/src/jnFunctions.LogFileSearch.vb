' Scans one folder's log files, skips those excluded by name, and copies up to five of them into a
' new folder, keeping only those that contain the search text when that branch applies and text is
' given. gProductShortName picks the branch. A running counter both limits the copies and picks
' the prefix of each copy's name. The folder is then opened, or a message is shown when nothing
' was copied. Option Compare Text makes the = and <> string comparisons here case-insensitive.
Option Compare Text

Imports System.IO

Partial Module jnFunctions

    ''' <summary>
    ''' Returns True only when at least one file was copied. The directory must exist, since
    ''' GetFiles on a missing path throws and nothing here catches it.
    ''' </summary>
    Public Function jnFindLastLogFilesContainingStringAndCopyToTempFolder(strDirectoryToSearch As String, strStringToFind As String) As Boolean
        '_____________________________________________________________________________
        ' Copy last log files containing error text to report on
        '_____________________________________________________________________________
        Dim files As List(Of FileInfo)
        ' GetFiles with no options lists only the top level, so log files in subfolders are never
        ' considered.
        files = (New DirectoryInfo(strDirectoryToSearch)).GetFiles().ToList()
        ' SortByDate fixes the scan order, so it decides which five eligible files are taken
        ' first.
        files.Sort(AddressOf SortByDate)

        ' If folder doesn't exist, create it or the copy will fail
        Dim dir As String
        ' A new GUID makes each call write to its own folder, so earlier report copies are never
        ' overwritten.
        dir = gAppFolder & jnA("DCABF95977351DCB7AFA956B3BA17FC4") & jnA("0E67AD680B926A47B9CEB5F2B3EDDE7D") & jnA("9A217CCCB9134B9E956744DEE67ACC8A") & Guid.NewGuid.ToString
        dir.jnCreateDirectory()

        ' Counts copies made and picks the name prefix of the next copy. It ends at 0 to 4, or at
        ' 9 after a fifth copy.
        Dim intCounter As Integer = 0
        Dim strFileName As String = ""

        ' Only the first true Case runs. A product name matching neither Case copies nothing, so
        ' the counter stays 0, a message is shown and False is returned.
        Select Case True

            Case gProductShortName = jnNullStr

                ' Text that is only spaces counts as no search text, so the first five eligible
                ' files are copied whatever they contain.
                If Trim(strStringToFind) <> jnEmptyStr Then

                    For Each logFile As FileInfo In files

                        ' And, not AndAlso, so both name tests run for every file. A file is
                        ' skipped if either test fails.
                        If Not logFile.Name.jnContains(jnA("10848AAFE4025E34C04FCA6F32B51630")) And
                            Not logFile.Name.Left(4) = jnA("6F34ED7E719202CB5D93E6B05B3405E4") Then

                            ' Reads each whole file into memory. A read error is not caught here
                            ' and ends the whole call.
                            If File.ReadAllText(logFile.FullName).jnContains(strStringToFind) Then
                                strFileName = logFile.FullName

                                ' The cases differ only in the jnA prefix. The third matching
                                ' file, for example, takes the case 2 prefix, so the copies sort
                                ' in scan order.
                                Select Case intCounter

                                    Case 0
                                        ' Characters of the search text that are invalid in a
                                        ' file name are replaced before it is used in the name.
                                        jnCopyFile(strFileName, dir & jnA("9AD1186C1D99CCA3FAB59BDAFF039F6E") & jnReportFileNamePart(strStringToFind) & jnA("78331BD4B8A7CED7654AB45F80034DDC") & Path.GetFileName(strFileName), True)
                                        intCounter += 1

                                    Case 1
                                        Dim strSuccess As Boolean = jnCopyFile(strFileName, dir & jnA("9D49994EBB3E995FC093C7C8E229C454") & jnReportFileNamePart(strStringToFind) & jnA("78331BD4B8A7CED7654AB45F80034DDC") & Path.GetFileName(strFileName), True)
                                        intCounter += 1

                                    Case 2
                                        jnCopyFile(strFileName, dir & jnA("A4729697EDAC8CBA1BDC6CEE949E81EC") & jnReportFileNamePart(strStringToFind) & jnA("78331BD4B8A7CED7654AB45F80034DDC") & Path.GetFileName(strFileName), True)
                                        intCounter += 1

                                    Case 3
                                        jnCopyFile(strFileName, dir & jnA("4937EFD75B0AD9BC93A1DA244D1E5A5D") & jnReportFileNamePart(strStringToFind) & jnA("78331BD4B8A7CED7654AB45F80034DDC") & Path.GetFileName(strFileName), True)
                                        intCounter += 1

                                    Case 4
                                        Dim strSuccess As Boolean = jnCopyFile(strFileName, dir & jnA("82E8A6847D124F5A0A538020418E06CE") & jnReportFileNamePart(strStringToFind) & jnA("78331BD4B8A7CED7654AB45F80034DDC") & Path.GetFileName(strFileName), True)
                                        ' The counter goes from 4 to 9 here, which still passes
                                        ' the test below.
                                        intCounter += 5
                                        ' Leaving the loop here stops reading the remaining files,
                                        ' so a large folder is not read in full once five matches
                                        ' are found.
                                        Exit For ' Exit After 5 results to keep the error report shorter

                                End Select

                                ' Cleared so no file name carries over to the next pass.
                                strFileName = ""

                            End If

                        End If

                    Next

                Else

                    ' Here every file that passes the name filter is copied, so file contents are
                    ' never read.
                    For Each logFile As FileInfo In files

                        If Not logFile.Name.jnContains(jnA("10848AAFE4025E34C04FCA6F32B51630")) And
                            Not logFile.Name.Left(4) = jnA("6F34ED7E719202CB5D93E6B05B3405E4") Then

                            strFileName = logFile.FullName

                            Select Case intCounter

                                Case 0
                                    Dim strSuccess As Boolean = jnCopyFile(strFileName, dir & jnA("9AD1186C1D99CCA3FAB59BDAFF039F6E") & Path.GetFileName(strFileName), True)
                                    intCounter += 1

                                Case 1
                                    Dim strSuccess As Boolean = jnCopyFile(strFileName, dir & jnA("9D49994EBB3E995FC093C7C8E229C454") & Path.GetFileName(strFileName), True)
                                    intCounter += 1

                                Case 2
                                    Dim strSuccess As Boolean = jnCopyFile(strFileName, dir & jnA("A4729697EDAC8CBA1BDC6CEE949E81EC") & Path.GetFileName(strFileName), True)
                                    intCounter += 1

                                Case 3
                                    Dim strSuccess As Boolean = jnCopyFile(strFileName, dir & jnA("4937EFD75B0AD9BC93A1DA244D1E5A5D") & Path.GetFileName(strFileName), True)
                                    intCounter += 1

                                Case 4
                                    Dim strSuccess As Boolean = jnCopyFile(strFileName, dir & jnA("82E8A6847D124F5A0A538020418E06CE") & Path.GetFileName(strFileName), True)
                                    intCounter += 5
                                    Exit For ' Exit After 5 Results

                            End Select

                            strFileName = ""

                        End If

                    Next

                End If

            ' This branch never reads strStringToFind and copies the first five files that pass
            ' the name filter. The text still picks the message below if nothing is copied.
            Case gProductShortName.In(jnA("D2D13530BD76B653B8804CD9DAAB3483"), jnA("B7CDD09A00C8BF0A1B5546742675774A"))

                For Each logFile As FileInfo In files

                    ' Set before the name filter. Files that fail the filter leave it set, but it
                    ' is reassigned before any further use.
                    strFileName = logFile.FullName

                    If Not logFile.Name.jnContains(jnA("10848AAFE4025E34C04FCA6F32B51630")) And
                        Not logFile.Name.Left(4) = jnA("6F34ED7E719202CB5D93E6B05B3405E4") Then

                        Select Case intCounter

                            Case 0
                                Dim strSuccess As Boolean = jnCopyFile(strFileName, dir & jnA("9AD1186C1D99CCA3FAB59BDAFF039F6E") & Path.GetFileName(strFileName), True)
                                intCounter += 1

                            Case 1
                                Dim strSuccess As Boolean = jnCopyFile(strFileName, dir & jnA("9D49994EBB3E995FC093C7C8E229C454") & Path.GetFileName(strFileName), True)
                                intCounter += 1

                            Case 2
                                Dim strSuccess As Boolean = jnCopyFile(strFileName, dir & jnA("A4729697EDAC8CBA1BDC6CEE949E81EC") & Path.GetFileName(strFileName), True)
                                intCounter += 1

                            Case 3
                                Dim strSuccess As Boolean = jnCopyFile(strFileName, dir & jnA("4937EFD75B0AD9BC93A1DA244D1E5A5D") & Path.GetFileName(strFileName), True)
                                intCounter += 1

                            Case 4
                                Dim strSuccess As Boolean = jnCopyFile(strFileName, dir & jnA("82E8A6847D124F5A0A538020418E06CE") & Path.GetFileName(strFileName), True)
                                intCounter += 5
                                Exit For ' Exit After 5 Results

                        End Select

                        strFileName = ""

                    End If

                Next

        End Select

        ' The folder is opened once at least one file was copied. With no copies it stays on
        ' disk, empty, and a message is shown instead.
        If intCounter > 0 Then

            dir.jnOpenFolder()

        ElseIf Trim(strStringToFind) <> jnEmptyStr Then

            ' Reached when search text was given but no file was copied. The text is shown to the
            ' user.
            jnMsgBox(jnA("2CA2980351F19598A86AAEapperass.ErrorData38C8A7B1FDA4E48F") & strStringToFind & ".")

        Else

            ' Reached when no search text was given and no file was copied.
            jnMsgBox(jnA("9E7AE07D3CAAC800F7806C1AAE6DC45BD71B3AB72C4DA4CB2E9EE8A"))

        End If

        ' Any count from 1 to 9 gives True.
        Return intCounter > 0

    End Function

    ''' <summary>
    ''' Replaces each character that Path.GetInvalidFileNameChars lists with an underscore. On
    ''' Windows "a/b:c" becomes "a_b_c". Empty text stays empty, so the copy name is just the
    ''' prefixes and the file name.
    ''' </summary>
    Private Function jnReportFileNamePart(strText As String) As String
        For Each c As Char In Path.GetInvalidFileNameChars()
            strText = strText.Replace(c, "_"c)
        Next
        Return strText
    End Function

End Module
