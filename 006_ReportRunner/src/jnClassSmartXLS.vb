''' <summary>
''' Reads, changes and writes back Excel workbook files through the SmartXLS WorkBook object. Each
''' routine uses the binary XLS reader and writer when the format argument equals "&amp;XLS", and
''' the XLSX ones for any other value. Most routines open a file, change it, write it back under the
''' same name and release the workbook. They report success only if the file still exists
''' afterwards, and an exception is logged through jnPrintLine and turned into False. The merge
''' routine builds a workbook in a temporary file, adding sheets one at a time through
''' jnMergeWorksheets, and can protect it with jnProtectWorkBook. Post-processing applies INI
''' settings and can chain into an XLSX re-save and a tab burst; (2 = 2) and (2 = 1) stand for True
''' and False throughout.
''' </summary>
Public Class jnClassSmartXLS

    ''' <summary>
    ''' Returns False at once for an empty list. Otherwise entry 0 becomes sheet 0 and entry k is
    ''' copied into sheet k, so the order of pArrayFileList is the sheet order of the output. The
    ''' result is built in a temporary file and reaches strOutputFileName only after every merge and
    ''' the optional protection have succeeded.
    ''' </summary>
    Friend Function jnSmartXLS_MergeFileList(ByVal strXLSorXLSX As String, ByVal pArrayFileList As ArrayList, ByVal strOutputFileName As String, ByVal strPassword As String) As Boolean
        If pArrayFileList.Count = 0 Then
            jnSmartXLS_MergeFileList = (2 = 1)
        Else
            ' Holds the result for the copy steps: it turns False on a failed first copy or a
            ' failed final copy. Merge and protection failures return False directly instead.
            Dim bolStatusMergeFileList As Boolean = (2 = 2)
            Dim intCounter As Integer = 0
            ' GetTempFileName creates a new empty temporary file and returns its path. The first
            ' workbook is copied onto that path, and every later step edits this file in place.
            Dim strTempFileName As String = System.IO.Path.GetTempFileName()

            ' the first file of the list is the base of the merged workbook
            If Not jnCopyFile(CStr(pArrayFileList.Item(0)), strTempFileName, True) Then
                jnPrintLine("ERROR - Could not copy first file " & CStr(pArrayFileList.Item(0)) & " to " & strTempFileName)
                bolStatusMergeFileList = (2 = 1)
            Else
                jnPrintLine("Copied first file " & CStr(pArrayFileList.Item(0)) & " to " & strTempFileName)

                ' Starts at 1 because entry 0 is already the base. Example: with three files,
                ' entries 1 and 2 land in sheets 1 and 2, each taken from its own sheet 0.
                For intCounter = 1 To pArrayFileList.Count - 1
                    jnPrintLine("Merge into " & strTempFileName & " from file " & CStr(pArrayFileList.Item(intCounter)))
                    ' intCounter is narrowed with CShort, so an index above the Short range would
                    ' throw OverflowException, which this function does not catch. The last
                    ' argument 0 means only the first sheet of each source file is taken.
                    If Not jnMergeWorksheets(strXLSorXLSX, strTempFileName, CShort(intCounter), CStr(pArrayFileList.Item(intCounter)), 0) Then
                        jnPrintLine("ERROR - Merge failed into " & strTempFileName & " from file " & CStr(pArrayFileList.Item(intCounter)))
                        bolStatusMergeFileList = (2 = 1)
                        jnSmartXLS_MergeFileList = bolStatusMergeFileList
                        Exit Function
                    End If
                Next

                ' The password is trimmed before the length test, so one made only of spaces
                ' counts as none. jnProtectWorkBook trims it again before writing.
                If Len(Trim(strPassword)) > 0 Then
                    jnPrintLine("Password is defined. Password protection is being assigned to the merged workbook.")
                    If Not jnProtectWorkBook(strXLSorXLSX, strTempFileName, strPassword) Then
                        jnPrintLine("ERROR - Password protection failed for " & strTempFileName)
                        jnSmartXLS_MergeFileList = (2 = 1)
                        Exit Function
                    End If
                Else
                    jnPrintLine("Password is not defined. No password protection to worksheet is being assigned.")
                End If

                jnPrintLine("Copy merged file " & strTempFileName & " to " & strOutputFileName)
                ' The temporary file is deleted only after a successful copy, so after a failed
                ' copy it stays at strTempFileName, whose path is in the log line above.
                If Not jnCopyFile(strTempFileName, strOutputFileName, True) Then
                    jnPrintLine("ERROR - Could not copy merged file " & strTempFileName & " to " & strOutputFileName)
                    bolStatusMergeFileList = (2 = 1)
                Else
                    System.IO.File.Delete(strTempFileName)
                End If
            End If

            jnSmartXLS_MergeFileList = bolStatusMergeFileList
        End If

    End Function

    ''' <summary>
    ''' Re-saves strFileName over itself, with the trimmed password given as the second argument to
    ''' write or writeXLSX. The LogPassword setting only changes the wording of the log line, and
    ''' neither wording prints the password.
    ''' </summary>
    Friend Function jnProtectWorkBook(ByVal strXLSorXLSX As String, ByVal strFileName As String, ByVal strPassword As String) As Boolean
        jnProtectWorkBook = (2 = 2)
        Try
            jnPrintLine("Start jnProtectWorkBook.")

            Dim pExcelWorkBook As SmartXLS.WorkBook = New SmartXLS.WorkBook

            If strXLSorXLSX = "&XLS" Then
                If UCase(jnGetProgramINIEntry("ReportConfig", "LogPassword")) = UCase("Y") Then
                    jnPrintLine(" Protect WorkBook with password: ********")
                Else
                    jnPrintLine(" Protect WorkBook with password.")
                End If
                jnPrintLine("Open File : " & strFileName)
                pExcelWorkBook.read(strFileName)
                jnPrintLine("Protect File : " & strFileName)
                pExcelWorkBook.write(strFileName, Trim(strPassword))
            Else
                If UCase(jnGetProgramINIEntry("ReportConfig", "LogPassword")) = UCase("Y") Then
                    jnPrintLine(" Protect XLSX WorkBook with password: ********")
                Else
                    jnPrintLine(" Protect XLSX WorkBook with password.")
                End If
                jnPrintLine("Open File : " & strFileName)
                pExcelWorkBook.readXLSX(strFileName)
                jnPrintLine("Protect File : " & strFileName)
                pExcelWorkBook.writeXLSX(strFileName, Trim(strPassword))
            End If

            ' DoEvents lets pending Windows messages run before the workbook is released; the same
            ' step follows each write in this class.
            My.Application.DoEvents()
            pExcelWorkBook.release()

            jnPrintLine("Check File saved : " & strFileName)
            ' The existence check is the only confirmation that the save happened. A write that
            ' throws is handled by the Catch instead.
            If System.IO.File.Exists(strFileName) Then
                jnPrintLine("File saved: " & strFileName & " exists.")
            Else
                jnPrintLine("*WARNING* File: " & strFileName & " does not exist.")
                jnProtectWorkBook = (2 = 1)
            End If

        Catch excep As System.Exception
            jnProtectWorkBook = (2 = 1)
            jnPrintLine("Error jnProtectWorkBook " & excep.ToString)
        End Try

        jnPrintLine("Finished jnProtectWorkBook.")

    End Function

    ''' <summary>
    ''' Renames the single sheet of a workbook and puts the selection on A1. An empty name skips
    ''' everything and still returns True. A workbook with more than one sheet is left unsaved with
    ''' only a warning, and the result stays True as long as the file exists.
    ''' </summary>
    Friend Function jnSetSheetName(ByVal strXLSorXLSX As String, ByVal strFileName As String, ByVal strSheetName As String) As Boolean
        jnSetSheetName = (2 = 2)
        Try
            jnPrintLine("Start jnSetSheetName.")

            ' In Visual Basic a Nothing string also equals "", so both skip here. A name made of
            ' spaces is not caught and goes to setSheetName as is.
            If strSheetName = "" Then
                ' blank SheetName does NOT issue warning.
                jnPrintLine("strSheetName is Null or EQUALS Empty String. jnSetSheetName is being skipped")
                ' Exit Try leads straight to the final log line, leaving the result True.
                Exit Try
            End If

            Dim OutputWorkBook As SmartXLS.WorkBook = New SmartXLS.WorkBook
            jnPrintLine("Open File : " & strFileName)

            If strXLSorXLSX = "&XLS" Then
                OutputWorkBook.read(strFileName)
                ' Only a one-sheet workbook is renamed, so index 0 is always its only sheet.
                If OutputWorkBook.NumSheets > 1 Then
                    jnPrintLine("*WARNING* More than 1 Worksheet defined in WorkBook. Sheet Name is not set.")
                Else
                    jnPrintLine("Set Name set for WorksheetName:" & strSheetName)
                    OutputWorkBook.setSheetName(0, strSheetName)
                    ' Selects the single cell A1, from row 0, column 0 to row 0, column 0, before
                    ' saving.
                    OutputWorkBook.setSelection(0, 0, 0, 0)
                    jnPrintLine("Save File : " & strFileName)
                    OutputWorkBook.write(strFileName)
                    My.Application.DoEvents()
                End If
            Else
                OutputWorkBook.readXLSX(strFileName)
                If OutputWorkBook.NumSheets > 1 Then
                    jnPrintLine("*WARNING* More than 1 Worksheet defined in WorkBook. Sheet Name is not set.")
                Else
                    jnPrintLine("Set Name set for WorksheetName:" & strSheetName)
                    OutputWorkBook.setSheetName(0, strSheetName)
                    OutputWorkBook.setSelection(0, 0, 0, 0)
                    jnPrintLine("Save File : " & strFileName)
                    OutputWorkBook.writeXLSX(strFileName)
                    My.Application.DoEvents()
                End If
            End If

            OutputWorkBook.release()

            jnPrintLine("Check File saved : " & strFileName)
            If System.IO.File.Exists(strFileName) Then
                jnPrintLine("File saved: " & strFileName & " exists.")
            Else
                jnPrintLine("*WARNING* File: " & strFileName & " does not exist.")
                jnSetSheetName = (2 = 1)
            End If

        Catch excep As System.Exception
            jnSetSheetName = (2 = 1)
            jnPrintLine("Error jnSetSheetName " & excep.ToString)
        End Try

        jnPrintLine("Finished jnSetSheetName.")

    End Function

    ''' <summary>
    ''' Copies sheet intFROMSheetNumber2 of the second workbook into sheet intTOSheetNumber1 of the
    ''' first, then rewrites the first file; the second file is only read. Both files are opened by
    ''' the same branch, so they must be in the same format.
    ''' </summary>
    Friend Function jnMergeWorksheets(ByVal strXLSorXLSX As String, ByVal strWorkBookFileName1 As String, ByVal intTOSheetNumber1 As Short, ByVal strWorkBookFileName2 As String, ByVal intFROMSheetNumber2 As Short) As Boolean
        jnMergeWorksheets = (2 = 2)

        jnPrintLine("TO WorkBook: " & strWorkBookFileName1 & " Sheet Number: " & intTOSheetNumber1.ToString())
        jnPrintLine("FROM WorkBook: " & strWorkBookFileName2 & " Sheet Number: " & intFROMSheetNumber2.ToString())

        Dim pTOWorkBook As SmartXLS.WorkBook = Nothing
        Dim pFROMWorkBook As SmartXLS.WorkBook = Nothing
        Try
            pTOWorkBook = New SmartXLS.WorkBook
            pFROMWorkBook = New SmartXLS.WorkBook

            jnPrintLine("Start jnMergeWorksheets.")

            ' This will open the EXISTING TO and FROM files with worksheets and MODIFY the values.
            If strXLSorXLSX = "&XLS" Then
                pTOWorkBook.read(strWorkBookFileName1)
                pFROMWorkBook.read(strWorkBookFileName2)
            Else
                pTOWorkBook.readXLSX(strWorkBookFileName1)
                pFROMWorkBook.readXLSX(strWorkBookFileName2)
            End If

            jnPrintLine(" AFTER Open WorkBooks  ")

            ' Sets the sheet count to the target index plus one so the target sheet exists.
            ' Example: a target of 2 gives 3 sheets and the copy lands in the third. Called in
            ' list order by jnSmartXLS_MergeFileList, the count grows by one per merge.
            pTOWorkBook.NumSheets = intTOSheetNumber1 + 1
            pTOWorkBook.copySheet(pFROMWorkBook, intFROMSheetNumber2, intTOSheetNumber1)
            ' Makes sheet 0 the active sheet again before saving.
            pTOWorkBook.Sheet = 0

            jnPrintLine("Save File : " & strWorkBookFileName1)
            If strXLSorXLSX = "&XLS" Then
                pTOWorkBook.write(strWorkBookFileName1)
            Else
                pTOWorkBook.writeXLSX(strWorkBookFileName1)
            End If

            My.Application.DoEvents()
            pTOWorkBook.release()
            ' Each reference is set to Nothing right after release, so the Finally block does not
            ' release it a second time. If an exception comes first, Finally releases whichever
            ' workbooks are still set.
            pTOWorkBook = Nothing
            pFROMWorkBook.release()
            pFROMWorkBook = Nothing

            jnPrintLine("Check File saved : " & strWorkBookFileName1)
            If System.IO.File.Exists(strWorkBookFileName1) Then
                jnPrintLine("File saved: " & strWorkBookFileName1 & " exists.")
            Else
                jnPrintLine("*WARNING* File: " & strWorkBookFileName1 & " does not exist.")
                jnMergeWorksheets = (2 = 1)
            End If

        Catch excep As System.Exception
            jnMergeWorksheets = (2 = 1)
            jnPrintLine("Error jnMergeWorksheets " & excep.ToString)
        Finally
            If pTOWorkBook IsNot Nothing Then pTOWorkBook.release()
            If pFROMWorkBook IsNot Nothing Then pFROMWorkBook.release()
        End Try

    End Function

    ''' <summary>
    ''' Applies the ReportConfig settings of the INI file in this order: unhide all used columns,
    ''' per-letter settings for columns A to Z, AutoFilter, document properties, then one save.
    ''' After that it may convert the file with SaveAsXLSX and split it with TabBurst. A missing INI
    ''' file or a non-.ini extension skips the main block and still returns True.
    ''' </summary>
    Friend Function jnPostProcessingOnWorkBook(ByVal strXLSorXLSX As String, ByVal strFileName As String, ByVal strINIFile As String) As Boolean
        jnPostProcessingOnWorkBook = (2 = 2)
        Try
            jnPrintLine("Start jnPostProcessingOnWorkBook.")

            ' Check INI File exists
            If Not System.IO.File.Exists(strINIFile) Then
                jnPrintLine(" WARNING INI File does not exist. jnPostProcessingOnWorkBook skipped. Not Aborted.")
                ' Exit Try jumps past the save, but not past the SaveAsXLSX and TabBurst blocks
                ' further down.
                Exit Try
            End If

            ' This comparison ignores case, so a file ending in ".INI" is processed. Any other
            ' extension skips all post-processing here, but the function still returns True.
            If Not String.Equals(System.IO.Path.GetExtension(strINIFile), ".ini", System.StringComparison.OrdinalIgnoreCase) Then
                jnPrintLine(" *WARNING* INI File is not an .ini file. jnPostProcessingOnWorkBook Aborted. Report is still producing. OK.")
                Exit Try
            End If

            ' From here one workbook object holds every change, and the changes reach the disk
            ' only with the single write below.
            Dim objworkbook As SmartXLS.WorkBook = New SmartXLS.WorkBook
            jnPrintLine("Open File : " & strFileName)
            If strXLSorXLSX = "&XLS" Then
                objworkbook.read(strFileName)
            Else
                objworkbook.readXLSX(strFileName)
            End If

            Dim strColumnLetters As String
            Dim strINIValue As String
            Dim strColumnLetter As String
            Dim intColumn As Integer
            Dim bolSkipColumnSettings As Boolean = False

            ' Both sides are compared in upper case, so "y" also turns the option on; the same
            ' holds for AutoFilter, SaveAsXLSX and TabBurst.
            If UCase(jnJustGetEntryValueFromINIFile(strINIFile, "ReportConfig", "UnhideAllColumns", "N")) = UCase("Y") Then
                jnPrintLine("Total Number Of Columns: " & (objworkbook.LastCol + 1).ToString() & ".")
                ' LastCol is a 0-based index, so the loop runs LastCol + 1 times, matching the
                ' count logged above.
                For intColumn = 0 To objworkbook.LastCol
                    jnPrintLine("Unhide Column: " & (intColumn + 1).ToString())
                    objworkbook.setColHidden(intColumn, False)
                Next
                jnPrintLine("Finished Unhide Columns.")

                Try
                    jnPrintLine("Check INI File extension.")
                    ' bolSkipColumnSettings is set only here. When UnhideAllColumns is not Y, the
                    ' column letters below are always processed.
                    If Not String.Equals(UCase(System.IO.Path.GetExtension(strINIFile)), UCase(".INI")) Then
                        jnPrintLine(" *WARNING* INI File extension is not .INI. Column settings are skipped.")
                        bolSkipColumnSettings = True
                    End If
                Catch excepc As System.Exception
                    jnPrintLine("Check the existence of INI file " & excepc.ToString)
                    jnPostProcessingOnWorkBook = (2 = 1)
                    Exit Function
                End Try
            End If

            If Not bolSkipColumnSettings Then
                ' each column letter is an INI entry: HIDE, AUTOFIT or a column width
                strColumnLetters = "A,B,C,D,E,F,G,H,I,J,K,L,M,N,O,P,Q,R,S,T,U,V,W,X,Y,Z"
                strINIValue = ""
                strColumnLetter = ""
                ' Indexes 0 to 25 match the letters A to Z, so no column beyond Z can be set from
                ' the INI file.
                For intColumn = 0 To 25
                    strColumnLetter = jnParseField(strColumnLetters, intColumn + 1, ",")
                    ' The value is trimmed, and an empty value leaves the column untouched.
                    strINIValue = Trim(jnJustGetEntryValueFromINIFile(strINIFile, "ReportConfig", strColumnLetter, ""))
                    If strINIValue <> "" Then
                        If String.Equals(UCase(strINIValue), UCase("HIDE")) Then
                            jnPrintLine("Hide Column: " & UCase(strColumnLetter))
                            objworkbook.setColHidden(intColumn, True)
                        End If
                        If String.Equals(UCase(strINIValue), UCase("AUTOFIT")) Then
                            jnPrintLine("AutoFit Column: " & UCase(strColumnLetter))
                            objworkbook.setColWidthAuto(intColumn, True)
                        End If
                        ' Keeps only the digits of the value; HIDE and AUTOFIT contain none.
                        ' Example: "15" or "W15" gives 15 and a width of 15 * 256 = 3840, while
                        ' "0" changes nothing. A digit string beyond the Integer range makes CInt
                        ' throw, which the outer Catch turns into False.
                        Dim strColumnWidth As String = New String(strINIValue.Where(Function(chrValue) Char.IsDigit(chrValue)).ToArray())
                        If strColumnWidth <> "" Then
                            Dim intColumnWidth As Integer = CInt(strColumnWidth)
                            If intColumnWidth >= 1 Then
                                objworkbook.setColWidth(intColumn, intColumnWidth * 256)
                            End If
                        End If
                    End If
                Next
            End If

            ' Selects from A1 to the last used row and column, then filters that selection. A
            ' failure returns False at once, so the workbook is not saved and neither SaveAsXLSX
            ' nor TabBurst runs.
            If UCase(jnJustGetEntryValueFromINIFile(strINIFile, "ReportConfig", "AutoFilter", "N")) = UCase("Y") Then
                Try
                    jnPrintLine("Start AutoFilter on WorkBook.")
                    objworkbook.setSelection(0, 0, objworkbook.LastRow, objworkbook.LastCol)
                    objworkbook.autoFilter()
                    jnPrintLine("Finished AutoFilter on WorkBook.")
                Catch excepf As System.Exception
                    jnPrintLine("Error AutoFilter on WorkBook " & excepf.ToString)
                    jnPostProcessingOnWorkBook = (2 = 1)
                    Exit Function
                End Try
            End If

            ' Errors here are only logged, so a failed property never changes the result.
            ' AutoRecalc is set only for the XLS format.
            Try
                jnPrintLine("Set Document Properties.")
                Dim pDocumentProperty As SmartXLS.DocumentProperty = objworkbook.DocumentProperty
                pDocumentProperty.Author = "Report Runner"
                pDocumentProperty.Title = "Report"
                If strXLSorXLSX = "&XLS" Then
                    objworkbook.AutoRecalc = True
                End If
                jnPrintLine("Finished Set Document Properties.")
            Catch excepd As System.Exception
                jnPrintLine("Error Set Document Properties for file: " & strFileName)
            End Try

            jnPrintLine("Save File : " & strFileName)
            If strXLSorXLSX = "&XLS" Then
                objworkbook.write(strFileName)
            Else
                objworkbook.writeXLSX(strFileName)
            End If

            My.Application.DoEvents()
            objworkbook.release()

            jnPrintLine("Check File saved : " & strFileName)
            If System.IO.File.Exists(strFileName) Then
                jnPrintLine("File saved: " & strFileName & " exists.")
            Else
                jnPrintLine("*WARNING* File: " & strFileName & " does not exist.")
                jnPostProcessingOnWorkBook = (2 = 1)
            End If

        Catch excep As System.Exception
            jnPostProcessingOnWorkBook = (2 = 1)
            jnPrintLine("Error jnPostProcessingOnWorkBook " & excep.ToString)
        End Try

        Try
            ' Runs even when the main block failed or was skipped. An exception here is caught
            ' without a log line. A False result from jnSave_XLS_As_XLSX returns False and skips
            ' the tab burst.
            If UCase(jnJustGetEntryValueFromINIFile(strINIFile, "ReportConfig", "SaveAsXLSX", "N")) = UCase("Y") Then
                If Not jnSave_XLS_As_XLSX(strFileName) Then
                    jnPostProcessingOnWorkBook = (2 = 1)
                    Exit Function
                End If
            End If
        Catch excepx As System.Exception
        End Try

        jnPrintLine("Finished jnPostProcessingOnWorkBook.")

        ' A failed tab burst makes the return value False. An earlier failure is kept.
        If UCase(jnJustGetEntryValueFromINIFile(strINIFile, "ReportConfig", "TabBurst", "N")) = UCase("Y") Then
            If Not jnSmartXLS_jnTabBurst(strXLSorXLSX, strFileName) Then
                jnPostProcessingOnWorkBook = (2 = 1)
            End If
        End If

    End Function

    ''' <summary>
    ''' Splits one sheet into several at marker cells. Every cell the find call matches is recorded
    ''' and cleared, each marker starts a new sheet named from its text, and each sheet is trimmed
    ''' to its own row range. With one marker or none, the file is not rewritten and the result is
    ''' True.
    ''' </summary>
    Friend Function jnSmartXLS_jnTabBurst(ByVal strXLSorXLSX As String, ByVal strFileName As String) As Boolean
        jnSmartXLS_jnTabBurst = (2 = 2)
        Try
            Dim OutputWorkBook As SmartXLS.WorkBook = New SmartXLS.WorkBook

            jnPrintLine("Open File : " & strFileName)
            If strXLSorXLSX = "&XLS" Then
                OutputWorkBook.read(strFileName)
            Else
                OutputWorkBook.readXLSX(strFileName)
            End If

            jnPrintLine("finished OPEN OUTPUT WORKBOOK")

            Dim i_Generic_Range As ArrayList = New ArrayList
            Dim currentRange As SmartXLS.RangeArea = New SmartXLS.RangeArea
            Dim intLastTab As Integer
            Dim intFirstRow As Integer
            Dim intLastRow As Integer
            Dim intNextTabRow As Integer
            Dim intLastDataRow As Integer
            Dim r1 As Integer
            Dim c1 As Integer

            ' every tab marker found is stored as "row,column,tab name" and cleared from the worksheet
            Do
                ' Each search starts again at row 0, column 0. Because the found cell is cleared
                ' before the next pass, the loop ends only when find returns Nothing.
                r1 = 0
                c1 = 0
                currentRange = OutputWorkBook.find(r1, c1, "[A-Z]|[0-9]", True, True, True)
                If currentRange Is Nothing Then
                    Exit Do
                End If

                c1 = currentRange.FirstCol
                r1 = currentRange.FirstRow
                ' Stored as "row,column,name", where the name is field 2 of the cell text split on
                ' "=". A name that contains a comma is cut at that comma when field 3 is read back
                ' below.
                i_Generic_Range.Add(r1.ToString() & "," & c1.ToString() & "," & Trim(jnParseField(OutputWorkBook.getText(r1, c1), 2, "=")))
                OutputWorkBook.setActiveCell(r1, c1)
                OutputWorkBook.setText(r1, c1, "")
            Loop

            jnPrintLine("Number of tabs found: " & CStr(i_Generic_Range.Count) & ".")
            ' The markers were cleared only in memory, so returning here leaves the file as it
            ' was.
            If i_Generic_Range.Count <= 1 Then
                jnPrintLine("ONLY 1 tab IS PRESENT. NO TAB BURST PROCESSING NEEDED.")
                jnSmartXLS_jnTabBurst = (2 = 2)
                Exit Function
            End If

            jnPrintLine("Last Row: " & OutputWorkBook.LastRow.ToString())
            jnPrintLine("Last Column: " & OutputWorkBook.LastCol.ToString())

            jnPrintLine("Insert Sheet Worksheet")
            ' Sheet 0 takes the first marker's name. Each pass below selects sheet 0 and calls
            ' copySheet with index intCounter1, which is then named from marker intCounter1; the
            ' trimming below treats every sheet as holding all the rows of sheet 0.
            OutputWorkBook.setSheetName(0, jnParseField(CStr(i_Generic_Range.Item(0)), 3, ","))
            For intCounter1 As Integer = 1 To i_Generic_Range.Count - 1
                OutputWorkBook.Sheet = 0
                OutputWorkBook.copySheet(intCounter1)
                OutputWorkBook.setSheetName(intCounter1, jnParseField(CStr(i_Generic_Range.Item(intCounter1)), 3, ","))
                OutputWorkBook.setActiveCell(0, 0)
            Next
            jnPrintLine("Finished create tabs required size")

            ' each tab keeps only the rows between its own marker and the next marker
            intLastTab = i_Generic_Range.Count - 1
            intFirstRow = 0
            intLastRow = 0
            intNextTabRow = 0
            intLastDataRow = 0
            For intCounterTab As Integer = 0 To i_Generic_Range.Count - 1
                OutputWorkBook.Sheet = intCounterTab
                jnPrintLine("In Tab and set copy to variable:" & CStr(i_Generic_Range.Item(intCounterTab)))

                ' Case 0 is tested first, and intLastTab is at least 1 here, so a workbook with
                ' two tabs uses only the first two cases.
                Select Case intCounterTab
                    Case 0
                        intNextTabRow = CInt(jnParseField(CStr(i_Generic_Range.Item(1)), 1, ","))
                        intLastDataRow = OutputWorkBook.LastRow
                        ' clearRange empties the cells, and deleteRange with ShiftRows removes the
                        ' rows, moving any rows below them up.
                        OutputWorkBook.clearRange(intNextTabRow, 0, intLastDataRow, OutputWorkBook.LastCol)
                        OutputWorkBook.deleteRange(intNextTabRow, 0, intLastDataRow, OutputWorkBook.LastCol, SmartXLS.WorkBook.ShiftRows)
                    Case intLastTab
                        intFirstRow = 0
                        intLastRow = CInt(jnParseField(CStr(i_Generic_Range.Item(i_Generic_Range.Count - 1)), 1, ",")) - 1
                        OutputWorkBook.clearRange(intFirstRow, 0, intLastRow, OutputWorkBook.LastCol)
                        OutputWorkBook.deleteRange(intFirstRow, 0, intLastRow, OutputWorkBook.LastCol, SmartXLS.WorkBook.ShiftRows)
                    Case Else
                        ' The tail is removed before the head so that the next marker's row number
                        ' still points at the same row; deleting the head first would shift that
                        ' row up.
                        intNextTabRow = CInt(jnParseField(CStr(i_Generic_Range.Item(intCounterTab + 1)), 1, ","))
                        intLastDataRow = OutputWorkBook.LastRow
                        OutputWorkBook.clearRange(intNextTabRow, 0, intLastDataRow, OutputWorkBook.LastCol)
                        OutputWorkBook.deleteRange(intNextTabRow, 0, intLastDataRow, OutputWorkBook.LastCol, SmartXLS.WorkBook.ShiftRows)
                        intFirstRow = 0
                        intLastRow = CInt(jnParseField(CStr(i_Generic_Range.Item(intCounterTab)), 1, ",")) - 1
                        OutputWorkBook.clearRange(intFirstRow, 0, intLastRow, OutputWorkBook.LastCol)
                        OutputWorkBook.deleteRange(intFirstRow, 0, intLastRow, OutputWorkBook.LastCol, SmartXLS.WorkBook.ShiftRows)
                End Select

                OutputWorkBook.Sheet = 0
            Next

            jnPrintLine("Finished clean up of tabs.")
            OutputWorkBook.Sheet = 0
            OutputWorkBook.setActiveCell(0, 0)

            If strXLSorXLSX = "&XLS" Then
                OutputWorkBook.write(strFileName)
            Else
                OutputWorkBook.writeXLSX(strFileName)
            End If

            My.Application.DoEvents()
            OutputWorkBook.release()

            jnPrintLine("Check Tab Burst File saved : " & strFileName)
            If System.IO.File.Exists(strFileName) Then
                jnPrintLine("Tab Burst File saved: " & strFileName & " exists.")
            Else
                jnPrintLine("*WARNING* Tab Burst File: " & strFileName & " does not exist.")
                jnSmartXLS_jnTabBurst = (2 = 1)
            End If

        Catch excep As System.Exception
            jnSmartXLS_jnTabBurst = (2 = 1)
            jnPrintLine("Error jnSmartXLS_jnTabBurst " & excep.ToString)
        End Try

    End Function

    ''' <summary>
    ''' Reads the file with the XLS reader and writes it back under the same name with the XLSX
    ''' writer, so the file name and extension stay unchanged while the content changes format. An
    ''' exception in either call is logged and gives False.
    ''' </summary>
    Friend Function jnSave_XLS_As_XLSX(ByVal strFileName As String) As Boolean
        jnSave_XLS_As_XLSX = (2 = 2)
        Try
            jnPrintLine("Start jnSave_XLS_As_XLSX.")

            Dim pOutputWorkBook1 As SmartXLS.WorkBook = New SmartXLS.WorkBook
            jnPrintLine("Open File : " & strFileName)
            ' open it as XLS then save it as XLSX
            pOutputWorkBook1.read(strFileName)
            My.Application.DoEvents()

            jnPrintLine("Save File as XLSX : " & strFileName)
            pOutputWorkBook1.writeXLSX(strFileName)
            My.Application.DoEvents()
            pOutputWorkBook1.release()

            jnPrintLine("Check File saved : " & strFileName)
            If System.IO.File.Exists(strFileName) Then
                jnPrintLine("File saved: " & strFileName & " exists.")
            Else
                jnPrintLine("*WARNING* File: " & strFileName & " does not exist.")
                jnSave_XLS_As_XLSX = (2 = 1)
            End If

        Catch excep As System.Exception
            jnSave_XLS_As_XLSX = (2 = 1)
            jnPrintLine("Error jnSave_XLS_As_XLSX " & excep.ToString)
        End Try

        jnPrintLine("Finished jnSave_XLS_As_XLSX.")

    End Function

    ''' <summary>
    ''' Moves a vertical block of source cells into a row of destination cells and repeats this
    ''' every intEveryNthRow rows down the sheet, clearing each source block. It then rescans the
    ''' sheet for blank rows. The references are A1-style strings converted by
    ''' ConvertCellReferenceToIndex, and one that cannot be converted throws inside the Try and
    ''' gives False.
    ''' </summary>
    Friend Function jnSmartXLS_jnShiftAndCleanUp(ByVal strXLSorXLSX As String, ByVal strFileName As String, ByVal sourceStart As String, ByVal sourceEnd As String, ByVal destinationStart As String, ByVal destinationEnd As String, ByVal intEveryNthRow As Integer, ByVal bCleanupBlankLines As Boolean) As Boolean
        jnSmartXLS_jnShiftAndCleanUp = (2 = 2)
        Try
            Dim pOutputWorkBook1 As SmartXLS.WorkBook = New SmartXLS.WorkBook

            jnPrintLine("Open File : " & strFileName)
            If strXLSorXLSX = "&XLS" Then
                pOutputWorkBook1.read(strFileName)
            Else
                pOutputWorkBook1.readXLSX(strFileName)
            End If

            jnPrintLine("shift and clean up section lets get started.")

            ' returns an Index object that contains Integer row and integer column in 0 base notation
            Dim l_source_SCell As CellIndex = ConvertCellReferenceToIndex(sourceStart)
            Dim l_source_ECell As CellIndex = ConvertCellReferenceToIndex(sourceEnd)
            Dim l_destination_SCell As CellIndex = ConvertCellReferenceToIndex(destinationStart)
            Dim l_destination_ECell As CellIndex = ConvertCellReferenceToIndex(destinationEnd)

            ' One past the last used 0-based row. It therefore counts the rows in use and serves
            ' as the exclusive upper limit below.
            Dim intLastRowWithData As Integer = pOutputWorkBook1.LastRow + 1
            ' This value remains constant over the file
            Dim intDifferenceBetweenStartingPoints As Integer = l_destination_SCell.getRow - l_source_SCell.getRow
            Dim arrBlankRows As ArrayList
            Dim bolBlankRow As Boolean

            ' move every Nth block of source rows to the destination columns
            For intRowOffset As Integer = 0 To intLastRowWithData Step intEveryNthRow
                ' intEveryNthRow is the For step, so it is expected to be a positive row count.
                ' Each pass moves the source rows and the destination row down by the same offset.
                Dim intSourceStartRow As Integer = l_source_SCell.getRow + intRowOffset
                Dim intSourceEndRow As Integer = l_source_ECell.getRow + intRowOffset
                ' Example: source A2:A4 and destination B2:D2 with a step of 3 give a difference
                ' of 0. The first pass copies A2, A3 and A4 into B2, C2 and D2 and clears A2:A4;
                ' the next pass does the same for A5:A7 into B5:D5.
                Dim intDestinationRow As Integer = intSourceStartRow + intDifferenceBetweenStartingPoints

                ' Stops at the first block whose start or end row reaches the row count, so a
                ' final partial block is left unmoved.
                If (intSourceStartRow < intLastRowWithData) = False Or (intSourceEndRow < intLastRowWithData) = False Then
                    Exit For
                End If

                ' Each destination column is filled from the next row of the source block, in the
                ' source start column. The clear on the next step covers the whole source block.
                For intColumn As Integer = l_destination_SCell.getCol To l_destination_ECell.getCol
                    pOutputWorkBook1.copyRange(intDestinationRow, intColumn, intDestinationRow, intColumn, intSourceStartRow + intColumn - l_destination_SCell.getCol, l_source_SCell.getCol, intSourceStartRow + intColumn - l_destination_SCell.getCol, l_source_SCell.getCol)
                Next

                pOutputWorkBook1.clearRange(intSourceStartRow, l_source_SCell.getCol, intSourceEndRow, l_source_ECell.getCol)
            Next

            ' collect the rows that are blank in the first columns
            arrBlankRows = New ArrayList
            bolBlankRow = False
            ' Runs to intLastRowWithData inclusive, one row past the last used row. A row counts
            ' as blank when getType returns 0 for each of columns 0 to 7 (A to H).
            For intRow As Integer = 0 To intLastRowWithData
                bolBlankRow = True
                For intColumn As Integer = 0 To 7
                    If pOutputWorkBook1.getType(intRow, intColumn) <> 0 Then
                        bolBlankRow = False
                        Exit For
                    End If
                Next
                If bolBlankRow Then
                    arrBlankRows.Add(intRow.ToString())
                End If
            Next

            For intBlankRow As Integer = arrBlankRows.Count - 1 To 0 Step -1
            Next

            jnPrintLine("Finished shift and clean up section.")
            ' Sheet 0 and cell A1 are made active, so the saved file has them active.
            pOutputWorkBook1.Sheet = 0
            pOutputWorkBook1.setActiveCell(0, 0)

            If strXLSorXLSX = "&XLS" Then
                pOutputWorkBook1.write(strFileName)
            Else
                pOutputWorkBook1.writeXLSX(strFileName)
            End If

            My.Application.DoEvents()
            pOutputWorkBook1.release()

            jnPrintLine("Check Shift and Clean Up File saved : " & strFileName)
            If System.IO.File.Exists(strFileName) Then
                jnPrintLine("Shift and Clean Up File saved: " & strFileName & " exists.")
            Else
                jnPrintLine("*WARNING* Shift and Clean Up File: " & strFileName & " does not exist.")
                jnSmartXLS_jnShiftAndCleanUp = (2 = 1)
            End If

        Catch excep As System.Exception
            jnSmartXLS_jnShiftAndCleanUp = (2 = 1)
            jnPrintLine("Error jnSmartXLS_jnShiftAndCleanUp " & excep.ToString)
        End Try

    End Function

    ''' <summary>
    ''' Turns an A1-style reference into a 0-based row and column by splitting the letters from all
    ''' other characters. Example: "C12" gives row 11, column 2. A reference with no digits makes
    ''' CInt("") throw, which the caller's Try catches.
    ''' </summary>
    Private Function ConvertCellReferenceToIndex(ByVal cellRef As String) As CellIndex
        ' SmartXLS Index is 0 based so that A1 equals row 0, column 0.
        Dim pAlphaCellReference As String = ""
        Dim pNumericCellReference As String = ""
        Dim columnNumeric As Integer
        Dim rowNumber As Integer

        For Each c As Char In cellRef
            If Char.IsLetter(c) Then
                pAlphaCellReference = pAlphaCellReference & CStr(c)
            Else
                pNumericCellReference = pNumericCellReference & CStr(c)
            End If
        Next

        columnNumeric = 0
        For intCounter As Integer = 0 To Len(pAlphaCellReference) - 1
            If intCounter > 0 Then columnNumeric = (columnNumeric + 1) * 26
            ' Letters are read as upper-case ASCII minus 65, so lower-case letters come out 32
            ' higher. Examples: "A" is 0, "Z" is 25, "AA" is (0 + 1) * 26 + 0 = 26 and "BA" is (1
            ' + 1) * 26 + 0 = 52.
            columnNumeric += Asc(CStr(pAlphaCellReference.Chars(intCounter))) - 65
        Next

        ' Row numbers in the reference start at 1, hence the minus one.
        rowNumber = CInt(pNumericCellReference) - 1

        Return New CellIndex(rowNumber, columnNumeric)

    End Function

End Class
