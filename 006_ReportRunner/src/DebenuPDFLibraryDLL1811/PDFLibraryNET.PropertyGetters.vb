' Read-only wrappers on the PDFLibrary partial class forward queries to the native library object
' in the field dll, keyed by this instance's instanceID. They cover form fields, form fonts,
' global drawing settings, HTML text metrics, image lists, installed fonts and document data.
' Every method first checks whether dll is Nothing and, if so, returns a neutral default (empty
' string, 0, 0.0 or an empty byte array) without making any native call. Otherwise numeric results
' come back exactly as the native call gives them, string results pass through memStrCopy together
' with Me, and raw bytes are copied out of native memory using a length fetched by a second call.
' The one method taking a byte array stages it through a native buffer that it creates, fills,
' queries and releases in a fixed order.
Option Strict Off
Option Explicit On

Imports System
Imports System.Drawing
Imports System.Runtime.InteropServices

Namespace DebenuPDFLibraryDLL1811
    Partial Public Class PDFLibrary

#Region "Other/Undocumented Property Wrapper Functions"

        ''' <summary>
        ''' The guard returns "" when dll is Nothing, so a caller cannot tell a missing library
        ''' apart from a field whose caption is genuinely empty.
        ''' </summary>
        Public Function GetFormFieldCaption(ByVal Index As Integer) As String
            If (dll Is Nothing) Then
                GetFormFieldCaption = ""
                Exit Function
            End If



            ' The native result is not returned directly; memStrCopy receives it along with Me,
            ' and whatever memStrCopy produces is what the caller gets.
            GetFormFieldCaption = memStrCopy(Me, dll.DebenuPDFLibraryGetFormFieldCaption(instanceID, 
                Index))
        End Function

        ''' <summary>
        ''' Works like GetFormFieldCaption, but StringType is forwarded to the native call
        ''' unvalidated; this wrapper puts no range on it.
        ''' </summary>
        Public Function GetFormFieldCaptionEx(ByVal Index As Integer, ByVal StringType As Integer) As String
            If (dll Is Nothing) Then
                GetFormFieldCaptionEx = ""
                Exit Function
            End If



            GetFormFieldCaptionEx = memStrCopy(Me, dll.DebenuPDFLibraryGetFormFieldCaptionEx(instanceID, 
                Index, 
                StringType))
        End Function

        ''' <summary>
        ''' The Integer is passed through untouched; 0 is also the no-library default, so a zero
        ''' result alone does not show that the native side answered.
        ''' </summary>
        Public Function GetFormFieldCheckStyle(ByVal Index As Integer) As Integer
            If (dll Is Nothing) Then
                GetFormFieldCheckStyle = 0
                Exit Function
            End If

            GetFormFieldCheckStyle = dll.DebenuPDFLibraryGetFormFieldCheckStyle(instanceID, Index)
        End Function

        ''' <summary>
        ''' Follows the string pattern used throughout this file: an empty-string default when dll
        ''' is Nothing, otherwise the native result routed through memStrCopy.
        ''' </summary>
        Public Function GetFormFieldChildTitle(ByVal Index As Integer) As String
            If (dll Is Nothing) Then
                GetFormFieldChildTitle = ""
                Exit Function
            End If



            GetFormFieldChildTitle = memStrCopy(Me, dll.DebenuPDFLibraryGetFormFieldChildTitle(instanceID, 
                Index))
        End Function

        ''' <summary>
        ''' Returns the raw Integer code from the native call; this wrapper does not map it to an
        ''' enumeration.
        ''' </summary>
        Public Function GetFormFieldChoiceType(ByVal Index As Integer) As Integer
            If (dll Is Nothing) Then
                GetFormFieldChoiceType = 0
                Exit Function
            End If

            GetFormFieldChoiceType = dll.DebenuPDFLibraryGetFormFieldChoiceType(instanceID, Index)
        End Function

        ''' <summary>
        ''' Each call yields one Double chosen by ColorComponent, so reading several components
        ''' costs one native round trip each. With no library loaded, every component reads as 0.0.
        ''' </summary>
        Public Function GetFormFieldColor(ByVal Index As Integer, ByVal ColorComponent As Integer) As Double
            If (dll Is Nothing) Then
                GetFormFieldColor = 0.0#
                Exit Function
            End If

            GetFormFieldColor = dll.DebenuPDFLibraryGetFormFieldColor(instanceID, Index, ColorComponent)
        End Function

        ''' <summary>
        ''' Raw Integer pass-through, with 0 as the fallback when dll is Nothing.
        ''' </summary>
        Public Function GetFormFieldComb(ByVal Index As Integer) As Integer
            If (dll Is Nothing) Then
                GetFormFieldComb = 0
                Exit Function
            End If

            GetFormFieldComb = dll.DebenuPDFLibraryGetFormFieldComb(instanceID, Index)
        End Function

        ''' <summary>
        ''' String result routed through memStrCopy; returns "" when no library is loaded.
        ''' </summary>
        Public Function GetFormFieldDefaultValue(ByVal Index As Integer) As String
            If (dll Is Nothing) Then
                GetFormFieldDefaultValue = ""
                Exit Function
            End If



            GetFormFieldDefaultValue = memStrCopy(Me, dll.DebenuPDFLibraryGetFormFieldDefaultValue(instanceID, 
                Index))
        End Function

        ''' <summary>
        ''' Same guard-then-memStrCopy path as the other string getters here.
        ''' </summary>
        Public Function GetFormFieldDescription(ByVal Index As Integer) As String
            If (dll Is Nothing) Then
                GetFormFieldDescription = ""
                Exit Function
            End If



            GetFormFieldDescription = memStrCopy(Me, dll.DebenuPDFLibraryGetFormFieldDescription(instanceID, 
                Index))
        End Function

        ''' <summary>
        ''' All flags come back packed in one Integer. Callers must test individual bits themselves,
        ''' because this wrapper does not split them.
        ''' </summary>
        Public Function GetFormFieldFlags(ByVal Index As Integer) As Integer
            If (dll Is Nothing) Then
                GetFormFieldFlags = 0
                Exit Function
            End If

            GetFormFieldFlags = dll.DebenuPDFLibraryGetFormFieldFlags(instanceID, Index)
        End Function

        ''' <summary>
        ''' String pass-through via memStrCopy, keyed only by the field Index.
        ''' </summary>
        Public Function GetFormFieldFontName(ByVal Index As Integer) As String
            If (dll Is Nothing) Then
                GetFormFieldFontName = ""
                Exit Function
            End If



            GetFormFieldFontName = memStrCopy(Me, dll.DebenuPDFLibraryGetFormFieldFontName(instanceID, 
                Index))
        End Function

        ''' <summary>
        ''' ActionType is a String argument handed straight to the native call. How it is marshalled
        ''' depends on the dll declaration, not on this wrapper.
        ''' </summary>
        Public Function GetFormFieldJavaScript(ByVal Index As Integer, ByVal ActionType As String) As String
            If (dll Is Nothing) Then
                GetFormFieldJavaScript = ""
                Exit Function
            End If



            GetFormFieldJavaScript = memStrCopy(Me, dll.DebenuPDFLibraryGetFormFieldJavaScript(instanceID, 
                Index, 
                ActionType))
        End Function

        ''' <summary>
        ''' Pairs with GetFormFieldKidTempIndex, which takes the same Index plus a SubIndex. A count
        ''' of 0, which is also the no-library result, leaves nothing to iterate.
        ''' </summary>
        Public Function GetFormFieldKidCount(ByVal Index As Integer) As Integer
            If (dll Is Nothing) Then
                GetFormFieldKidCount = 0
                Exit Function
            End If

            GetFormFieldKidCount = dll.DebenuPDFLibraryGetFormFieldKidCount(instanceID, Index)
        End Function

        ''' <summary>
        ''' Both indexes are forwarded unchanged. The wrapper does no bounds check against
        ''' GetFormFieldKidCount, so an out-of-range SubIndex is handled only natively.
        ''' </summary>
        Public Function GetFormFieldKidTempIndex(ByVal Index As Integer, ByVal SubIndex As Integer) As Integer
            If (dll Is Nothing) Then
                GetFormFieldKidTempIndex = 0
                Exit Function
            End If

            GetFormFieldKidTempIndex = dll.DebenuPDFLibraryGetFormFieldKidTempIndex(instanceID, Index, 
                SubIndex)
        End Function

        ''' <summary>
        ''' Raw Integer from the native side; the no-library default of 0 looks the same as a native
        ''' zero.
        ''' </summary>
        Public Function GetFormFieldMaxLen(ByVal Index As Integer) As Integer
            If (dll Is Nothing) Then
                GetFormFieldMaxLen = 0
                Exit Function
            End If

            GetFormFieldMaxLen = dll.DebenuPDFLibraryGetFormFieldMaxLen(instanceID, Index)
        End Function

        ''' <summary>
        ''' Returned as the raw Integer rather than a Boolean, so callers compare against the native
        ''' convention themselves.
        ''' </summary>
        Public Function GetFormFieldNoExport(ByVal Index As Integer) As Integer
            If (dll Is Nothing) Then
                GetFormFieldNoExport = 0
                Exit Function
            End If

            GetFormFieldNoExport = dll.DebenuPDFLibraryGetFormFieldNoExport(instanceID, Index)
        End Function

        ''' <summary>
        ''' The page value is returned as the native side reports it; this wrapper applies no base
        ''' adjustment.
        ''' </summary>
        Public Function GetFormFieldPage(ByVal Index As Integer) As Integer
            If (dll Is Nothing) Then
                GetFormFieldPage = 0
                Exit Function
            End If

            GetFormFieldPage = dll.DebenuPDFLibraryGetFormFieldPage(instanceID, Index)
        End Function

        ''' <summary>
        ''' Integer flag-like result passed through unconverted, with 0 when dll is Nothing.
        ''' </summary>
        Public Function GetFormFieldPrintable(ByVal Index As Integer) As Integer
            If (dll Is Nothing) Then
                GetFormFieldPrintable = 0
                Exit Function
            End If

            GetFormFieldPrintable = dll.DebenuPDFLibraryGetFormFieldPrintable(instanceID, Index)
        End Function

        ''' <summary>
        ''' Same raw-Integer pattern as GetFormFieldPrintable; with no library loaded this reads as
        ''' 0.
        ''' </summary>
        Public Function GetFormFieldReadOnly(ByVal Index As Integer) As Integer
            If (dll Is Nothing) Then
                GetFormFieldReadOnly = 0
                Exit Function
            End If

            GetFormFieldReadOnly = dll.DebenuPDFLibraryGetFormFieldReadOnly(instanceID, Index)
        End Function

        ''' <summary>
        ''' Raw Integer pass-through; no Boolean conversion happens here.
        ''' </summary>
        Public Function GetFormFieldRequired(ByVal Index As Integer) As Integer
            If (dll Is Nothing) Then
                GetFormFieldRequired = 0
                Exit Function
            End If

            GetFormFieldRequired = dll.DebenuPDFLibraryGetFormFieldRequired(instanceID, Index)
        End Function

        ''' <summary>
        ''' Takes a String Key in addition to Index. Both are forwarded and the result is routed
        ''' through memStrCopy.
        ''' </summary>
        Public Function GetFormFieldRichTextString(ByVal Index As Integer, ByVal Key As String) As String
            If (dll Is Nothing) Then
                GetFormFieldRichTextString = ""
                Exit Function
            End If



            GetFormFieldRichTextString = memStrCopy(Me, dll.DebenuPDFLibraryGetFormFieldRichTextString(instanceID, 
                Index, 
                Key))
        End Function

        ''' <summary>
        ''' Rotation is returned as the native Integer with no normalisation in this wrapper.
        ''' </summary>
        Public Function GetFormFieldRotation(ByVal Index As Integer) As Integer
            If (dll Is Nothing) Then
                GetFormFieldRotation = 0
                Exit Function
            End If

            GetFormFieldRotation = dll.DebenuPDFLibraryGetFormFieldRotation(instanceID, Index)
        End Function

        ''' <summary>
        ''' Gives the bound used with GetFormFieldSubDisplayName and GetFormFieldSubName, which both
        ''' take the same Index plus a SubIndex.
        ''' </summary>
        Public Function GetFormFieldSubCount(ByVal Index As Integer) As Integer
            If (dll Is Nothing) Then
                GetFormFieldSubCount = 0
                Exit Function
            End If

            GetFormFieldSubCount = dll.DebenuPDFLibraryGetFormFieldSubCount(instanceID, Index)
        End Function

        ''' <summary>
        ''' Index and SubIndex go to the native call unchecked against GetFormFieldSubCount.
        ''' </summary>
        Public Function GetFormFieldSubDisplayName(ByVal Index As Integer, ByVal SubIndex As Integer) As String
            If (dll Is Nothing) Then
                GetFormFieldSubDisplayName = ""
                Exit Function
            End If



            GetFormFieldSubDisplayName = memStrCopy(Me, dll.DebenuPDFLibraryGetFormFieldSubDisplayName(instanceID, 
                Index, 
                SubIndex))
        End Function

        ''' <summary>
        ''' Same two-index lookup as GetFormFieldSubDisplayName, but it calls a different native
        ''' entry point.
        ''' </summary>
        Public Function GetFormFieldSubName(ByVal Index As Integer, ByVal SubIndex As Integer) As String
            If (dll Is Nothing) Then
                GetFormFieldSubName = ""
                Exit Function
            End If



            GetFormFieldSubName = memStrCopy(Me, dll.DebenuPDFLibraryGetFormFieldSubName(instanceID, 
                Index, 
                SubIndex))
        End Function

        ''' <summary>
        ''' ActionType is forwarded as a String, and the result comes back through memStrCopy like
        ''' the other action getters.
        ''' </summary>
        Public Function GetFormFieldSubmitActionString(ByVal Index As Integer, ByVal ActionType As String) As String
            If (dll Is Nothing) Then
                GetFormFieldSubmitActionString = ""
                Exit Function
            End If



            GetFormFieldSubmitActionString = memStrCopy(Me, dll.DebenuPDFLibraryGetFormFieldSubmitActionString(instanceID, 
                Index, 
                ActionType))
        End Function

        ''' <summary>
        ''' Raw Integer pass-through, with 0 as the fallback.
        ''' </summary>
        Public Function GetFormFieldTabOrder(ByVal Index As Integer) As Integer
            If (dll Is Nothing) Then
                GetFormFieldTabOrder = 0
                Exit Function
            End If

            GetFormFieldTabOrder = dll.DebenuPDFLibraryGetFormFieldTabOrder(instanceID, Index)
        End Function

        ''' <summary>
        ''' Extends GetFormFieldTabOrder with an Options Integer that is forwarded without
        ''' validation.
        ''' </summary>
        Public Function GetFormFieldTabOrderEx(ByVal Index As Integer, ByVal Options As Integer) As Integer
            If (dll Is Nothing) Then
                GetFormFieldTabOrderEx = 0
                Exit Function
            End If

            GetFormFieldTabOrderEx = dll.DebenuPDFLibraryGetFormFieldTabOrderEx(instanceID, Index, 
                Options)
        End Function

        ''' <summary>
        ''' ValueKey selects which flag set the native side reports; the wrapper only passes it
        ''' along.
        ''' </summary>
        Public Function GetFormFieldTextFlags(ByVal Index As Integer, ByVal ValueKey As Integer) As Integer
            If (dll Is Nothing) Then
                GetFormFieldTextFlags = 0
                Exit Function
            End If

            GetFormFieldTextFlags = dll.DebenuPDFLibraryGetFormFieldTextFlags(instanceID, Index, 
                ValueKey)
        End Function

        ''' <summary>
        ''' Double pass-through, with 0.0 when dll is Nothing.
        ''' </summary>
        Public Function GetFormFieldTextSize(ByVal Index As Integer) As Double
            If (dll Is Nothing) Then
                GetFormFieldTextSize = 0.0#
                Exit Function
            End If

            GetFormFieldTextSize = dll.DebenuPDFLibraryGetFormFieldTextSize(instanceID, Index)
        End Function

        ''' <summary>
        ''' String getter keyed by Index; GetFormFieldValueByTitle below does the reverse kind of
        ''' lookup, keyed by a title string.
        ''' </summary>
        Public Function GetFormFieldTitle(ByVal Index As Integer) As String
            If (dll Is Nothing) Then
                GetFormFieldTitle = ""
                Exit Function
            End If



            GetFormFieldTitle = memStrCopy(Me, dll.DebenuPDFLibraryGetFormFieldTitle(instanceID, 
                Index))
        End Function

        ''' <summary>
        ''' Returns the native Integer code unmapped.
        ''' </summary>
        Public Function GetFormFieldType(ByVal Index As Integer) As Integer
            If (dll Is Nothing) Then
                GetFormFieldType = 0
                Exit Function
            End If

            GetFormFieldType = dll.DebenuPDFLibraryGetFormFieldType(instanceID, Index)
        End Function

        ''' <summary>
        ''' Index-based value lookup; GetFormFieldValueByTitle reaches the same kind of data by
        ''' title instead.
        ''' </summary>
        Public Function GetFormFieldValue(ByVal Index As Integer) As String
            If (dll Is Nothing) Then
                GetFormFieldValue = ""
                Exit Function
            End If



            GetFormFieldValue = memStrCopy(Me, dll.DebenuPDFLibraryGetFormFieldValue(instanceID, 
                Index))
        End Function

        ''' <summary>
        ''' The only form-field getter here keyed by a String rather than an Index. Title is
        ''' forwarded as given, with no trimming or case change in this wrapper.
        ''' </summary>
        Public Function GetFormFieldValueByTitle(ByVal Title As String) As String
            If (dll Is Nothing) Then
                GetFormFieldValueByTitle = ""
                Exit Function
            End If



            GetFormFieldValueByTitle = memStrCopy(Me, dll.DebenuPDFLibraryGetFormFieldValueByTitle(instanceID, 
                Title))
        End Function

        ''' <summary>
        ''' Raw Integer, not a Boolean; 0 when no library is loaded.
        ''' </summary>
        Public Function GetFormFieldVisible(ByVal Index As Integer) As Integer
            If (dll Is Nothing) Then
                GetFormFieldVisible = 0
                Exit Function
            End If

            GetFormFieldVisible = dll.DebenuPDFLibraryGetFormFieldVisible(instanceID, Index)
        End Function

        ''' <summary>
        ''' Same shape as GetFormFieldJavaScript: Index plus an ActionType String, with the result
        ''' routed through memStrCopy.
        ''' </summary>
        Public Function GetFormFieldWebLink(ByVal Index As Integer, ByVal ActionType As String) As String
            If (dll Is Nothing) Then
                GetFormFieldWebLink = ""
                Exit Function
            End If



            GetFormFieldWebLink = memStrCopy(Me, dll.DebenuPDFLibraryGetFormFieldWebLink(instanceID, 
                Index, 
                ActionType))
        End Function

        ''' <summary>
        ''' Gives the range for FontIndex in GetFormFontName; 0 when dll is Nothing means there is
        ''' nothing to enumerate.
        ''' </summary>
        Public Function GetFormFontCount() As Integer
            If (dll Is Nothing) Then
                GetFormFontCount = 0
                Exit Function
            End If

            GetFormFontCount = dll.DebenuPDFLibraryGetFormFontCount(instanceID)
        End Function

        ''' <summary>
        ''' FontIndex is passed through unchecked against GetFormFontCount.
        ''' </summary>
        Public Function GetFormFontName(ByVal FontIndex As Integer) As String
            If (dll Is Nothing) Then
                GetFormFontName = ""
                Exit Function
            End If


            GetFormFontName = memStrCopy(Me, dll.DebenuPDFLibraryGetFormFontName(instanceID, FontIndex))
        End Function

        ''' <summary>
        ''' Looks up by the PackageName string; the result string is returned via memStrCopy.
        ''' </summary>
        Public Function GetGlobalJavaScript(ByVal PackageName As String) As String
            If (dll Is Nothing) Then
                GetGlobalJavaScript = ""
                Exit Function
            End If

            GetGlobalJavaScript = memStrCopy(Me, dll.DebenuPDFLibraryGetGlobalJavaScript(instanceID, 
                PackageName))
        End Function

        ''' <summary>
        ''' Reads a setting held per instanceID on the native side, returned as the raw Integer.
        ''' </summary>
        Public Function GetGlobalMeasurementUnits() As Integer
            If (dll Is Nothing) Then
                GetGlobalMeasurementUnits = 0
                Exit Function
            End If

            GetGlobalMeasurementUnits = dll.DebenuPDFLibraryGetGlobalMeasurementUnits(instanceID)
        End Function

        ''' <summary>
        ''' Raw Integer pass-through of the instance-wide origin setting.
        ''' </summary>
        Public Function GetGlobalOrigin() As Integer
            If (dll Is Nothing) Then
                GetGlobalOrigin = 0
                Exit Function
            End If

            GetGlobalOrigin = dll.DebenuPDFLibraryGetGlobalOrigin(instanceID)
        End Function

        ''' <summary>
        ''' Returns 0.0 when no library is loaded, so a caller dividing by this scale must guard
        ''' against zero itself.
        ''' </summary>
        Public Function GetGlobalScale() As Double
            If (dll Is Nothing) Then
                GetGlobalScale = 0.0#
                Exit Function
            End If

            GetGlobalScale = dll.DebenuPDFLibraryGetGlobalScale(instanceID)
        End Function

        ''' <summary>
        ''' Width and HTMLText are forwarded unchanged; the height is measured natively, not in
        ''' .NET.
        ''' </summary>
        Public Function GetHTMLTextHeight(ByVal Width As Double, ByVal HTMLText As String) As Double
            If (dll Is Nothing) Then
                GetHTMLTextHeight = 0.0#
                Exit Function
            End If

            GetHTMLTextHeight = dll.DebenuPDFLibraryGetHTMLTextHeight(instanceID, Width, HTMLText)
        End Function

        ''' <summary>
        ''' Uses the same argument pair as GetHTMLTextHeight but returns an Integer line count.
        ''' </summary>
        Public Function GetHTMLTextLineCount(ByVal Width As Double, ByVal HTMLText As String) As Integer
            If (dll Is Nothing) Then
                GetHTMLTextLineCount = 0
                Exit Function
            End If

            GetHTMLTextLineCount = dll.DebenuPDFLibraryGetHTMLTextLineCount(instanceID, Width, 
                HTMLText)
        End Function

        ''' <summary>
        ''' MaxWidth is passed as an upper limit to the native measurement, and the measured Double
        ''' comes back unchanged.
        ''' </summary>
        Public Function GetHTMLTextWidth(ByVal MaxWidth As Double, ByVal HTMLText As String) As Double
            If (dll Is Nothing) Then
                GetHTMLTextWidth = 0.0#
                Exit Function
            End If

            GetHTMLTextWidth = dll.DebenuPDFLibraryGetHTMLTextWidth(instanceID, MaxWidth, HTMLText)
        End Function

        ''' <summary>
        ''' Maps a position Index to the native Integer ID; 0 when dll is Nothing.
        ''' </summary>
        Public Function GetImageID(ByVal Index As Integer) As Integer
            If (dll Is Nothing) Then
                GetImageID = 0
                Exit Function
            End If

            GetImageID = dll.DebenuPDFLibraryGetImageID(instanceID, Index)
        End Function

        ''' <summary>
        ''' Count of items under ImageListID, which bounds the ImageIndex used by the
        ''' GetImageListItem methods below.
        ''' </summary>
        Public Function GetImageListCount(ByVal ImageListID As Integer) As Integer
            If (dll Is Nothing) Then
                GetImageListCount = 0
                Exit Function
            End If

            GetImageListCount = dll.DebenuPDFLibraryGetImageListCount(instanceID, ImageListID)
        End Function

        ''' <summary>
        ''' Despite the name, this returns raw bytes, not a String, so no text decoding is applied
        ''' to the data.
        ''' </summary>
        Public Function GetImageListItemDataToString(ByVal ImageListID As Integer, ByVal ImageIndex As Integer, ByVal Options As Integer) As Byte()
            If (dll Is Nothing) Then
                ' A bound of -1 declares a zero-length array, so callers get an empty array rather
                ' than Nothing and can read Length safely.
                Dim EmptyRetVal(-1) As Byte
                GetImageListItemDataToString = EmptyRetVal
                Exit Function
            End If

            Dim Result As IntPtr
            Dim Length As Integer
            ' Result is only a pointer into native memory; nothing in this method frees it.
            Result = dll.DebenuPDFLibraryGetImageListItemDataToString(instanceID, ImageListID, 
                ImageIndex, 
                Options)

            ' The byte count comes from a separate native call made right after the data call, so
            ' it pairs with the pointer just returned. Keep the two calls adjacent.
            Length = dll.DebenuPDFLibraryAnsiStringResultLength(instanceID)

            ' Upper bound Length - 1 gives exactly Length elements. For example, Length 5 gives
            ' indices 0 to 4, and Length 0 gives bound -1, an empty array.
            Dim RetVal(Length - 1) As Byte
            ' Copies Length bytes from the unmanaged pointer into the managed array starting at
            ' index 0. Bytes are copied as-is, so zero bytes inside the data are preserved.
            Marshal.Copy(Result, RetVal, 0, Length)

            GetImageListItemDataToString = RetVal
        End Function

        ''' <summary>
        ''' PropertyID selects which Double the native side returns; this wrapper does no
        ''' validation.
        ''' </summary>
        Public Function GetImageListItemDblProperty(ByVal ImageListID As Integer, ByVal ImageIndex As Integer, ByVal PropertyID As Integer) As Double
            If (dll Is Nothing) Then
                GetImageListItemDblProperty = 0.0#
                Exit Function
            End If

            GetImageListItemDblProperty = dll.DebenuPDFLibraryGetImageListItemDblProperty(instanceID, 
                ImageListID, 
                ImageIndex, 
                PropertyID)
        End Function

        ''' <summary>
        ''' Options is forwarded along with both indexes, and the description string comes back
        ''' through memStrCopy.
        ''' </summary>
        Public Function GetImageListItemFormatDesc(ByVal ImageListID As Integer, ByVal ImageIndex As Integer, ByVal Options As Integer) As String
            If (dll Is Nothing) Then
                GetImageListItemFormatDesc = ""
                Exit Function
            End If



            GetImageListItemFormatDesc = memStrCopy(Me, dll.DebenuPDFLibraryGetImageListItemFormatDesc(instanceID, 
                ImageListID, 
                ImageIndex, 
                Options))
        End Function

        ''' <summary>
        ''' Integer counterpart of GetImageListItemDblProperty, taking the same three arguments.
        ''' </summary>
        Public Function GetImageListItemIntProperty(ByVal ImageListID As Integer, ByVal ImageIndex As Integer, ByVal PropertyID As Integer) As Integer
            If (dll Is Nothing) Then
                GetImageListItemIntProperty = 0
                Exit Function
            End If

            GetImageListItemIntProperty = dll.DebenuPDFLibraryGetImageListItemIntProperty(instanceID, 
                ImageListID, 
                ImageIndex, 
                PropertyID)
        End Function

        ''' <summary>
        ''' Returns an Integer handle from the native side, with 0 when dll is Nothing.
        ''' </summary>
        Public Function GetImageMeasureDict() As Integer
            If (dll Is Nothing) Then
                GetImageMeasureDict = 0
                Exit Function
            End If

            GetImageMeasureDict = dll.DebenuPDFLibraryGetImageMeasureDict(instanceID)
        End Function

        ''' <summary>
        ''' FileName is handed to the native call, which does the file reading.
        ''' </summary>
        Public Function GetImagePageCount(ByVal FileName As String) As Integer
            If (dll Is Nothing) Then
                GetImagePageCount = 0
                Exit Function
            End If

            GetImagePageCount = dll.DebenuPDFLibraryGetImagePageCount(instanceID, FileName)
        End Function

        ''' <summary>
        ''' Counts pages from in-memory bytes by staging them in a native buffer: create, fill,
        ''' query, release, then unpin.
        ''' </summary>
        Public Function GetImagePageCountFromString(ByVal Source() As Byte) As Integer
            If (dll Is Nothing) Then
                GetImagePageCountFromString = 0
                Exit Function
            End If

            Dim SourcePinned As GCHandle
            ' Pinning keeps the array fixed in memory, so the address from AddrOfPinnedObject
            ' stays valid while native code reads from it.
            SourcePinned = GCHandle.Alloc(Source, GCHandleType.Pinned)


            Dim TempBufferID As IntPtr
            ' The buffer is sized to Source.Length bytes, and the returned IntPtr identifies it in
            ' the next three native calls.
            TempBufferID = dll.DebenuPDFLibraryCreateBuffer(instanceID, Source.Length)

            Dim TempResult As Integer
            ' Copies Source.Length bytes from the pinned address into the native buffer.
            ' TempResult is overwritten later without being inspected.
            TempResult = dll.DebenuPDFLibraryAddToBuffer(instanceID, 
                TempBufferID, 
                (SourcePinned.AddrOfPinnedObject()), 
                Source.Length)

            ' The count is computed from the native buffer, not from the managed array.
            GetImagePageCountFromString = dll.DebenuPDFLibraryGetImagePageCountFromString(instanceID, 
                TempBufferID)

            ' The function result is already assigned, so releasing the buffer here does not
            ' affect the returned count.
            TempResult = dll.DebenuPDFLibraryReleaseBuffer(instanceID, TempBufferID)

            ' Unpinning comes after every native call on the buffer, so the array cannot move
            ' while any of them is running.
            SourcePinned.Free()
        End Function

        Public Function GetImagePtDataDict() As Integer
            If (dll Is Nothing) Then
                GetImagePtDataDict = 0
                Exit Function
            End If

            GetImagePtDataDict = dll.DebenuPDFLibraryGetImagePtDataDict(instanceID)
        End Function

        ''' <summary>
        ''' Key selects the piece of information, and the result string is returned via memStrCopy.
        ''' </summary>
        Public Function GetInformation(ByVal Key As Integer) As String
            If (dll Is Nothing) Then
                GetInformation = ""
                Exit Function
            End If

            GetInformation = memStrCopy(Me, dll.DebenuPDFLibraryGetInformation(instanceID, Key))
        End Function

        ''' <summary>
        ''' All matching font names come back as one String; any list structure inside it is left
        ''' for the caller to split.
        ''' </summary>
        Public Function GetInstalledFontsByCharset(ByVal CharsetIndex As Integer, ByVal Options As Integer) As String
            If (dll Is Nothing) Then
                GetInstalledFontsByCharset = ""
                Exit Function
            End If



            GetInstalledFontsByCharset = memStrCopy(Me, dll.DebenuPDFLibraryGetInstalledFontsByCharset(instanceID, 
                CharsetIndex, 
                Options))
        End Function

        ''' <summary>
        ''' Same as GetInstalledFontsByCharset, but selected by CodePage; Options is forwarded
        ''' unchanged.
        ''' </summary>
        Public Function GetInstalledFontsByCodePage(ByVal CodePage As Integer, ByVal Options As Integer) As String
            If (dll Is Nothing) Then
                GetInstalledFontsByCodePage = ""
                Exit Function
            End If



            GetInstalledFontsByCodePage = memStrCopy(Me, dll.DebenuPDFLibraryGetInstalledFontsByCodePage(instanceID, 
                CodePage, 
                Options))
        End Function

        ''' <summary>
        ''' CharPair is passed as a String, and the native call returns the kerning as an Integer.
        ''' </summary>
        Public Function GetKerning(ByVal CharPair As String) As Integer
            If (dll Is Nothing) Then
                GetKerning = 0
                Exit Function
            End If

            GetKerning = dll.DebenuPDFLibraryGetKerning(instanceID, CharPair)
        End Function

        ''' <summary>
        ''' Takes no arguments besides instanceID and returns a single String via memStrCopy.
        ''' </summary>
        Public Function GetLatestPrinterNames() As String
            If (dll Is Nothing) Then
                GetLatestPrinterNames = ""
                Exit Function
            End If

            GetLatestPrinterNames = memStrCopy(Me, dll.DebenuPDFLibraryGetLatestPrinterNames(instanceID))
        End Function

        ''' <summary>
        ''' Integer pass-through, with 0 when dll is Nothing.
        ''' </summary>
        Public Function GetMaxObjectNumber() As Integer
            If (dll Is Nothing) Then
                GetMaxObjectNumber = 0
                Exit Function
            End If

            GetMaxObjectNumber = dll.DebenuPDFLibraryGetMaxObjectNumber(instanceID)
        End Function

        ''' <summary>
        ''' MeasureDictID is forwarded unchecked, and the count comes back as the native Integer.
        ''' </summary>
        Public Function GetMeasureDictBoundsCount(ByVal MeasureDictID As Integer) As Integer
            If (dll Is Nothing) Then
                GetMeasureDictBoundsCount = 0
                Exit Function
            End If

            GetMeasureDictBoundsCount = dll.DebenuPDFLibraryGetMeasureDictBoundsCount(instanceID, 
                MeasureDictID)
        End Function

#End Region

    End Class
End Namespace
