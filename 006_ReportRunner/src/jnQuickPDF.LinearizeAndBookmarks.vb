' Three functions post-process a PDF report on disk through the QuickPDF library. Each one calls
' jnLoadQuickPDFLibrary, gets a PDFLibrary instance from jnQuickPDF_GetLibrary and must pass
' UnlockKey with strQuickPDFUnlockKey before any other library call. The linearize and merge
' functions return True on error and False on success. They write their output to a temporary
' file, copy it back over the original through jnLoadPDFFileToCrystalViewer, and delete the
' temporary file. The bookmark function uses the opposite convention, returning True on success,
' and saves in place; every call also increments the shared ReportRunner.vPDFReportCounter, which
' can choose the bookmark heading.
Imports Report_Runner.DebenuPDFLibraryDLL1811.PDFLibrary

Partial Module jnQuickPDF


    ''' <summary>
    ''' Returns True if the unlock, the linearize or the copy back fails. A failure to close the
    ''' temporary stream is only logged and leaves the result False.
    ''' </summary>
    Public Function jnQuickPDF_LinearizeForFastWebView(strPDFFileName As String, ByVal strPasswordForOpening As String) As Boolean

        Dim bErrReturnValue As Boolean = False   ' set default error return value to FALSE
        jnTextLog.writeLineToLogFile("(enter) jnQuickPDF_LinearizeForFastWebView() Linearizing PDF report for fast web view.")
        ' initialise the QuickPDF DLL (component) with the license key and generate a jn - QuickPDF object variable QuickPDF for us to use
        jnLoadQuickPDFLibrary()


        Dim QuickPDF As Report_Runner.DebenuPDFLibraryDLL1811.PDFLibrary = jnQuickPDF_GetLibrary(strQuickPDF_DLL_Location)

        ' GetTempFileName creates an empty file and returns its path. Every path through this
        ' function reaches the Delete_File call at the end, so the file does not outlive the call.
        Dim strLinearizedPDFFileName As String = System.IO.Path.GetTempFileName()

        'check that licences DLL key was successfully applied.
        If QuickPDF.UnlockKey(strQuickPDFUnlockKey) = QUICKPDF_SUCCESS Then
            ' LinearizeFile reads the original with the given password and writes the result to
            ' the temporary file, so the original stays as it was until the copy back below
            ' succeeds.
            If QuickPDF.LinearizeFile(strPDFFileName, strPasswordForOpening, strLinearizedPDFFileName, QUICKPDF_TRUE) <> QUICKPDF_SUCCESS Then
                jnTextLog.writeLineToLogFile("jnQuickPDF_LinearizeForFastWebView::Error encountered while linearizing the PDF report document. PDF Filename: " & strPDFFileName)
                bErrReturnValue = True   'an oopsIE has occurred.

            Else
                ' The temporary file is the source and the original name is the target; the log
                ' text describes this as copying the processed file over the original report.
                If Not jnLoadPDFFileToCrystalViewer(strLinearizedPDFFileName, strPDFFileName, True) Then
                    jnTextLog.writeLineToLogFile("Error encountered while copying the processed PDF report: " & strLinearizedPDFFileName & " to PDF Filename: " & strPDFFileName)
                    bErrReturnValue = True
                Else
                    ' The result of the close is only logged, so bErrReturnValue stays False here
                    ' even if the close fails.
                    If Not jnCloseCrystalReportMemoryStream(strLinearizedPDFFileName) Then
                        jnTextLog.writeLineToLogFile("Error encountered while closing the processed PDF report. PDF Filename: " & strLinearizedPDFFileName)
                    End If
                End If
            End If
        Else
            bErrReturnValue = True
            jnTextLog.writeLineToLogFile("jnQuickPDF_LinearizeForFastWebView() Linearizing PDF Report for Fast Web view:: Failed to unlock DLL using registration string")
        End If

        Delete_File(strLinearizedPDFFileName)
        QuickPDF = Nothing
        Return bErrReturnValue
    End Function
    ''' <summary>
    ''' Uses the same True-on-error convention and the same temporary-file-then-copy-back pattern as
    ''' the linearize function.
    ''' </summary>
    Public Function jnQuickPDF_MergeAllContentStreams(strPDFFileName As String, ByVal strPasswordForOpening As String) As Boolean
        ' for each page, iterate through its content streams, and, if more than one, concatenates all of them into a single one, and sets the page content stream to the new one
        Dim bErrReturnValue As Boolean = False   ' set default error return value to FALSE

        jnTextLog.writeLineToLogFile("(enter) jnQuickPDF_MergeAllContentStreams() Remove any duplicate resource objects in PDF")
        ' initialise the QuickPDF DLL (component) with the license key and generate a jn - QuickPDF object variable QuickPDF for us to use
        jnLoadQuickPDFLibrary()


        Dim QuickPDF As Report_Runner.DebenuPDFLibraryDLL1811.PDFLibrary = jnQuickPDF_GetLibrary(strQuickPDF_DLL_Location)

        Dim nPageNumber As Integer
        Dim nPageCount As Long
        Dim strMergedPDFFileName As String = System.IO.Path.GetTempFileName()
        'check that licences DLL key was successfully applied.
        If QuickPDF.UnlockKey(strQuickPDFUnlockKey) = QUICKPDF_SUCCESS Then

            jnTextLog.writeLineToLogFile("jnQuickPDF_MergeAllContentStreams() Loading PDF report file.")
            ' A load failure returns early, so this branch deletes the temporary file itself
            ' rather than relying on the cleanup at the end of the function.
            Dim nPageLoad As Integer = QuickPDF.LoadFromFile(strPDFFileName, strPasswordForOpening)
            If nPageLoad <> QUICKPDF_SUCCESS Then
                jnTextLog.writeLineToLogFile("jnQuickPDF_MergeAllContentStreams() Failed to load the PDF report file: " & strPDFFileName)
                bErrReturnValue = True
                Delete_File(strMergedPDFFileName)
                QuickPDF = Nothing
                Return bErrReturnValue
            End If
            jnTextLog.writeLineToLogFile("jnQuickPDF_MergeAllContentStreams() Counting pages of PDF report file.")
            nPageCount = QuickPDF.PageCount()
            jnTextLog.writeLineToLogFile("jnQuickPDF_MergeAllContentStreams() Merging content streams page by page.")

            ' Pages are numbered from 1, so a three-page report selects pages 1, 2 and 3 in turn;
            ' SelectPage makes each page current for the CombineContentStreams call that follows.
            For nPageNumber = 1 To nPageCount ' Loop until page count

                Dim result As Integer = QuickPDF.SelectPage(nPageNumber)
                QuickPDF.CombineContentStreams()

            Next

            jnTextLog.writeLineToLogFile("jnQuickPDF_MergeAllContentStreams() Saving merged PDF report file.")
            ' The merged document is written only to the temporary file; the original report
            ' changes only through the copy back below.
            Dim nSaveRes As Integer = QuickPDF.SaveToFile(strMergedPDFFileName)

            If Not jnLoadPDFFileToCrystalViewer(strMergedPDFFileName, strPDFFileName, True) Then
                jnTextLog.writeLineToLogFile("Error encountered while copying the processed PDF report: " & strMergedPDFFileName & " to PDF Filename: " & strPDFFileName)
                bErrReturnValue = True
            Else
                If Not jnCloseCrystalReportMemoryStream(strMergedPDFFileName) Then
                    jnTextLog.writeLineToLogFile("Error encountered while closing the processed PDF report. PDF Filename: " & strMergedPDFFileName)
                End If
            End If
        Else
            bErrReturnValue = True
            jnTextLog.writeLineToLogFile("jnQuickPDF_MergeAllContentStreams() Merging all content streams in PDF Report:: Failed to unlock DLL using registration string")
        End If

        Delete_File(strMergedPDFFileName)
        QuickPDF = Nothing
        jnTextLog.writeLineToLogFile("(exit) jnQuickPDF_MergeAllContentStreams()")
        ' Assigning to the function name sets the value that the function returns.
        jnQuickPDF_MergeAllContentStreams = bErrReturnValue
    End Function


    ''' <summary>
    ''' Returns True on success, unlike the two functions above. The counter is incremented before
    ''' any other step, even when a later step fails, so it counts calls; on the third call in a run
    ''' it reads 3.
    ''' </summary>
    Friend Function jnUpdateBookmarksReportHeadingFromCrystal(strPDFFile As String, strHeading As String) As Boolean
        ReportRunner.vPDFReportCounter = ReportRunner.vPDFReportCounter + 1
        jnLoadQuickPDFLibrary()
        Dim bReturnValue As Boolean = True
        jnTextLog.writeLineToLogFile("(enter) jnUpdateBookmarksReportHeadingFromCrystal() Update bookmark for PDF report file.")
        Try
            ' A blank or whitespace-only heading is replaced by a fixed fallback title before any
            ' profile-specific choice is made.
            If Trim(strHeading) = "" Then
                strHeading = "Unknown Report Title"
            End If

            ' For this profile the heading is chosen in order. First comes the SSBMHeading value
            ' under "Heading"; if that is "N/A", the value keyed by the counter is used; if that
            ' is also "N/A", the counter itself is used. For example, with counter 2 and both
            ' values "N/A", the title becomes "2". Any value other than "N/A", including an empty
            ' one, is used as it stands.
            If ReportRunner.jnRR_Params.Get("DocProfile") = "SignNowSpreadSheet" Then
                Dim tmpHeading As String = ""
                tmpHeading = ReportRunner.jnRR_Params.Get("SSBMHeading", "Heading", "")
                If tmpHeading <> "N/A" Then
                    jnTextLog.writeLineToLogFile("jnUpdateBookmarksReportHeadingFromCrystal:: Saving Bookmark: " & tmpHeading)
                    strHeading = tmpHeading
                Else
                    tmpHeading = ReportRunner.jnRR_Params.Get("SSBMHeading", ReportRunner.vPDFReportCounter.ToString(), "")
                    If tmpHeading <> "N/A" Then
                        jnTextLog.writeLineToLogFile("jnUpdateBookmarksReportHeadingFromCrystal::PDFReportCounter: " & ReportRunner.vPDFReportCounter.ToString() & " Saving Bookmark: " & tmpHeading)
                        strHeading = tmpHeading
                    Else
                        jnTextLog.writeLineToLogFile("jnUpdateBookmarksReportHeadingFromCrystal::, > PDFReportCounter: " & ReportRunner.vPDFReportCounter.ToString())
                        strHeading = ReportRunner.vPDFReportCounter.ToString()
                    End If
                End If
            End If

            Dim QuickPDF As Report_Runner.DebenuPDFLibraryDLL1811.PDFLibrary = jnQuickPDF_GetLibrary(strQuickPDF_DLL_Location)
            'check that licences DLL key was successfully applied.
            If QuickPDF.UnlockKey(strQuickPDFUnlockKey) <> QUICKPDF_SUCCESS Then
                bReturnValue = False
                jnTextLog.writeLineToLogFile("jnUpdateBookmarksReportHeadingFromCrystal::Failed to load/unlock DLL")
            Else
                Dim bListBookmarks As Boolean = False
                If ReportRunner.jnRR_Params.Get("DocProfile") = "SignNowSpreadSheet" Then
                    bListBookmarks = True
                End If

                ' The file is opened with no password. A load failure only clears bReturnValue and
                ' execution continues, but the save further down is then skipped.
                Dim nLoadResult As Integer = QuickPDF.LoadFromFile(strPDFFile, "")
                If nLoadResult <> QUICKPDF_SUCCESS Then
                    jnTextLog.writeLineToLogFile("jnUpdateBookmarksReportHeadingFromCrystal::Failed to load the PDF report file.")
                    bReturnValue = False
                End If
                ' DocumentCount is used as the index, which picks the most recently loaded
                ' document. This document is selected again before each outline is read.
                Dim hDocument As Integer = QuickPDF.GetDocumentID(QuickPDF.DocumentCount())
                Dim lNumPages As Long = QuickPDF.PageCount()

                ' Only the first outline entry is ever acted on: on pass 1 the loop either renames
                ' that entry and exits, or logs a failure and exits. If the PDF has no outlines,
                ' the loop body never runs, bReturnValue stays True and the file is saved with no
                ' change to its bookmarks.
                For nBookmark As Integer = 1 To QuickPDF.OutlineCount()
                    Dim nSelectResult As Integer = QuickPDF.SelectDocument(hDocument)
                    Dim hBookmark As Integer = QuickPDF.GetOutlineID(nBookmark)
                    If nBookmark = 1 Then
                        If QuickPDF.SetOutlineTitle(hBookmark, strHeading) = QUICKPDF_SUCCESS Then
                            Exit For
                        End If
                        jnTextLog.writeLineToLogFile("jnUpdateBookmarksReportHeadingFromCrystal::Failed to update the report heading bookmark.")
                        bReturnValue = False
                        Exit For
                    End If
                Next

                ' For this profile, the loop walks the children of the first top-level outline
                ' entry. It reads each child's target page and stops when GetNextOutline returns
                ' the handle 0.
                If bListBookmarks Then
                    Dim nBookmarkCount As Integer = QuickPDF.OutlineCount()
                    Dim hParentBookmark As Integer = QuickPDF.GetFirstOutline()
                    Dim hChildBookmark As Integer = QuickPDF.GetFirstChildOutline(hParentBookmark)
                    While hChildBookmark <> 0
                        Dim hNextBookmark As Integer = QuickPDF.GetNextOutline(hChildBookmark)
                        Dim nBookmarkPage As Integer = QuickPDF.GetOutlinePage(hChildBookmark)
                        hChildBookmark = hNextBookmark
                    End While
                End If

                ' The file is written only when the unlock, the load and the heading update all succeeded.
                ' The save goes back to strPDFFile itself, overwriting the input.
                If bReturnValue Then
                    If QuickPDF.SaveToFile(strPDFFile) <> QUICKPDF_SUCCESS Then
                        jnTextLog.writeLineToLogFile("jnUpdateBookmarksReportHeadingFromCrystal::Failed to save the PDF report file.")
                        bReturnValue = False
                    Else
                        jnTextLog.writeLineToLogFile("jnUpdateBookmarksReportHeadingFromCrystal::Report heading bookmark saved.")
                        bReturnValue = True
                    End If

                    QuickPDF = Nothing
                End If
            End If
        Catch ex As Exception
            ' Any exception, such as one from loading the library or reading parameters, is logged
            ' and turned into a False result instead of being passed up to the caller.
            jnTextLog.writeLineToLogFile("jnUpdateBookmarksReportHeadingFromCrystal::Error:" & ex.Message)
            bReturnValue = False
        End Try
        Return bReturnValue
    End Function


End Module
