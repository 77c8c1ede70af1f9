' Thin wrappers that forward selection and setter calls to a native library object held in the dll
' field. Every method first checks whether dll is Nothing. If it is, the method returns
' IntConstants.GetFlag called with that method's own number and never reaches native code.
' Otherwise it passes instanceID first, then its own arguments in declared order, and returns the
' native Integer result unchanged, so all methods act on the same native instance the rest of the
' partial class uses. The Select and Selected pairs change and read back the current image, page
' and renderer. The three methods taking Byte() first copy the bytes into a native buffer and hand
' that buffer over instead of the array.
Imports System.Runtime.InteropServices
Imports System.Text
Imports System.Drawing.Imaging
Imports Singletons

Namespace DebenuPDFLibraryDLL1811

Partial Public Class PDFLibrary

    ''' <summary>
    ''' Makes ImageID the current image inside the native instance, so later calls that take no
    ''' image ID act on the image chosen here; SelectedImage reads the choice back.
    ''' </summary>
    Public Function SelectImage(ImageID As Integer) As Integer

        ' Guard used by every method in this file: with no library loaded, nothing is forwarded
        ' and the caller gets the GetFlag value for this method's number (6172 here), so callers
        ' must tell that value apart from a real native result themselves.
        If dll Is Nothing Then
            Return IntConstants.GetFlag(6172)
        End If

        Return dll.DebenuPDFLibrarySelectImage(instanceID, ImageID)

    End Function

    ''' <summary>
    ''' PageNumber goes to the native side unchanged; no range check happens here, so a page number
    ''' of zero or past the last page is judged only by the library.
    ''' </summary>
    Public Function SelectPage(PageNumber As Integer) As Integer

        If dll Is Nothing Then
            Return IntConstants.GetFlag(6176)
        End If

        Return dll.DebenuPDFLibrarySelectPage(instanceID, PageNumber)

    End Function

    Public Function SelectRenderer(RendererID As Integer) As Integer

        If dll Is Nothing Then
            Return IntConstants.GetFlag(6180)
        End If

        Return dll.DebenuPDFLibrarySelectRenderer(instanceID, RendererID)

    End Function

    ''' <summary>
    ''' The Selected getters take no arguments beyond instanceID and only report current state, so
    ''' calling them after the matching Select call shows which ID the native instance actually
    ''' holds.
    ''' </summary>
    Public Function SelectedDocument() As Integer

        If dll Is Nothing Then
            Return IntConstants.GetFlag(6184)
        End If

        Return dll.DebenuPDFLibrarySelectedDocument(instanceID)

    End Function

    Public Function SelectedFont() As Integer

        If dll Is Nothing Then
            Return IntConstants.GetFlag(6188)
        End If

        Return dll.DebenuPDFLibrarySelectedFont(instanceID)

    End Function

    Public Function SelectedImage() As Integer

        If dll Is Nothing Then
            Return IntConstants.GetFlag(6192)
        End If

        Return dll.DebenuPDFLibrarySelectedImage(instanceID)

    End Function

    Public Function SelectedPage() As Integer

        If dll Is Nothing Then
            Return IntConstants.GetFlag(6196)
        End If

        Return dll.DebenuPDFLibrarySelectedPage(instanceID)

    End Function

    Public Function SelectedRenderer() As Integer

        If dll Is Nothing Then
            Return IntConstants.GetFlag(6200)
        End If

        Return dll.DebenuPDFLibrarySelectedRenderer(instanceID)

    End Function

    ''' <summary>
    ''' ActionID names an action already known to the native instance; NewURL is passed as a .NET
    ''' String and any conversion is left to the interop declaration on dll.
    ''' </summary>
    Public Function SetActionURL(ActionID As Integer, NewURL As String) As Integer

        If dll Is Nothing Then
            Return IntConstants.GetFlag(6204)
        End If

        Return dll.DebenuPDFLibrarySetActionURL(instanceID, ActionID, NewURL)

    End Function

    ''' <summary>
    ''' Index picks the annotation and the colour comes as three separate Double channels; any range
    ''' they must fall in is enforced only natively, not here.
    ''' </summary>
    Public Function SetAnnotBorderColor(Index As Integer, Red As Double, Green As Double, Blue As Double) As Integer

        If dll Is Nothing Then
            Return IntConstants.GetFlag(6208)
        End If

        Return dll.DebenuPDFLibrarySetAnnotBorderColor(instanceID, Index, Red, Green, Blue)

    End Function

    ''' <summary>
    ''' Width, Style and the dash on/off lengths are forwarded together in one call, so a dashed
    ''' border is set in a single step rather than through separate setters.
    ''' </summary>
    Public Function SetAnnotBorderStyle(Index As Integer, Width As Double, Style As Integer, DashOn As Double, DashOff As Double) As Integer

        If dll Is Nothing Then
            Return IntConstants.GetFlag(6212)
        End If

        Return dll.DebenuPDFLibrarySetAnnotBorderStyle(instanceID, Index, Width, Style, DashOn, DashOff)

    End Function

    Public Function SetAnnotContents(Index As Integer, NewContents As String) As Integer

        If dll Is Nothing Then
            Return IntConstants.GetFlag(6216)
        End If

        Return dll.DebenuPDFLibrarySetAnnotContents(instanceID, Index, NewContents)

    End Function

    ''' <summary>
    ''' The Dbl, Int and Str property setters share one scheme: Index picks the annotation, Tag
    ''' picks which property, and only the type of NewValue differs between the three methods.
    ''' </summary>
    Public Function SetAnnotDblProperty(Index As Integer, Tag As Integer, NewValue As Double) As Integer

        If dll Is Nothing Then
            Return IntConstants.GetFlag(6220)
        End If

        Return dll.DebenuPDFLibrarySetAnnotDblProperty(instanceID, Index, Tag, NewValue)

    End Function

    Public Function SetAnnotDest(Index As Integer, DestID As Integer) As Integer

        If dll Is Nothing Then
            Return IntConstants.GetFlag(6224)
        End If

        Return dll.DebenuPDFLibrarySetAnnotDest(instanceID, Index, DestID)

    End Function

    Public Function SetAnnotIntProperty(Index As Integer, Tag As Integer, NewValue As Integer) As Integer

        If dll Is Nothing Then
            Return IntConstants.GetFlag(6228)
        End If

        Return dll.DebenuPDFLibrarySetAnnotIntProperty(instanceID, Index, Tag, NewValue)

    End Function

    Public Function SetAnnotOptional(Index As Integer, OptionalContentGroupID As Integer) As Integer

        If dll Is Nothing Then
            Return IntConstants.GetFlag(6232)
        End If

        Return dll.DebenuPDFLibrarySetAnnotOptional(instanceID, Index, OptionalContentGroupID)

    End Function

    ''' <summary>
    ''' QuadNumber picks which quadrilateral of the annotation to set; the four corners go across as
    ''' eight Doubles in X1,Y1 through X4,Y4 order, so swapping arguments silently changes the
    ''' shape.
    ''' </summary>
    Public Function SetAnnotQuadPoints(Index As Integer, QuadNumber As Integer, X1 As Double, Y1 As Double, X2 As Double, Y2 As Double, X3 As Double, Y3 As Double, X4 As Double, Y4 As Double) As Integer

        If dll Is Nothing Then
            Return IntConstants.GetFlag(6236)
        End If

        Return dll.DebenuPDFLibrarySetAnnotQuadPoints(instanceID, Index, QuadNumber, X1, Y1, X2, Y2, X3, Y3, X4, Y4)

    End Function

    ''' <summary>
    ''' The rectangle is given as Left, Top, Width and Height rather than two corners; for example
    ''' Left 100, Top 700, Width 200, Height 50 is forwarded as exactly those four numbers.
    ''' </summary>
    Public Function SetAnnotRect(Index As Integer, Left As Double, Top As Double, Width As Double, Height As Double) As Integer

        If dll Is Nothing Then
            Return IntConstants.GetFlag(6240)
        End If

        Return dll.DebenuPDFLibrarySetAnnotRect(instanceID, Index, Left, Top, Width, Height)

    End Function

    Public Function SetAnnotStrProperty(Index As Integer, Tag As Integer, NewValue As String) As Integer

        If dll Is Nothing Then
            Return IntConstants.GetFlag(6244)
        End If

        Return dll.DebenuPDFLibrarySetAnnotStrProperty(instanceID, Index, Tag, NewValue)

    End Function

    ''' <summary>
    ''' The mode value is an Integer passed straight through; which values are accepted is decided
    ''' only inside the native library.
    ''' </summary>
    Public Function SetAnsiMode(NewAnsiMode As Integer) As Integer

        If dll Is Nothing Then
            Return IntConstants.GetFlag(6248)
        End If

        Return dll.DebenuPDFLibrarySetAnsiMode(instanceID, NewAnsiMode)

    End Function

    ''' <summary>
    ''' Source must not be Nothing, because Source.Length is read to size the native buffer. An
    ''' empty array still runs every step, with a buffer of length 0 and 0 bytes copied.
    ''' </summary>
    Public Function SetAppendInputFromString(Source As Byte()) As Integer

        If dll Is Nothing Then
            Return IntConstants.GetFlag(6252)
        End If

        ' Pinning stops the garbage collector from moving the array, so the address handed to
        ' AddToBuffer stays valid while native code reads from it.
        Dim pSource = GCHandle.Alloc(Source, GCHandleType.Pinned)

        ' The native buffer is sized to the whole array; a 10-byte Source asks for a 10-byte
        ' buffer.
        Dim pBuffer = dll.DebenuPDFLibraryCreateBuffer(instanceID, Source.Length)

        ' Copies Source.Length bytes from the pinned array into the native buffer; with 10 bytes,
        ' all 10 are copied in one call.
        Dim rc = dll.DebenuPDFLibraryAddToBuffer(instanceID, pBuffer, pSource.AddrOfPinnedObject(), Source.Length)

        ' Only this call's result is returned to the caller, so the method reports whether the
        ' native side accepted the buffer's contents.
        Dim result = dll.DebenuPDFLibrarySetAppendInputFromString(instanceID, pBuffer)

        ' The buffer was created for this single call and is released straight after it, so no
        ' native buffer outlives the method.
        rc = dll.DebenuPDFLibraryReleaseBuffer(instanceID, pBuffer)

        ' Unpinning comes after every native call that used the address; without Free the array
        ' would stay pinned in managed memory.
        pSource.Free()

        Return result

    End Function

    Public Function SetBaseURL(NewBaseURL As String) As Integer

        If dll Is Nothing Then
            Return IntConstants.GetFlag(6260)
        End If

        Return dll.DebenuPDFLibrarySetBaseURL(instanceID, NewBaseURL)

    End Function

    Public Function SetBlendMode(BlendMode As Integer) As Integer

        If dll Is Nothing Then
            Return IntConstants.GetFlag(6264)
        End If

        Return dll.DebenuPDFLibrarySetBlendMode(instanceID, BlendMode)

    End Function

    Public Function SetBreakString(NewBreakString As String) As Integer

        If dll Is Nothing Then
            Return IntConstants.GetFlag(6268)
        End If

        Return dll.DebenuPDFLibrarySetBreakString(instanceID, NewBreakString)

    End Function

    Public Function SetCSDictEPSG(CSDictID As Integer, NewEPSG As Integer) As Integer

        If dll Is Nothing Then
            Return IntConstants.GetFlag(6272)
        End If

        Return dll.DebenuPDFLibrarySetCSDictEPSG(instanceID, CSDictID, NewEPSG)

    End Function

    Public Function SetCSDictType(CSDictID As Integer, NewDictType As Integer) As Integer

        If dll Is Nothing Then
            Return IntConstants.GetFlag(6276)
        End If

        Return dll.DebenuPDFLibrarySetCSDictType(instanceID, CSDictID, NewDictType)

    End Function

    Public Function SetCSDictWKT(CSDictID As Integer, NewWKT As String) As Integer

        If dll Is Nothing Then
            Return IntConstants.GetFlag(6280)
        End If

        Return dll.DebenuPDFLibrarySetCSDictWKT(instanceID, CSDictID, NewWKT)

    End Function

    Public Function SetCairoFileName(FileName As String) As Integer

        If dll Is Nothing Then
            Return IntConstants.GetFlag(6284)
        End If

        Return dll.DebenuPDFLibrarySetCairoFileName(instanceID, FileName)

    End Function

    Public Function SetCapturedPageOptional(CaptureID As Integer, OptionalContentGroupID As Integer) As Integer

        If dll Is Nothing Then
            Return IntConstants.GetFlag(6288)
        End If

        Return dll.DebenuPDFLibrarySetCapturedPageOptional(instanceID, CaptureID, OptionalContentGroupID)

    End Function

    Public Function SetCapturedPageTransparencyGroup(CaptureID As Integer, CS As Integer, Isolate As Integer, Knockout As Integer) As Integer

        If dll Is Nothing Then
            Return IntConstants.GetFlag(6292)
        End If

        Return dll.DebenuPDFLibrarySetCapturedPageTransparencyGroup(instanceID, CaptureID, CS, Isolate, Knockout)

    End Function

    Public Function SetCatalogInformation(Key As String, NewValue As String) As Integer

        If dll Is Nothing Then
            Return IntConstants.GetFlag(6296)
        End If

        Return dll.DebenuPDFLibrarySetCatalogInformation(instanceID, Key, NewValue)

    End Function

    Public Function SetCharWidth(CharCode As Integer, NewWidth As Integer) As Integer

        If dll Is Nothing Then
            Return IntConstants.GetFlag(6300)
        End If

        Return dll.DebenuPDFLibrarySetCharWidth(instanceID, CharCode, NewWidth)

    End Function

    ''' <summary>
    ''' Takes no arguments at all, so it acts only on path state already built up inside the native
    ''' instance by earlier calls.
    ''' </summary>
    Public Function SetClippingPath() As Integer

        If dll Is Nothing Then
            Return IntConstants.GetFlag(6304)
        End If

        Return dll.DebenuPDFLibrarySetClippingPath(instanceID)

    End Function

    ''' <summary>
    ''' Same as SetClippingPath but calls the even-odd native entry point instead, so the two differ
    ''' only in the fill rule they ask for.
    ''' </summary>
    Public Function SetClippingPathEvenOdd() As Integer

        If dll Is Nothing Then
            Return IntConstants.GetFlag(6308)
        End If

        Return dll.DebenuPDFLibrarySetClippingPathEvenOdd(instanceID)

    End Function

    Public Function SetCompatibility(CompatibilityItem As Integer, CompatibilityMode As Integer) As Integer

        If dll Is Nothing Then
            Return IntConstants.GetFlag(6312)
        End If

        Return dll.DebenuPDFLibrarySetCompatibility(instanceID, CompatibilityItem, CompatibilityMode)

    End Function

    ''' <summary>
    ''' Follows the same pin, create, add, call, release, free sequence as SetAppendInputFromString,
    ''' so the same non-Nothing requirement on Source applies.
    ''' </summary>
    Public Function SetContentStreamFromString(Source As Byte()) As Integer

        If dll Is Nothing Then
            Return IntConstants.GetFlag(6316)
        End If

        ' The pin is held until after the release call, which covers the AddToBuffer read of the
        ' array's address.
        Dim pSource = GCHandle.Alloc(Source, GCHandleType.Pinned)

        Dim pBuffer = dll.DebenuPDFLibraryCreateBuffer(instanceID, Source.Length)

        Dim rc = dll.DebenuPDFLibraryAddToBuffer(instanceID, pBuffer, pSource.AddrOfPinnedObject(), Source.Length)

        Dim result = dll.DebenuPDFLibrarySetContentStreamFromString(instanceID, pBuffer)

        ' The release result is not stored here, so only the value from the content-stream call
        ' reaches the caller.
        dll.DebenuPDFLibraryReleaseBuffer(instanceID, pBuffer)

        pSource.Free()

        Return result

    End Function

    Public Function SetContentStreamOptional(OptionalContentGroupID As Integer) As Integer

        If dll Is Nothing Then
            Return IntConstants.GetFlag(6324)
        End If

        Return dll.DebenuPDFLibrarySetContentStreamOptional(instanceID, OptionalContentGroupID)

    End Function

    ''' <summary>
    ''' Takes no page argument, so it does not name a page itself and leaves the choice to the
    ''' native instance; the four Doubles are forwarded in Left, Top, Width, Height order.
    ''' </summary>
    Public Function SetCropBox(Left As Double, Top As Double, Width As Double, Height As Double) As Integer

        If dll Is Nothing Then
            Return IntConstants.GetFlag(6328)
        End If

        Return dll.DebenuPDFLibrarySetCropBox(instanceID, Left, Top, Width, Height)

    End Function

    ''' <summary>
    ''' Key and NewValue are both free-form strings passed through untouched; the catalog and custom
    ''' setters share this two-string shape.
    ''' </summary>
    Public Function SetCustomInformation(Key As String, NewValue As String) As Integer

        If dll Is Nothing Then
            Return IntConstants.GetFlag(6332)
        End If

        Return dll.DebenuPDFLibrarySetCustomInformation(instanceID, Key, NewValue)

    End Function

    ''' <summary>
    ''' The dash pattern is passed as a single String and the phase as a Double, so the pattern text
    ''' is parsed only on the native side.
    ''' </summary>
    Public Function SetCustomLineDash(DashPattern As String, DashPhase As Double) As Integer

        If dll Is Nothing Then
            Return IntConstants.GetFlag(6336)
        End If

        Return dll.DebenuPDFLibrarySetCustomLineDash(instanceID, DashPattern, DashPhase)

    End Function

    Public Function SetDPLRFileName(FileName As String) As Integer

        If dll Is Nothing Then
            Return IntConstants.GetFlag(6340)
        End If

        Return dll.DebenuPDFLibrarySetDPLRFileName(instanceID, FileName)

    End Function

    Public Function SetDecodeMode(NewDecodeMode As Integer) As Integer

        If dll Is Nothing Then
            Return IntConstants.GetFlag(6344)
        End If

        Return dll.DebenuPDFLibrarySetDecodeMode(instanceID, NewDecodeMode)

    End Function

    ''' <summary>
    ''' Zoom and DestType precede four Doubles in Left, Top, Right, Bottom order, which differs from
    ''' the Left, Top, Width, Height order used by SetAnnotRect and SetCropBox.
    ''' </summary>
    Public Function SetDestProperties(DestID As Integer, Zoom As Integer, DestType As Integer, Left As Double, Top As Double, Right As Double, Bottom As Double) As Integer

        If dll Is Nothing Then
            Return IntConstants.GetFlag(6348)
        End If

        Return dll.DebenuPDFLibrarySetDestProperties(instanceID, DestID, Zoom, DestType, Left, Top, Right, Bottom)

    End Function

    Public Function SetDestValue(DestID As Integer, ValueKey As Integer, NewValue As Double) As Integer

        If dll Is Nothing Then
            Return IntConstants.GetFlag(6352)
        End If

        Return dll.DebenuPDFLibrarySetDestValue(instanceID, DestID, ValueKey, NewValue)

    End Function

    Public Function SetDocumentMetadata(XMP As String) As Integer

        If dll Is Nothing Then
            Return IntConstants.GetFlag(6356)
        End If

        Return dll.DebenuPDFLibrarySetDocumentMetadata(instanceID, XMP)

    End Function

    Public Function SetEmbeddedFileStrProperty(Index As Integer, Tag As Integer, NewValue As String) As Integer

        If dll Is Nothing Then
            Return IntConstants.GetFlag(6360)
        End If

        Return dll.DebenuPDFLibrarySetEmbeddedFileStrProperty(instanceID, Index, Tag, NewValue)

    End Function

    ''' <summary>
    ''' The colour is given as three Double channels; SetFillColorCMYK and SetFillColorSep are the
    ''' four-channel and named-separation forms of the same call.
    ''' </summary>
    Public Function SetFillColor(Red As Double, Green As Double, Blue As Double) As Integer

        If dll Is Nothing Then
            Return IntConstants.GetFlag(6364)
        End If

        Return dll.DebenuPDFLibrarySetFillColor(instanceID, Red, Green, Blue)

    End Function

    Public Function SetFillColorCMYK(C As Double, M As Double, Y As Double, K As Double) As Integer

        If dll Is Nothing Then
            Return IntConstants.GetFlag(6368)
        End If

        Return dll.DebenuPDFLibrarySetFillColorCMYK(instanceID, C, M, Y, K)

    End Function

    Public Function SetFillColorSep(ColorName As String, Tint As Double) As Integer

        If dll Is Nothing Then
            Return IntConstants.GetFlag(6372)
        End If

        Return dll.DebenuPDFLibrarySetFillColorSep(instanceID, ColorName, Tint)

    End Function

    Public Function SetFillShader(ShaderName As String) As Integer

        If dll Is Nothing Then
            Return IntConstants.GetFlag(6376)
        End If

        Return dll.DebenuPDFLibrarySetFillShader(instanceID, ShaderName)

    End Function

    Public Function SetFillTilingPattern(PatternName As String) As Integer

        If dll Is Nothing Then
            Return IntConstants.GetFlag(6380)
        End If

        Return dll.DebenuPDFLibrarySetFillTilingPattern(instanceID, PatternName)

    End Function

    Public Function SetFindImagesMode(NewFindImagesMode As Integer) As Integer

        If dll Is Nothing Then
            Return IntConstants.GetFlag(6384)
        End If

        Return dll.DebenuPDFLibrarySetFindImagesMode(instanceID, NewFindImagesMode)

    End Function

    Public Function SetFontEncoding(Encoding As Integer) As Integer

        If dll Is Nothing Then
            Return IntConstants.GetFlag(6388)
        End If

        Return dll.DebenuPDFLibrarySetFontEncoding(instanceID, Encoding)

    End Function

    ''' <summary>
    ''' Eight separate Integers are forwarded in this fixed order, so each flag must be passed in
    ''' its own position; none are combined into a bitmask here.
    ''' </summary>
    Public Function SetFontFlags(Fixed As Integer, Serif As Integer, Symbolic As Integer, Script As Integer, Italic As Integer, AllCap As Integer, SmallCap As Integer, ForceBold As Integer) As Integer

        If dll Is Nothing Then
            Return IntConstants.GetFlag(6392)
        End If

        Return dll.DebenuPDFLibrarySetFontFlags(instanceID, Fixed, Serif, Symbolic, Script, Italic, AllCap, SmallCap, ForceBold)

    End Function

    Public Function SetFormFieldAlignment(Index As Integer, Alignment As Integer) As Integer

        If dll Is Nothing Then
            Return IntConstants.GetFlag(6396)
        End If

        Return dll.DebenuPDFLibrarySetFormFieldAlignment(instanceID, Index, Alignment)

    End Function

    Public Function SetFormFieldAnnotFlags(Index As Integer, NewFlags As Integer) As Integer

        If dll Is Nothing Then
            Return IntConstants.GetFlag(6400)
        End If

        Return dll.DebenuPDFLibrarySetFormFieldAnnotFlags(instanceID, Index, NewFlags)

    End Function

    ''' <summary>
    ''' Combines the byte-buffer sequence with extra arguments: Index picks the form field, and
    ''' FontID and FontReference go through unchanged next to the buffer.
    ''' </summary>
    Public Function SetFormFieldAppearanceFromString(Index As Integer, Source As Byte(), FontID As Integer, FontReference As String) As Integer

        If dll Is Nothing Then
            Return IntConstants.GetFlag(6404)
        End If

        ' Source must not be Nothing, since its Length sizes the buffer; pinning keeps its address
        ' valid for the copy below.
        Dim pSource = GCHandle.Alloc(Source, GCHandleType.Pinned)

        Dim pBuffer = dll.DebenuPDFLibraryCreateBuffer(instanceID, Source.Length)

        Dim rc = dll.DebenuPDFLibraryAddToBuffer(instanceID, pBuffer, pSource.AddrOfPinnedObject(), Source.Length)

        ' The native call takes the buffer handle in place of the original Byte array, placed
        ' between Index and the font arguments.
        Dim result = dll.DebenuPDFLibrarySetFormFieldAppearanceFromString(instanceID, Index, pBuffer, FontID, FontReference)

        rc = dll.DebenuPDFLibraryReleaseBuffer(instanceID, pBuffer)

        ' Freed only after the buffer has been released, so every native call has finished with
        ' the array before it is unpinned.
        pSource.Free()

        Return result

    End Function

End Class

End Namespace
