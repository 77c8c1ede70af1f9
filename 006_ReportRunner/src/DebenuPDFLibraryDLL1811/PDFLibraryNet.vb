' Exposes PDF operations as methods of the partial PDFLibrary class by forwarding each call to a
' matching function on dll, always passing instanceID first so the call acts on this object's own
' instance. Each method first checks whether dll is Nothing and, if so, returns a fallback without
' touching dll: -1 for Integer results, or an empty array for AppendToString. Most methods are
' one-line pass-throughs whose Integer result comes straight from the dll call. Methods taking a
' Byte() font source pin the array, copy it into a buffer created for that call, run the font
' operation against the buffer ID, then release the buffer and unpin. AppendToString works in the
' other direction: it reads a result pointer and sizes the managed copy from
' AnsiStringResultLength, called straight afterwards.
Imports System.Runtime.InteropServices

Namespace DebenuPDFLibraryDLL1811
    Partial Public Class PDFLibrary

        'Public Methods

        Public Function AddStandardFont(ByVal StandardFontID As Integer) As Integer
            ' The guard runs before instanceID is read, so an object without a loaded dll never
            ' calls into it. The same -1 fallback is shared by every Integer-returning method in
            ' this class.
            If dll Is Nothing Then Return -1
            Return dll.DebenuPDFLibraryAddStandardFont(instanceID, StandardFontID)
        End Function

        Public Function AddSubsettedFont(ByVal FontName As String, ByVal CharsetIndex As Integer, ByVal SubsetChars As String) As Integer
            If dll Is Nothing Then Return -1
            ' FontName and SubsetChars pass through unchanged, and CharsetIndex is not
            ' range-checked, so any subsetting or charset handling happens in the dll call, not in
            ' this wrapper.
            Return dll.DebenuPDFLibraryAddSubsettedFont(instanceID, FontName, CharsetIndex, SubsetChars)
        End Function

        Public Function AddTextMarkupAnnotation(ByVal MarkupType As Integer, ByVal Left As Double, ByVal Top As Double, ByVal Width As Double, ByVal Height As Double) As Integer
            If dll Is Nothing Then Return -1
            ' The coordinates pass as Double with no validation or unit conversion, so a zero or
            ' negative Width or Height reaches dll exactly as given.
            Return dll.DebenuPDFLibraryAddTextMarkupAnnotation(instanceID, MarkupType, Left, Top, Width, Height)
        End Function

        Public Function AddToFileList(ByVal ListName As String, ByVal FileName As String) As Integer
            If dll Is Nothing Then Return -1
            ' ListName selects the list that FileName is added to; ClearFileList takes the same
            ' ListName to empty it.
            Return dll.DebenuPDFLibraryAddToFileList(instanceID, ListName, FileName)
        End Function

        Public Function AddToUnicodeFontGroup(ByVal FontGroupName As String, ByVal FontID As Integer) As Integer
            If dll Is Nothing Then Return -1
            Return dll.DebenuPDFLibraryAddToUnicodeFontGroup(instanceID, FontGroupName, FontID)
        End Function

        Public Function AddTrueTypeFont(ByVal FontName As String, ByVal Embed As Integer) As Integer
            If dll Is Nothing Then Return -1
            Return dll.DebenuPDFLibraryAddTrueTypeFont(instanceID, FontName, Embed)
        End Function

        Public Function AddTrueTypeFontFromFile(ByVal FileName As String) As Integer
            If dll Is Nothing Then Return -1
            Return dll.DebenuPDFLibraryAddTrueTypeFontFromFile(instanceID, FileName)
        End Function

        Public Function AddTrueTypeFontFromFileEx(ByVal FileName As String, ByVal Options As Integer) As Integer
            If dll Is Nothing Then Return -1
            Return dll.DebenuPDFLibraryAddTrueTypeFontFromFileEx(instanceID, FileName, Options)
        End Function

        Public Function AddTrueTypeFontFromString(ByVal Source As Byte()) As Integer
            If dll Is Nothing Then Return -1
            ' Pinning fixes the array's address so the garbage collector cannot move it while
            ' AddToBuffer reads through AddrOfPinnedObject. The pin is held until the font call
            ' and buffer release are done.
            Dim SourceGC As GCHandle = GCHandle.Alloc(Source, GCHandleType.Pinned)
            ' The buffer is sized to the exact byte count. For example, a 40,000-byte font creates
            ' a 40,000-byte buffer, and the next line copies those 40,000 bytes starting at offset
            ' 0 of the pinned array. An empty array gives a length of 0 for both calls. A Nothing
            ' Source raises an exception before CreateBuffer is reached.
            Dim BufferID As IntPtr = dll.DebenuPDFLibraryCreateBuffer(instanceID, Source.Length)
            dll.DebenuPDFLibraryAddToBuffer(instanceID, BufferID, SourceGC.AddrOfPinnedObject(), Source.Length)
            ' The font call receives only BufferID, not the array, so the buffer must be created
            ' and filled before this line. Its Integer result is the value the method returns.
            Dim Result As Integer = dll.DebenuPDFLibraryAddTrueTypeFontFromString(instanceID, BufferID)
            ' The buffer is released after the font call whatever Result holds. The release status
            ' goes into ResultRelease but has no effect on the return value.
            Dim ResultRelease As Integer = dll.DebenuPDFLibraryReleaseBuffer(instanceID, BufferID)
            ' Free balances the single Alloc above and comes last, so the pinned address stayed
            ' valid for every read that used it.
            SourceGC.Free()
            Return Result
        End Function

        ''' <summary>
        ''' Follows the same pin, create, fill, call, release and unpin sequence as
        ''' AddTrueTypeFontFromString, forwarding Options as the extra argument to the Ex call.
        ''' </summary>
        Public Function AddTrueTypeFontFromStringEx(ByVal Source As Byte(), ByVal Options As Integer) As Integer
            If dll Is Nothing Then Return -1
            Dim SourceGC As GCHandle = GCHandle.Alloc(Source, GCHandleType.Pinned)
            Dim BufferID As IntPtr = dll.DebenuPDFLibraryCreateBuffer(instanceID, Source.Length)
            dll.DebenuPDFLibraryAddToBuffer(instanceID, BufferID, SourceGC.AddrOfPinnedObject(), Source.Length)
            Dim Result As Integer = dll.DebenuPDFLibraryAddTrueTypeFontFromStringEx(instanceID, BufferID, Options)
            Dim ResultRelease As Integer = dll.DebenuPDFLibraryReleaseBuffer(instanceID, BufferID)
            SourceGC.Free()
            Return Result
        End Function

        Public Function AddTrueTypeSubsettedFont(ByVal FontName As String, ByVal SubsetChars As String, ByVal Options As Integer) As Integer
            If dll Is Nothing Then Return -1
            Return dll.DebenuPDFLibraryAddTrueTypeSubsettedFont(instanceID, FontName, SubsetChars, Options)
        End Function

        Public Function AddTrueTypeSubsettedFontFromFile(ByVal FileName As String, ByVal SubsetChars As String, ByVal Options As Integer) As Integer
            If dll Is Nothing Then Return -1
            Return dll.DebenuPDFLibraryAddTrueTypeSubsettedFontFromFile(instanceID, FileName, SubsetChars, Options)
        End Function

        Public Function AddTrueTypeSubsettedFontFromString(ByVal Source As Byte(), ByVal SubsetChars As String, ByVal Options As Integer) As Integer
            If dll Is Nothing Then Return -1
            Dim SourceGC As GCHandle = GCHandle.Alloc(Source, GCHandleType.Pinned)
            Dim BufferID As IntPtr = dll.DebenuPDFLibraryCreateBuffer(instanceID, Source.Length)
            ' AddResult keeps the copy status, but the method continues to the font call
            ' regardless of its value.
            Dim AddResult As Integer = dll.DebenuPDFLibraryAddToBuffer(instanceID, BufferID, SourceGC.AddrOfPinnedObject(), Source.Length)
            ' SubsetChars and Options travel as ordinary arguments next to the buffer ID; only the
            ' font bytes go through the buffer.
            Dim Result As Integer = dll.DebenuPDFLibraryAddTrueTypeSubsettedFontFromString(instanceID, BufferID, SubsetChars, Options)
            ' The buffer is released before the array is unpinned, the same order as the other
            ' buffer-based methods.
            dll.DebenuPDFLibraryReleaseBuffer(instanceID, BufferID)
            SourceGC.Free()
            Return Result
        End Function

        Public Function AddType1Font(ByVal FileName As String) As Integer
            If dll Is Nothing Then Return -1
            Return dll.DebenuPDFLibraryAddType1Font(instanceID, FileName)
        End Function

        Public Function AddU3DAnnotationFromFile(ByVal Left As Double, ByVal Top As Double, ByVal Width As Double, ByVal Height As Double, ByVal FileName As String, ByVal Options As Integer) As Integer
            If dll Is Nothing Then Return -1
            ' The four geometry values are followed by FileName and Options, in the same order as
            ' the dll call's parameters after instanceID.
            Return dll.DebenuPDFLibraryAddU3DAnnotationFromFile(instanceID, Left, Top, Width, Height, FileName, Options)
        End Function

        Public Function AddUnicodeFont(ByVal FontName As String, ByVal EncodingOptions As Integer, ByVal EmbedOptions As Integer) As Integer
            If dll Is Nothing Then Return -1
            Return dll.DebenuPDFLibraryAddUnicodeFont(instanceID, FontName, EncodingOptions, EmbedOptions)
        End Function

        Public Function AddUnicodeFontFromFile(ByVal FontFileName As String, ByVal EncodingOptions As Integer, ByVal EmbedOptions As Integer) As Integer
            If dll Is Nothing Then Return -1
            Return dll.DebenuPDFLibraryAddUnicodeFontFromFile(instanceID, FontFileName, EncodingOptions, EmbedOptions)
        End Function

        Public Function AnalyseFile(ByVal InputFileName As String, ByVal Password As String) As Integer
            If dll Is Nothing Then Return -1
            Return dll.DebenuPDFLibraryAnalyseFile(instanceID, InputFileName, Password)
        End Function

        Public Function AnnotationCount() As Integer
            If dll Is Nothing Then Return -1
            Return dll.DebenuPDFLibraryAnnotationCount(instanceID)
        End Function

        Public Function AnsiStringResultLength() As Integer
            If dll Is Nothing Then Return -1
            ' AppendToString calls the same dll function directly to size its copy. Calling it
            ' here returns the length dll reports at that moment.
            Return dll.DebenuPDFLibraryAnsiStringResultLength(instanceID)
        End Function

        Public Function AppendSpace(ByVal RelativeSpace As Double) As Integer
            If dll Is Nothing Then Return -1
            Return dll.DebenuPDFLibraryAppendSpace(instanceID, RelativeSpace)
        End Function

        Public Function AppendTableColumns(ByVal TableID As Integer, ByVal NewColumnCount As Integer) As Integer
            If dll Is Nothing Then Return -1
            ' TableID and NewColumnCount are forwarded unchecked, so a zero or negative count is
            ' not rejected here; AppendTableRows below behaves the same way for rows.
            Return dll.DebenuPDFLibraryAppendTableColumns(instanceID, TableID, NewColumnCount)
        End Function

        Public Function AppendTableRows(ByVal TableID As Integer, ByVal NewRowCount As Integer) As Integer
            If dll Is Nothing Then Return -1
            Return dll.DebenuPDFLibraryAppendTableRows(instanceID, TableID, NewRowCount)
        End Function

        Public Function AppendText(ByVal Text As String) As Integer
            If dll Is Nothing Then Return -1
            Return dll.DebenuPDFLibraryAppendText(instanceID, Text)
        End Function

        Public Function AppendToFile(ByVal FileName As String) As Integer
            If dll Is Nothing Then Return -1
            Return dll.DebenuPDFLibraryAppendToFile(instanceID, FileName)
        End Function

        Public Function AppendToString(ByVal AppendMode As Integer) As Byte()
            ' New Byte(-1) {} is a zero-length array, not Nothing, so callers can read Length
            ' without a null check even when dll is missing.
            If dll Is Nothing Then Return New Byte(-1) {}
            ' The call returns a pointer to bytes held on the dll side rather than a managed
            ' array. Its length is not part of this return value, so it must be fetched
            ' separately.
            Dim BufferID As IntPtr = dll.DebenuPDFLibraryAppendToString(instanceID, AppendMode)
            ' The length is requested immediately after AppendToString, with no other library call
            ' in between, so it pairs with the pointer just returned.
            Dim BufferLength As Integer = dll.DebenuPDFLibraryAnsiStringResultLength(instanceID)
            ' A VB array bound is the upper index, so BufferLength - 1 gives exactly BufferLength
            ' elements. A length of 5 yields indices 0 to 4, and a length of 0 yields an empty
            ' array.
            Dim Result As Byte() = New Byte(BufferLength - 1) {}
            ' Marshal.Copy duplicates the bytes into managed memory, so the returned array does
            ' not depend on the pointed-to data staying alive after this call.
            Marshal.Copy(BufferID, Result, 0, BufferLength)
            Return Result
        End Function

        Public Function ApplyStyle(ByVal StyleName As String) As Integer
            If dll Is Nothing Then Return -1
            Return dll.DebenuPDFLibraryApplyStyle(instanceID, StyleName)
        End Function

        Public Function AttachAnnotToForm(ByVal Index As Integer) As Integer
            If dll Is Nothing Then Return -1
            Return dll.DebenuPDFLibraryAttachAnnotToForm(instanceID, Index)
        End Function

        Public Function BalanceContentStream() As Integer
            If dll Is Nothing Then Return -1
            Return dll.DebenuPDFLibraryBalanceContentStream(instanceID)
        End Function

        Public Function BalancePageTree(ByVal Options As Integer) As Integer
            If dll Is Nothing Then Return -1
            Return dll.DebenuPDFLibraryBalancePageTree(instanceID, Options)
        End Function

        Public Function BeginPageUpdate() As Integer
            If dll Is Nothing Then Return -1
            Return dll.DebenuPDFLibraryBeginPageUpdate(instanceID)
        End Function

        Public Function CapturePage(ByVal Page As Integer) As Integer
            If dll Is Nothing Then Return -1
            ' Page is forwarded with no range check, so an out-of-range page number reaches dll as
            ' given. CapturePageEx adds only the Options argument.
            Return dll.DebenuPDFLibraryCapturePage(instanceID, Page)
        End Function

        Public Function CapturePageEx(ByVal Page As Integer, ByVal Options As Integer) As Integer
            If dll Is Nothing Then Return -1
            Return dll.DebenuPDFLibraryCapturePageEx(instanceID, Page, Options)
        End Function

        Public Function CharWidth(ByVal CharCode As Integer) As Integer
            If dll Is Nothing Then Return -1
            Return dll.DebenuPDFLibraryCharWidth(instanceID, CharCode)
        End Function

        Public Function CheckFileCompliance(ByVal InputFileName As String, ByVal Password As String, ByVal ComplianceTest As Integer, ByVal Options As Integer) As Integer
            If dll Is Nothing Then Return -1
            ' All four arguments are forwarded in order. The file is named by InputFileName and
            ' opened by the dll call, not by this wrapper.
            Return dll.DebenuPDFLibraryCheckFileCompliance(instanceID, InputFileName, Password, ComplianceTest, Options)
        End Function

        Public Function CheckObjects() As Integer
            If dll Is Nothing Then Return -1
            Return dll.DebenuPDFLibraryCheckObjects(instanceID)
        End Function

        Public Function CheckPageAnnots() As Integer
            If dll Is Nothing Then Return -1
            Return dll.DebenuPDFLibraryCheckPageAnnots(instanceID)
        End Function

        Public Function CheckPassword(ByVal Password As String) As Integer
            If dll Is Nothing Then Return -1
            Return dll.DebenuPDFLibraryCheckPassword(instanceID, Password)
        End Function

        Public Function ClearFileList(ByVal ListName As String) As Integer
            If dll Is Nothing Then Return -1
            ' Empties the list that AddToFileList fills under the same ListName.
            Return dll.DebenuPDFLibraryClearFileList(instanceID, ListName)
        End Function

        Public Function ClearImage(ByVal ImageID As Integer) As Integer
            If dll Is Nothing Then Return -1
            Return dll.DebenuPDFLibraryClearImage(instanceID, ImageID)
        End Function

        Public Function ClearPageLabels() As Integer
            If dll Is Nothing Then Return -1
            Return dll.DebenuPDFLibraryClearPageLabels(instanceID)
        End Function

        Public Function ClearTextFormatting() As Integer
            If dll Is Nothing Then Return -1
            Return dll.DebenuPDFLibraryClearTextFormatting(instanceID)
        End Function

        Public Function CloneOutlineAction(ByVal OutlineID As Integer) As Integer
            If dll Is Nothing Then Return -1
            Return dll.DebenuPDFLibraryCloneOutlineAction(instanceID, OutlineID)
        End Function

        Public Function ClonePages(ByVal StartPage As Integer, ByVal EndPage As Integer, ByVal RepeatCount As Integer) As Integer
            If dll Is Nothing Then Return -1
            ' StartPage, EndPage and RepeatCount are forwarded in that order, with no check here
            ' that StartPage is at most EndPage or that RepeatCount is positive.
            Return dll.DebenuPDFLibraryClonePages(instanceID, StartPage, EndPage, RepeatCount)
        End Function

        Public Function CloseOutline(ByVal OutlineID As Integer) As Integer
            If dll Is Nothing Then Return -1
            Return dll.DebenuPDFLibraryCloseOutline(instanceID, OutlineID)
        End Function

        Public Function ClosePath() As Integer
            If dll Is Nothing Then Return -1
            Return dll.DebenuPDFLibraryClosePath(instanceID)
        End Function

        Public Function CombineContentStreams() As Integer
            If dll Is Nothing Then Return -1
            Return dll.DebenuPDFLibraryCombineContentStreams(instanceID)
        End Function

        Public Function CompareOutlines(ByVal FirstOutlineID As Integer, ByVal SecondOutlineID As Integer) As Integer
            If dll Is Nothing Then Return -1
            ' The two outline IDs keep the order given, so swapping them may change the Integer
            ' result, which is returned unchanged.
            Return dll.DebenuPDFLibraryCompareOutlines(instanceID, FirstOutlineID, SecondOutlineID)
        End Function

        Public Function CompressContent() As Integer
            If dll Is Nothing Then Return -1
            Return dll.DebenuPDFLibraryCompressContent(instanceID)
        End Function

        Public Function CompressFonts(ByVal Compress As Integer) As Integer
            If dll Is Nothing Then Return -1
            ' Compress is an Integer flag rather than a Boolean and is passed straight through;
            ' CompressImages below takes the same form.
            Return dll.DebenuPDFLibraryCompressFonts(instanceID, Compress)
        End Function

        Public Function CompressImages(ByVal Compress As Integer) As Integer
            If dll Is Nothing Then Return -1
            Return dll.DebenuPDFLibraryCompressImages(instanceID, Compress)
        End Function

        Public Function CompressPage() As Integer
            If dll Is Nothing Then Return -1
            Return dll.DebenuPDFLibraryCompressPage(instanceID)
        End Function

        Public Function ContentStreamCount() As Integer
            If dll Is Nothing Then Return -1
            Return dll.DebenuPDFLibraryContentStreamCount(instanceID)
        End Function

        Public Function ContentStreamSafe() As Integer
            If dll Is Nothing Then Return -1
            Return dll.DebenuPDFLibraryContentStreamSafe(instanceID)
        End Function

        Public Function CopyPageRanges(ByVal DocumentID As Integer, ByVal RangeList As String) As Integer
            If dll Is Nothing Then Return -1
            ' RangeList is not parsed here, so its accepted format is whatever the dll call
            ' accepts. DocumentID picks the source document.
            Return dll.DebenuPDFLibraryCopyPageRanges(instanceID, DocumentID, RangeList)
        End Function

        Public Function CopyPageRangesEx(ByVal DocumentID As Integer, ByVal RangeList As String, ByVal Options As Integer) As Integer
            If dll Is Nothing Then Return -1
            ' Identical to CopyPageRanges except for the extra Options argument passed after
            ' RangeList.
            Return dll.DebenuPDFLibraryCopyPageRangesEx(instanceID, DocumentID, RangeList, Options)
        End Function

        Public Function CreateNewObject() As Integer
            If dll Is Nothing Then Return -1
            ' Takes only instanceID, and the returned Integer is passed back without
            ' interpretation.
            Return dll.DebenuPDFLibraryCreateNewObject(instanceID)
        End Function
    End Class
End Namespace
