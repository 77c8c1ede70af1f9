Imports System.Runtime.InteropServices
Imports Singletons

Namespace DebenuPDFLibraryDLL1811
Partial Public Class PDFLibrary

    Public Function ImageWidth() As Integer
        If dll Is Nothing Then Return 0
        Return dll.DebenuPDFLibraryImageWidth(instanceID)
    End Function

    'Brings external EMF file into the current PDF document.
    Public Function ImportEMFFromFile(ByVal FileName As String, ByVal FontOptions As Integer, ByVal GeneralOptions As Integer) As Integer
        If dll Is Nothing Then Return 0
        ' FontOptions and GeneralOptions are passed straight through. This wrapper does not check
        ' or combine them.
        Return dll.DebenuPDFLibraryImportEMFFromFile(instanceID, FileName, FontOptions, GeneralOptions)
    End Function

    'Insert blank pages into the current document at the given position.
    Public Function InsertPages(ByVal StartPage As Integer, ByVal PageCount As Integer) As Integer
        If dll Is Nothing Then Return 0
        Return dll.DebenuPDFLibraryInsertPages(instanceID, StartPage, PageCount)
    End Function

    'Add columns to a table
    Public Function InsertTableColumns(ByVal TableID As Integer, ByVal Position As Integer, ByVal NewColumnCount As Integer) As Integer
        If dll Is Nothing Then Return 0
        Return dll.DebenuPDFLibraryInsertTableColumns(instanceID, TableID, Position, NewColumnCount)
    End Function

    'Add rows to a table
    Public Function InsertTableRows(ByVal TableID As Integer, ByVal Position As Integer, ByVal NewRowCount As Integer) As Integer
        If dll Is Nothing Then Return 0
        Return dll.DebenuPDFLibraryInsertTableRows(instanceID, TableID, Position, NewRowCount)
    End Function

    'Test whether an annotation is a form field.
    Public Function IsAnnotFormField(ByVal Index As Integer) As Integer
        If dll Is Nothing Then Return 0
        Return dll.DebenuPDFLibraryIsAnnotFormField(instanceID, Index)
    End Function

    Public Function IsLinearized() As Integer
        If dll Is Nothing Then Return 0
        Return dll.DebenuPDFLibraryIsLinearized(instanceID)
    End Function

    'Test whether the file is a tagged PDF.
    Public Function IsTaggedPDF() As Integer
        If dll Is Nothing Then Return 0
        Return dll.DebenuPDFLibraryIsTaggedPDF(instanceID)
    End Function

    'Return a numeric code for the last error that occurred.
    Public Function LastErrorCode() As Integer
        ' An unloaded engine also yields 0 here, so this value cannot tell a missing engine apart
        ' from whatever the engine reports as 0.
        If dll Is Nothing Then Return 0
        Return dll.DebenuPDFLibraryLastErrorCode(instanceID)
    End Function

    Public Function LastRenderError() As String
        ' Without the engine this returns an empty string, never Nothing, so callers can use the
        ' result without a Nothing check.
        If dll Is Nothing Then Return ""
        ' String results pass through InstanceHolder08614.FromNativeString with this wrapper
        ' passed in, rather than being returned as the raw engine value.
        Return Me.GetAnsiResult(dll.DebenuPDFLibraryLastRenderError(instanceID))
    End Function

    Public Function LibraryVersion() As String
        If dll Is Nothing Then Return ""
        Return Me.GetAnsiResult(dll.DebenuPDFLibraryLibraryVersion(instanceID))
    End Function

    Public Function LibraryVersionEx() As String
        If dll Is Nothing Then Return ""
        Return Me.GetAnsiResult(dll.DebenuPDFLibraryLibraryVersionEx(instanceID))
    End Function

    'return an information string about the current license
    Public Function LicenseInfo() As String
        If dll Is Nothing Then Return ""
        Return InstanceHolder08614.FromNativeString(Me, dll.DebenuPDFLibraryLicenseInfo(instanceID))
    End Function

    'Convert the given PDF file to linearized PDF, see also IsLinearized.
    Public Function LinearizeFile(ByVal InputFileName As String, ByVal Password As String, ByVal OutputFileName As String, ByVal Options As Integer) As Integer
        If dll Is Nothing Then Return 0
        ' Password and Options are forwarded as given. An unloaded engine returns 0 and no output
        ' file is written by this wrapper.
        Return dll.DebenuPDFLibraryLinearizeFile(instanceID, InputFileName, Password, OutputFileName, Options)
    End Function

    Public Function LoadFromCanvasDC(ByVal DPI As Double, ByVal Options As Integer) As Integer
        If dll Is Nothing Then Return 0
        Return dll.DebenuPDFLibraryLoadFromCanvasDC(instanceID, DPI, Options)
    End Function

    'loads a PDF document from the disk
    Public Function LoadFromFile(ByVal FileName As String, ByVal Password As String) As Integer
        If dll Is Nothing Then Return 0
        ' Password is forwarded as given. With no engine this returns 0 before touching the file.
        Return dll.DebenuPDFLibraryLoadFromFile(instanceID, FileName, Password)
    End Function

    'loads PDF document from the supplied source.
    Public Function LoadFromString(ByVal Source() As Byte, ByVal Password As String) As Integer
        ' Source must not be Nothing. Only the engine's absence is guarded, and Source.Length is
        ' read below with no check.
        If dll Is Nothing Then Return 0

        ' Pinning stops the garbage collector from moving the array while its raw address is
        ' handed to the engine in AddToBuffer.
        Dim lClassToHandle As GCHandle = GCHandle.Alloc(Source, GCHandleType.Pinned)

        ' The engine buffer is sized to the whole array, and the full length is added in one
        ' AddToBuffer call. A 300-byte array gives a 300-byte buffer filled in a single step.
        Dim lBuffer As IntPtr = dll.DebenuPDFLibraryCreateBuffer(instanceID, Source.Length)
        dll.DebenuPDFLibraryAddToBuffer(instanceID, lBuffer, lClassToHandle.AddrOfPinnedObject(), Source.Length)
        ' The return code is kept here so it can still be returned after the buffer and the pin
        ' are released.
        Dim ReturnCode As Integer = dll.DebenuPDFLibraryLoadFromString(instanceID, lBuffer, Password)

        ' The engine buffer is released before the pin is freed, so the array stays fixed for as
        ' long as the buffer exists.
        dll.DebenuPDFLibraryReleaseBuffer(instanceID, lBuffer)
        lClassToHandle.Free()
        Return ReturnCode
    End Function

    'Load the saved state of processing that has been paused.
    Public Function LoadState() As Integer
        If dll Is Nothing Then Return 0
        Return dll.DebenuPDFLibraryLoadState(instanceID)
    End Function

    'Copies the page content from the document to the current document.
    Public Function MergeDocument(ByVal DocumentID As Integer) As Integer
        If dll Is Nothing Then Return 0
        ' DocumentID is forwarded unchecked. The merge acts on the document selected by this
        ' wrapper's instance.
        Return dll.DebenuPDFLibraryMergeDocument(instanceID, DocumentID)
    End Function

    'Merge a list of files.
    Function MergeFileList(ByVal ListName As String, ByVal OutputFileName As String) As Integer
        ' No access modifier is given, so as a class member this function is Public like the
        ' others.
        If dll Is Nothing Then Return 0
        Return dll.DebenuPDFLibraryMergeFileList(instanceID, ListName, OutputFileName)
    End Function

    'Merge a list of files using a faster method.
    Public Function MergeFileListFast(ByVal ListName As String, ByVal OutputFileName As String) As Integer
        If dll Is Nothing Then Return 0
        Return dll.DebenuPDFLibraryMergeFileListFast(instanceID, ListName, OutputFileName)
    End Function

    'Merge two PDF files into a third output PDF
    Public Function MergeFiles(ByVal FirstFileName As String, ByVal SecondFileName As String, ByVal OutputFileName As String) As Integer
        If dll Is Nothing Then Return 0
        Return dll.DebenuPDFLibraryMergeFiles(instanceID, FirstFileName, SecondFileName, OutputFileName)
    End Function

    'Merge table cells
    Public Function MergeTableCells(ByVal TableID As Integer, ByVal FirstRow As Integer, ByVal FirstColumn As Integer, ByVal LastRow As Integer, ByVal LastColumn As Integer) As Integer
        If dll Is Nothing Then Return 0
        ' The row and column bounds are forwarded unchecked. Any ordering or range rule for them
        ' is left to the engine.
        Return dll.DebenuPDFLibraryMergeTableCells(instanceID, TableID, FirstRow, FirstColumn, LastRow, LastColumn)
    End Function

    Public Function MoveContentStream(ByVal FromPosition As Integer, ByVal ToPosition As Integer) As Integer
        If dll Is Nothing Then Return 0
        Return dll.DebenuPDFLibraryMoveContentStream(instanceID, FromPosition, ToPosition)
    End Function

    Public Function MoveOutlineAfter(ByVal OutlineID As Integer, ByVal SiblingID As Integer) As Integer
        If dll Is Nothing Then Return 0
        Return dll.DebenuPDFLibraryMoveOutlineAfter(instanceID, OutlineID, SiblingID)
    End Function

    Public Function MoveOutlineBefore(ByVal OutlineID As Integer, ByVal SiblingID As Integer) As Integer
        If dll Is Nothing Then Return 0
        Return dll.DebenuPDFLibraryMoveOutlineBefore(instanceID, OutlineID, SiblingID)
    End Function

    'Move the current page to a different position.
    Public Function MovePage(ByVal NewPosition As Integer) As Integer
        If dll Is Nothing Then Return 0
        Return dll.DebenuPDFLibraryMovePage(instanceID, NewPosition)
    End Function

    Public Function MovePath(ByVal NewX As Double, ByVal NewY As Double) As Integer
        If dll Is Nothing Then Return 0
        Return dll.DebenuPDFLibraryMovePath(instanceID, NewX, NewY)
    End Function

    'Multiply the scale of the current transform
    Public Function MultiplyScale(ByVal MultScaleBy As Double) As Integer
        If dll Is Nothing Then Return 0
        Return dll.DebenuPDFLibraryMultiplyScale(instanceID, MultScaleBy)
    End Function

    'Create an axial shader with start and end points of specific colors.
    Public Function NewCMYKAxialShader(ByVal ShaderName As String, ByVal StartX As Double, ByVal StartY As Double, ByVal StartCyan As Double, ByVal StartMagenta As Double, ByVal StartYellow As Double, ByVal StartBlack As Double, ByVal EndX As Double, ByVal EndY As Double, ByVal EndCyan As Double, ByVal EndMagenta As Double, ByVal EndYellow As Double, ByVal EndBlack As Double, ByVal Extend As Integer) As Integer
        If dll Is Nothing Then Return 0
        ' All fourteen values are forwarded in this order. Keep the argument order matching the
        ' engine call when editing.
        Return dll.DebenuPDFLibraryNewCMYKAxialShader(instanceID, ShaderName, StartX, StartY, StartCyan, StartMagenta, StartYellow, StartBlack, EndX, EndY, EndCyan, EndMagenta, EndYellow, EndBlack, Extend)
    End Function

    'Add a child form field to form field specified by index
    Public Function NewChildFormField(ByVal Index As Integer, ByVal Title As String, ByVal FieldType As Integer) As Integer
        If dll Is Nothing Then Return 0
        Return dll.DebenuPDFLibraryNewChildFormField(instanceID, Index, Title, FieldType)
    End Function

    'Create a new content stream
    Public Function NewContentStream() As Integer
        If dll Is Nothing Then Return 0
        Return dll.DebenuPDFLibraryNewContentStream(instanceID)
    End Function

    'Create a new custom printer.
    Public Function NewCustomPrinter(ByVal OriginalPrinterName As String) As String
        If dll Is Nothing Then Return ""
        ' An empty string is returned when the engine is not loaded, so check for an empty name
        ' before using the result as a printer.
        Return Me.GetAnsiResult(dll.DebenuPDFLibraryNewCustomPrinter(instanceID, OriginalPrinterName))
    End Function

    'Create a named destination
    Public Function NewDestination(ByVal DestPage As Integer, ByVal Zoom As Integer, ByVal DestType As Integer, ByVal Left As Double, ByVal Top As Double, ByVal Right As Double, ByVal Bottom As Double) As Integer
        If dll Is Nothing Then Return 0
        ' The four edge values are forwarded unchanged, in Left, Top, Right, Bottom order.
        Return dll.DebenuPDFLibraryNewDestination(instanceID, DestPage, Zoom, DestType, Left, Top, Right, Bottom)
    End Function

    'Creates a new blank document
    Public Function NewDocument() As Integer
        If dll Is Nothing Then Return 0
        Return dll.DebenuPDFLibraryNewDocument(instanceID)
    End Function

    'Add a form field to the document
    Public Function NewFormField(ByVal Title As String, ByVal FieldType As Integer) As Integer
        If dll Is Nothing Then Return 0
        Return dll.DebenuPDFLibraryNewFormField(instanceID, Title, FieldType)
    End Function

    Function NewInternalPrinterObject(ByVal Options As Integer) As Integer
        ' No access modifier is given, so as a class member this function is Public like the
        ' others.
        If dll Is Nothing Then Return 0
        Return dll.DebenuPDFLibraryNewInternalPrinterObject(instanceID, Options)
    End Function

    Public Function NewNamedDestination(ByVal DestName As String, ByVal DestID As Integer) As Integer
        If dll Is Nothing Then Return 0
        Return dll.DebenuPDFLibraryNewNamedDestination(instanceID, DestName, DestID)
    End Function

    Public Function NewOptionalContentGroup(ByVal GroupName As String) As Integer
        If dll Is Nothing Then Return 0
        Return dll.DebenuPDFLibraryNewOptionalContentGroup(instanceID, GroupName)
    End Function

    'Creates a new outline in a document, with a supplied parent ID, title and location
    Public Function NewOutline(ByVal Parent As Integer, ByVal Title As String, ByVal DestPage As Integer, ByVal DestPosition As Double) As Integer
        If dll Is Nothing Then Return 0
        Return dll.DebenuPDFLibraryNewOutline(instanceID, Parent, Title, DestPage, DestPosition)
    End Function

    'Create a new page in the current document
    Public Function NewPage() As Integer
        If dll Is Nothing Then Return 0
        Return dll.DebenuPDFLibraryNewPage(instanceID)
    End Function

    Public Function NewPageFromCanvasDC(ByVal DPI As Double, ByVal Options As Integer) As Integer
        If dll Is Nothing Then Return 0
        Return dll.DebenuPDFLibraryNewPageFromCanvasDC(instanceID, DPI, Options)
    End Function

    'append new pages to the end of the document
    Public Function NewPages(ByVal PageCount As Integer) As Integer
        If dll Is Nothing Then Return 0
        Return dll.DebenuPDFLibraryNewPages(instanceID, PageCount)
    End Function

    'Create a new PostScript object.
    Public Function NewPostScriptXObject(ByVal PS As String) As Integer
        If dll Is Nothing Then Return 0
        Return dll.DebenuPDFLibraryNewPostScriptXObject(instanceID, PS)
    End Function

    'Create an axial shader with start and end points of specific colors.
    Public Function NewRGBAxialShader(ByVal ShaderName As String, ByVal StartX As Double, ByVal StartY As Double, ByVal StartRed As Double, ByVal StartGreen As Double, ByVal StartBlue As Double, ByVal EndX As Double, ByVal EndY As Double, ByVal EndRed As Double, ByVal EndGreen As Double, ByVal EndBlue As Double, ByVal Extend As Integer) As Integer
        If dll Is Nothing Then Return 0
        ' All twelve values are forwarded in this order. Keep the argument order matching the
        ' engine call when editing.
        Return dll.DebenuPDFLibraryNewRGBAxialShader(instanceID, ShaderName, StartX, StartY, StartRed, StartGreen, StartBlue, EndX, EndY, EndRed, EndGreen, EndBlue, Extend)
    End Function

    'Start a new sign process
    Public Function NewSignProcessFromFile(ByVal InputFile As String, ByVal Password As String) As Integer
        If dll Is Nothing Then Return 0
        Return dll.DebenuPDFLibraryNewSignProcessFromFile(instanceID, InputFile, Password)
    End Function

    Public Function NewSignProcessFromString(ByVal Source() As Byte, ByVal Password As String) As Integer
        ' Source must not be Nothing, for the same reason as in LoadFromString.
        If dll Is Nothing Then Return 0

        ' This uses the same pin, buffer and release sequence as LoadFromString. The array is
        ' pinned so its address stays valid while AddToBuffer reads it.
        Dim lClassToHandle As GCHandle = GCHandle.Alloc(Source, GCHandleType.Pinned)

        Dim lBuffer As IntPtr = dll.DebenuPDFLibraryCreateBuffer(instanceID, Source.Length)
        dll.DebenuPDFLibraryAddToBuffer(instanceID, lBuffer, lClassToHandle.AddrOfPinnedObject(), Source.Length)
        ' The result is captured before cleanup so the buffer and pin can be released without
        ' losing it.
        Dim ReturnCode As Integer = dll.DebenuPDFLibraryNewSignProcessFromString(instanceID, lBuffer, Password)
        ' The buffer is released first and the pin is freed after it, keeping the array fixed for
        ' the buffer's whole lifetime.
        dll.DebenuPDFLibraryReleaseBuffer(instanceID, lBuffer)
        lClassToHandle.Free()
        Return ReturnCode
    End Function

    Public Function NewStaticOutline(ByVal Parent As Integer, ByVal Title As String) As Integer
        If dll Is Nothing Then Return 0
        Return dll.DebenuPDFLibraryNewStaticOutline(instanceID, Parent, Title)
    End Function

    'Create a new tiling pattern from previous page capture data.
    Public Function NewTilingPatternFromCapturedPage(ByVal PatternName As String, ByVal CaptureID As Integer) As Integer
        If dll Is Nothing Then Return 0
        Return dll.DebenuPDFLibraryNewTilingPatternFromCapturedPage(instanceID, PatternName, CaptureID)
    End Function

    'Add a non-embedded font name
    Public Function NoEmbedFontListAdd(ByVal FontName As String) As Integer
        If dll Is Nothing Then Return 0
        Return dll.DebenuPDFLibraryNoEmbedFontListAdd(instanceID, FontName)
    End Function

    'Returns the current number of font names in the non-embedded font list
    Public Function NoEmbedFontListCount() As Integer
        If dll Is Nothing Then Return 0
        Return dll.DebenuPDFLibraryNoEmbedFontListCount(instanceID)
    End Function

    'Return the font name at Index of the current non-embedded font list.
    Public Function NoEmbedFontListGet(ByVal Index As Integer) As String
        If dll Is Nothing Then Return ""
        ' Index is passed to the engine unchecked. Without the engine the result is an empty
        ' string, the same as for any other string getter here.
        Return Me.GetAnsiResult(dll.DebenuPDFLibraryNoEmbedFontListGet(instanceID, Index))
    End Function

    'Removes all font names from the non-embedded font list
    Public Function NoEmbedFontListRemoveAll() As Integer
        If dll Is Nothing Then Return 0
        Return dll.DebenuPDFLibraryNoEmbedFontListRemoveAll(instanceID)
    End Function

    'Remove the font name at Index of the current non-embedded font list
    Public Function NoEmbedFontListRemoveIndex(ByVal Index As Integer) As Integer
        If dll Is Nothing Then Return 0
        ' Index is forwarded unchecked. Pair it with NoEmbedFontListCount to stay within the list,
        ' since this wrapper does no range test.
        Return dll.DebenuPDFLibraryNoEmbedFontListRemoveIndex(instanceID, Index)
    End Function

    'Remove the font name FontName from the non-embedded font list
    Public Function NoEmbedFontListRemoveName(ByVal FontName As String) As Integer
        If dll Is Nothing Then Return 0
        Return dll.DebenuPDFLibraryNoEmbedFontListRemoveName(instanceID, FontName)
    End Function

    Public Function NormalizePage(ByVal NormalizeOptions As Integer) As Integer
        If dll Is Nothing Then Return 0
        Return dll.DebenuPDFLibraryNormalizePage(instanceID, NormalizeOptions)
    End Function

    Public Function OpenOutline(ByVal OutlineID As Integer) As Integer
        If dll Is Nothing Then Return 0
        Return dll.DebenuPDFLibraryOpenOutline(instanceID, OutlineID)
    End Function

    Public Function OptionalContentGroupCount() As Integer
        If dll Is Nothing Then Return 0
        Return dll.DebenuPDFLibraryOptionalContentGroupCount(instanceID)
    End Function

    'returns the number of top level outlines
    Public Function OutlineCount() As Integer
        If dll Is Nothing Then Return 0
        Return dll.DebenuPDFLibraryOutlineCount(instanceID)
    End Function

    'returns a title of an outline item
    Public Function OutlineTitle(ByVal OutlineID As Integer) As String
        If dll Is Nothing Then Return ""
        ' OutlineID is forwarded unchecked. Without the engine the result is an empty string, not
        ' Nothing.
        Return Me.GetAnsiResult(dll.DebenuPDFLibraryOutlineTitle(instanceID, OutlineID))
    End Function

End Class
End Namespace
