' Converts a PDF file in place into an image of a requested format using the Debenu PDF library
' loaded from a configured DLL path. The function unlocks the library, loads the document, picks a
' format code and DPI from the requested type and settings, then renders. On a successful render
' it deletes the source PDF and moves the rendered file onto the source's path. The outcome is
' returned as a Boolean, and exceptions raised inside the Try are logged rather than rethrown.
Imports System.IO
Imports jnFilesLib
Imports jnImagingLib
Imports jnStringLib
Imports jnSysLib
Imports Report_Runner.DebenuPDFLibraryDLL1811

Partial Module jnQuickPDF

    ''' <summary>
    ''' Returns False when the unlock key is rejected, an exception is thrown, or the image is not produced.
    ''' </summary>
    Friend Function jnConvertPDFToImage(strPDFFileIn As String, strType As String) As Boolean
        ' This call comes before the DLL path and unlock key are read below.
        jnCommon_Initialize_Variables()

        ' 150 DPI is the fallback used when a type's setting cannot be converted to an integer, or
        ' when the type matches no case.
        Const intDEFAULT_IMAGE_DPI As Integer = 150
        ' The loops make at most 11 attempts, the first try plus 10 retries, with 10 waits of half
        ' a second between them, so about 5 seconds of waiting in total.
        Const intMAX_RETRIES As Integer = 10
        Const dblRETRY_WAIT_SECONDS As Double = 0.5
        Dim blnRetVal As Boolean = True
        ' Format 0 stays in place for any type that matches no case, so such a type renders with
        ' the same code as BMP.
        Dim intImageFormat As Integer = 0
        Dim intImageDPI As Integer = intDEFAULT_IMAGE_DPI
        Dim intRetVal As Integer = 0
        Dim intPagesInDocumentCount As Integer = 0
        Dim DebenuPDFLibraryDLL As PDFLibrary
        jnLogMsg("STARTING: jnQuickPDF_jnConvertPDFToImage, strType: " & strType & ".")
        Try
            ' A missing DLL is only logged here. The construction on the next line still runs, and
            ' any exception it throws is caught by the outer handler.
            If Not File.Exists(strQuickPDF_DLL_Location) Then
                jnLogMsg("WARNING: Quick PDF DLL not found: " & strQuickPDF_DLL_Location & ".")
            End If
            DebenuPDFLibraryDLL = ConstructPDFLibraryExt(strQuickPDF_DLL_Location)
            ' Only a return value of 1 counts as unlocked; any other value ends the function with
            ' False.
            If DebenuPDFLibraryDLL.UnlockKey(strQuickPDFUnlockKey) <> 1 Then
                blnRetVal = False
                jnLogMsg("WARNING: Quick PDF Unlock Key Invalid.")
                Return (blnRetVal)
            End If
            ' The empty second argument is the document password. Anything other than 1 means the
            ' load failed.
            intRetVal = DebenuPDFLibraryDLL.LoadFromFile(strPDFFileIn, "")
            If intRetVal <> 1 Then
                blnRetVal = False
                jnLogMsg("WARNING: The document could not be loaded: " & strPDFFileIn & ".")
                Return (blnRetVal)
            End If
            intPagesInDocumentCount = DebenuPDFLibraryDLL.CountPages()
            ' Matching is done on the upper-cased type. For example, "jpeg" becomes "JPEG", which
            ' gives format 1 and reads the DPI from the QuickPDF_DPI/JPEG setting. If that value
            ' is non-numeric, CInt throws and the DPI falls back to 150.
            Select Case jnStr.ConvertToUpperUS(strType)
                Case "JPG"
                    intImageFormat = 1
                    Try
                        intImageDPI = CInt(jnGetSetting("QuickPDF_DPI", "JPG"))
                    Catch ex As Exception
                        jnLogMsg("WARNING: Unable to read the JPG image DPI setting.")
                        intImageDPI = intDEFAULT_IMAGE_DPI
                    End Try
                Case "JPEG"
                    intImageFormat = 1
                    Try
                        intImageDPI = CInt(jnGetSetting("QuickPDF_DPI", "JPEG"))
                    Catch ex As Exception
                        jnLogMsg("WARNING: Unable to read the image DPI setting.")
                        intImageDPI = intDEFAULT_IMAGE_DPI
                    End Try
                Case "PNG"
                    intImageFormat = 5
                    Try
                        intImageDPI = CInt(jnGetSetting("QuickPDF_DPI", "PNG"))
                    Catch ex As Exception
                        jnLogMsg("WARNING: Unable to read the image DPI setting.")
                        intImageDPI = intDEFAULT_IMAGE_DPI
                    End Try
                Case "BMP"
                    intImageFormat = 0
                    Try
                        intImageDPI = CInt(jnGetSetting("QuickPDF_DPI", "BMP"))
                    Catch ex As Exception
                        jnLogMsg("WARNING: Unable to read the image DPI setting.")
                        intImageDPI = intDEFAULT_IMAGE_DPI
                    End Try
                Case "PDN"
                    intImageFormat = 0
                    Try
                        intImageDPI = CInt(jnGetSetting("QuickPDF_DPI", "PDN"))
                    Catch ex As Exception
                        jnLogMsg("WARNING: Unable to read the image DPI setting.")
                        intImageDPI = intDEFAULT_IMAGE_DPI
                    End Try
                Case "GIF"
                    intImageFormat = 6
                    Try
                        intImageDPI = CInt(jnGetSetting("QuickPDF_DPI", "GIF"))
                    Catch ex As Exception
                        jnLogMsg("WARNING: Unable to read the image DPI setting.")
                        intImageDPI = intDEFAULT_IMAGE_DPI
                    End Try
                Case "TIF"
                    intImageFormat = 7
                    Try
                        intImageDPI = CInt(jnGetSetting("QuickPDF_DPI", "TIF"))
                    Catch ex As Exception
                        jnLogMsg("WARNING: Unable to read the image DPI setting.")
                        intImageDPI = intDEFAULT_IMAGE_DPI
                    End Try
                Case "TIFF"
                    intImageFormat = 7
                    Try
                        intImageDPI = CInt(jnGetSetting("QuickPDF_DPI", "TIFF"))
                    Catch ex As Exception
                        jnLogMsg("WARNING: Unable to read the image DPI setting.")
                        intImageDPI = intDEFAULT_IMAGE_DPI
                    End Try
            End Select

            jnLogMsg("Rendering the document to an image file.")
            ' Only page 1 is rendered (start and end page both 1). The source path is passed as
            ' the output name. Codes 0, 1 and 2 are handled below; any other code leaves the
            ' result True and skips the file steps.
            intRetVal = DebenuPDFLibraryDLL.RenderDocumentToFile(intImageDPI, 1, 1, intImageFormat, strPDFFileIn)
            Select Case intRetVal
                Case 0
                    jnLogMsg("WARNING: The document could not be rendered to an image file.")
                    blnRetVal = False
                    DebenuPDFLibraryDLL = Nothing
                Case 1
                    Dim strDirectory As String = Path.GetDirectoryName(strPDFFileIn)
                    Dim strFileName As String = Path.GetFileNameWithoutExtension(strPDFFileIn)
                    Dim strExtension As String = Path.GetExtension(strPDFFileIn)
                    ' The rendered file is expected next to the source with "1" appended before
                    ' the extension. For example, C:\out\report.pdf is expected to produce
                    ' C:\out\report1.pdf.
                    Dim strRenderedFile As String = strDirectory & "\" & strFileName & "1" & strExtension
                    ' The library reference is dropped and a full collection is forced before the
                    ' delete, so the library object can be collected first.
                    DebenuPDFLibraryDLL = Nothing
                    GC.Collect(GC.MaxGeneration)
                    Dim intAttempts As Integer = 0
                    Do
                        jnLogMsg("Deleting the source file.")
                        ' If every delete attempt fails, the result is left unchanged and the code
                        ' still goes on to the move step.
                        If jnFiles.DeleteFile(strPDFFileIn) Then
                            jnLogMsg("The source file was deleted.")
                            Exit Do
                        End If
                        jnLogMsg("WARNING: The source file could not be deleted yet.")
                        intAttempts += 1
                        If intAttempts > intMAX_RETRIES Then
                            Exit Do
                        End If
                        jnSleep(dblRETRY_WAIT_SECONDS)
                    Loop
                    intAttempts = 0
                    Do
                        jnLogMsg("Moving the image file into place.")
                        ' The rendered image is moved onto the original PDF path, so the caller
                        ' finds the image under the file name it passed in.
                        If jnFiles.MoveFile(strRenderedFile, strPDFFileIn, True) Then
                            jnLogMsg("The image file was moved into place.")
                            Exit Do
                        End If
                        jnLogMsg("WARNING: The image file could not be moved yet.")
                        intAttempts += 1
                        If intAttempts > intMAX_RETRIES Then
                            ' Of the two retry loops, only this move loop marks the conversion as
                            ' failed when its attempts run out.
                            blnRetVal = False
                            Exit Do
                        End If
                        jnSleep(dblRETRY_WAIT_SECONDS)
                    Loop
                    jnLogMsg("STARTING: jnQuickPDF_jnConvertPDFToImage, strType: " & strType & " finished.")
                Case 2
                    jnLogMsg("WARNING: The rendering of the document was cancelled.")
                    blnRetVal = False
                    DebenuPDFLibraryDLL = Nothing
            End Select

        Catch objException As Exception
            ' This handler catches every exception raised inside the Try, including a failure to
            ' construct the library from the DLL path.
            jnLogMsg("An exception occurred on the call to the DLL. " & objException.Message)
            blnRetVal = False

        End Try
        Return (blnRetVal)

    End Function

End Module
