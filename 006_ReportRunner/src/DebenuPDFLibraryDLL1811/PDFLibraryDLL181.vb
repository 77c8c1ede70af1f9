' Exposes read-only queries against the PDF document held by a native library instance: each
' public function forwards its arguments, prefixed with instanceID, to the matching member of dll
' and returns that member's result. Every function first checks whether dll is Nothing and, if so,
' returns a fallback without touching native code: an empty string for text, a value from
' IntConstants.GetIntFactor for Double results, a value from IntConstants.GetFlag for Integer
' results, and a Byte array sized from GetFlag for the raw-string functions. Text results pass
' through GetAnsiResult, while the three Byte-returning functions ask the same instance for the
' result length and copy the unmanaged bytes themselves with Marshal.Copy. Many functions take or
' return integer handles such as MeasureDictID, OutlineID or OptionalContentConfigID, so a result
' from one call, such as GetOutlineID, becomes the argument of another.
Imports System.Runtime.InteropServices
Imports Singletons

Namespace DebenuPDFLibraryDLL1811
    Partial Public Class PDFLibrary

        ''' <summary>
        ''' Reads one entry of a measure dictionary's bounds by ItemIndex, which is passed through
        ''' unchecked, so any range rule belongs to the native side; the Double fallback comes from
        ''' GetIntFactor, as it does in every Double-returning function here.
        ''' </summary>
        Public Function GetMeasureDictBoundsItem(ByVal MeasureDictID As Integer, ByVal ItemIndex As Integer) As Double

            ' Without this guard the call below would throw NullReferenceException when no library
            ' object is loaded; the same guard opens every function in the class part.
            If dll Is Nothing Then
                Return IntConstants.GetIntFactor(5128)
            End If

            Return dll.DebenuPDFLibraryGetMeasureDictBoundsItem(instanceID, MeasureDictID, ItemIndex)

        End Function

        ''' <summary>
        ''' Takes only the MeasureDictID handle and returns an Integer, as do the DCS and GCS
        ''' dictionary functions that follow, so all three can be called with the same handle in any
        ''' order.
        ''' </summary>
        Public Function GetMeasureDictCoordinateSystem(ByVal MeasureDictID As Integer) As Integer

            If dll Is Nothing Then
                Return IntConstants.GetFlag(5136)
            End If

            Return dll.DebenuPDFLibraryGetMeasureDictCoordinateSystem(instanceID, MeasureDictID)

        End Function

        Public Function GetMeasureDictDCSDict(ByVal MeasureDictID As Integer) As Integer

            If dll Is Nothing Then
                Return IntConstants.GetFlag(5140)
            End If

            Return dll.DebenuPDFLibraryGetMeasureDictDCSDict(instanceID, MeasureDictID)

        End Function

        Public Function GetMeasureDictGCSDict(ByVal MeasureDictID As Integer) As Integer

            If dll Is Nothing Then
                Return IntConstants.GetFlag(5144)
            End If

            Return dll.DebenuPDFLibraryGetMeasureDictGCSDict(instanceID, MeasureDictID)

        End Function

        ''' <summary>
        ''' Pairs with GetMeasureDictGPTSItem, which takes the same MeasureDictID plus an ItemIndex;
        ''' nothing is cached here, so each call goes to the native side again.
        ''' </summary>
        Public Function GetMeasureDictGPTSCount(ByVal MeasureDictID As Integer) As Integer

            If dll Is Nothing Then
                Return IntConstants.GetFlag(5148)
            End If

            Return dll.DebenuPDFLibraryGetMeasureDictGPTSCount(instanceID, MeasureDictID)

        End Function

        Public Function GetMeasureDictGPTSItem(ByVal MeasureDictID As Integer, _
                                               ByVal ItemIndex As Integer) As Double

            If dll Is Nothing Then
                Return IntConstants.GetIntFactor(5152)
            End If

            Return dll.DebenuPDFLibraryGetMeasureDictGPTSItem(instanceID, MeasureDictID, ItemIndex)

        End Function

        ''' <summary>
        ''' Same count-and-item pairing as the GPTS functions, with its own fallback index for the
        ''' case of no library.
        ''' </summary>
        Public Function GetMeasureDictLPTSCount(ByVal MeasureDictID As Integer) As Integer

            If dll Is Nothing Then
                Return IntConstants.GetFlag(5160)
            End If

            Return dll.DebenuPDFLibraryGetMeasureDictLPTSCount(instanceID, MeasureDictID)

        End Function

        Public Function GetMeasureDictLPTSItem(ByVal MeasureDictID As Integer, _
                                               ByVal ItemIndex As Integer) As Double

            If dll Is Nothing Then
                Return IntConstants.GetIntFactor(5164)
            End If

            Return dll.DebenuPDFLibraryGetMeasureDictLPTSItem(instanceID, MeasureDictID, ItemIndex)

        End Function

        ''' <summary>
        ''' UnitIndex is forwarded unchanged; the wrapper adds no bounds check, so an out-of-range
        ''' index gets whatever the native call returns.
        ''' </summary>
        Public Function GetMeasureDictPDU(ByVal MeasureDictID As Integer, _
                                          ByVal UnitIndex As Integer) As Integer

            If dll Is Nothing Then
                Return IntConstants.GetFlag(5172)
            End If

            Return dll.DebenuPDFLibraryGetMeasureDictPDU(instanceID, MeasureDictID, UnitIndex)

        End Function

        ''' <summary>
        ''' Takes no handle, only instanceID, so the result reflects state held by the native
        ''' instance rather than any one dictionary or page.
        ''' </summary>
        Public Function GetMeasurementUnits() As Integer

            If dll Is Nothing Then
                Return IntConstants.GetFlag(5176)
            End If

            Return dll.DebenuPDFLibraryGetMeasurementUnits(instanceID)

        End Function

        ''' <summary>
        ''' DestName is handed to the native call as-is; how the String is marshaled is set by the
        ''' declaration of the dll member, not here.
        ''' </summary>
        Public Function GetNamedDestination(ByVal DestName As String) As Integer

            If dll Is Nothing Then
                Return IntConstants.GetFlag(5180)
            End If

            Return dll.DebenuPDFLibraryGetNamedDestination(instanceID, DestName)

        End Function

        Public Function GetNeedAppearances() As Integer

            If dll Is Nothing Then
                Return IntConstants.GetFlag(5184)
            End If

            Return dll.DebenuPDFLibraryGetNeedAppearances(instanceID)

        End Function

        ''' <summary>
        ''' Returns another integer for a given OutlineID, so walking siblings means feeding each
        ''' result back in as the next OutlineID argument.
        ''' </summary>
        Public Function GetNextOutline(ByVal OutlineID As Integer) As Integer

            If dll Is Nothing Then
                Return IntConstants.GetFlag(5188)
            End If

            Return dll.DebenuPDFLibraryGetNextOutline(instanceID, OutlineID)

        End Function

        Public Function GetObjectCount() As Integer

            If dll Is Nothing Then
                Return IntConstants.GetFlag(5192)
            End If

            Return dll.DebenuPDFLibraryGetObjectCount(instanceID)

        End Function

        ''' <summary>
        ''' Keyed by ObjectNumber rather than by a handle from another call; GetObjectCount above
        ''' takes no argument and reads instance-wide state.
        ''' </summary>
        Public Function GetObjectDecodeError(ByVal ObjectNumber As Integer) As Integer

            If dll Is Nothing Then
                Return IntConstants.GetFlag(5196)
            End If

            Return dll.DebenuPDFLibraryGetObjectDecodeError(instanceID, ObjectNumber)

        End Function

        ''' <summary>
        ''' Returns raw bytes rather than a String, leaving any text decoding to the caller.
        ''' </summary>
        Public Function GetObjectToString(ByVal ObjectNumber As Integer) As Byte()

            If dll Is Nothing Then
                ' VB's New Byte(n - 1) {} creates n elements, so this fallback array holds exactly
                ' GetFlag(5200) bytes and an upper bound of -1 would give an empty array.
                Return New Byte(IntConstants.GetFlag(5200) - 1) {}
            End If

            ' The native call hands back only a pointer; the byte count is not part of the return
            ' value, so the next line asks the instance for it.
            Dim Result As IntPtr = dll.DebenuPDFLibraryGetObjectToString(instanceID, ObjectNumber)
            ' Read straight after the string call because the length query takes only instanceID,
            ' so the length it reports comes from state held by the instance, not from Result
            ' itself.
            Dim ResultLength As Integer = dll.DebenuPDFLibraryAnsiStringResultLength(instanceID)
            ' The element count is ResultLength minus GetFlag(5204) plus GetFlag(5208), the
            ' trailing -1 turning it into a VB upper bound; for example ResultLength 10 with those
            ' two terms equal gives a 10-byte array.
            Dim StringResult() As Byte = New Byte(ResultLength - IntConstants.GetFlag(5204) + IntConstants.GetFlag(5208) - 1) {}
            ' Copies ResultLength bytes from Result into the array starting at index
            ' GetFlag(5212); Marshal.Copy throws ArgumentOutOfRangeException if that start index
            ' plus ResultLength exceeds the array length computed above, so the three IntConstants
            ' terms must stay consistent with each other.
            Marshal.Copy(Result, StringResult, IntConstants.GetFlag(5212), ResultLength)

            Return StringResult

        End Function

        Public Function GetOpenActionDestination() As Integer

            If dll Is Nothing Then
                Return IntConstants.GetFlag(5216)
            End If

            Return dll.DebenuPDFLibraryGetOpenActionDestination(instanceID)

        End Function

        ''' <summary>
        ''' The native result goes straight to GetAnsiResult, whose return value becomes this
        ''' function's String; every String-returning function in the class part has this shape and
        ''' falls back to an empty string.
        ''' </summary>
        Public Function GetOpenActionJavaScript() As String

            If dll Is Nothing Then
                Return ""
            End If

            Return Me.GetAnsiResult(dll.DebenuPDFLibraryGetOpenActionJavaScript(instanceID))

        End Function

        Public Function GetOptionalContentConfigCount() As Integer

            If dll Is Nothing Then
                Return IntConstants.GetFlag(5220)
            End If

            Return dll.DebenuPDFLibraryGetOptionalContentConfigCount(instanceID)

        End Function

        ''' <summary>
        ''' Keyed by a pair of handles, a configuration and a group, forwarded in that order after
        ''' instanceID; GetOptionalContentConfigState uses the same pair.
        ''' </summary>
        Public Function GetOptionalContentConfigLocked(ByVal OptionalContentConfigID As Integer, _
                                                       ByVal OptionalContentGroupID As Integer) As Integer

            If dll Is Nothing Then
                Return IntConstants.GetFlag(5224)
            End If

            Return dll.DebenuPDFLibraryGetOptionalContentConfigLocked(instanceID, OptionalContentConfigID, OptionalContentGroupID)

        End Function

        Public Function GetOptionalContentConfigOrderCount(ByVal OptionalContentConfigID As Integer) As Integer

            If dll Is Nothing Then
                Return IntConstants.GetFlag(5228)
            End If

            Return dll.DebenuPDFLibraryGetOptionalContentConfigOrderCount(instanceID, OptionalContentConfigID)

        End Function

        ''' <summary>
        ''' The order-item functions for ID, label, level and type all take the same
        ''' OptionalContentConfigID and ItemIndex, so reading several of them for one index costs
        ''' one native call each.
        ''' </summary>
        Public Function GetOptionalContentConfigOrderItemID(ByVal OptionalContentConfigID As Integer, _
                                                            ByVal ItemIndex As Integer) As Integer

            If dll Is Nothing Then
                Return IntConstants.GetFlag(5232)
            End If

            Return dll.DebenuPDFLibraryGetOptionalContentConfigOrderItemID(instanceID, OptionalContentConfigID, ItemIndex)

        End Function

        ''' <summary>
        ''' Unlike its Integer siblings, the label goes through GetAnsiResult and falls back to an
        ''' empty string rather than a GetFlag value.
        ''' </summary>
        Public Function GetOptionalContentConfigOrderItemLabel(ByVal OptionalContentConfigID As Integer, _
                                                               ByVal ItemIndex As Integer) As String

            If dll Is Nothing Then
                Return ""
            End If

            Return Me.GetAnsiResult(dll.DebenuPDFLibraryGetOptionalContentConfigOrderItemLabel(instanceID, OptionalContentConfigID, ItemIndex))

        End Function

        Public Function GetOptionalContentConfigOrderItemLevel(ByVal OptionalContentConfigID As Integer, _
                                                               ByVal ItemIndex As Integer) As Integer

            If dll Is Nothing Then
                Return IntConstants.GetFlag(5236)
            End If

            Return dll.DebenuPDFLibraryGetOptionalContentConfigOrderItemLevel(instanceID, OptionalContentConfigID, ItemIndex)

        End Function

        Public Function GetOptionalContentConfigOrderItemType(ByVal OptionalContentConfigID As Integer, _
                                                              ByVal ItemIndex As Integer) As Integer

            If dll Is Nothing Then
                Return IntConstants.GetFlag(5240)
            End If

            Return dll.DebenuPDFLibraryGetOptionalContentConfigOrderItemType(instanceID, OptionalContentConfigID, ItemIndex)

        End Function

        Public Function GetOptionalContentConfigState(ByVal OptionalContentConfigID As Integer, _
                                                      ByVal OptionalContentGroupID As Integer) As Integer

            If dll Is Nothing Then
                Return IntConstants.GetFlag(5244)
            End If

            Return dll.DebenuPDFLibraryGetOptionalContentConfigState(instanceID, OptionalContentConfigID, OptionalContentGroupID)

        End Function

        ''' <summary>
        ''' Maps a position Index to an integer that the group functions below accept as
        ''' OptionalContentGroupID for name, printable and visible queries.
        ''' </summary>
        Public Function GetOptionalContentGroupID(ByVal Index As Integer) As Integer

            If dll Is Nothing Then
                Return IntConstants.GetFlag(5248)
            End If

            Return dll.DebenuPDFLibraryGetOptionalContentGroupID(instanceID, Index)

        End Function

        Public Function GetOptionalContentGroupName(ByVal OptionalContentGroupID As Integer) As String

            If dll Is Nothing Then
                Return ""
            End If

            Return Me.GetAnsiResult(dll.DebenuPDFLibraryGetOptionalContentGroupName(instanceID, OptionalContentGroupID))

        End Function

        Public Function GetOptionalContentGroupPrintable(ByVal OptionalContentGroupID As Integer) As Integer

            If dll Is Nothing Then
                Return IntConstants.GetFlag(5252)
            End If

            Return dll.DebenuPDFLibraryGetOptionalContentGroupPrintable(instanceID, OptionalContentGroupID)

        End Function

        Public Function GetOptionalContentGroupVisible(ByVal OptionalContentGroupID As Integer) As Integer

            If dll Is Nothing Then
                Return IntConstants.GetFlag(5256)
            End If

            Return dll.DebenuPDFLibraryGetOptionalContentGroupVisible(instanceID, OptionalContentGroupID)

        End Function

        ''' <summary>
        ''' Takes no handle, so the value comes from instance-wide state, like GetMeasurementUnits.
        ''' </summary>
        Public Function GetOrigin() As Integer

            If dll Is Nothing Then
                Return IntConstants.GetFlag(5260)
            End If

            Return dll.DebenuPDFLibraryGetOrigin(instanceID)

        End Function

        Public Function GetOutlineActionID(ByVal OutlineID As Integer) As Integer

            If dll Is Nothing Then
                Return IntConstants.GetFlag(5264)
            End If

            Return dll.DebenuPDFLibraryGetOutlineActionID(instanceID, OutlineID)

        End Function

        ''' <summary>
        ''' ColorComponent selects which component of the outline's colour is returned as a Double,
        ''' so reading a full colour takes one call per component.
        ''' </summary>
        Public Function GetOutlineColor(ByVal OutlineID As Integer, _
                                        ByVal ColorComponent As Integer) As Double

            If dll Is Nothing Then
                Return IntConstants.GetIntFactor(5268)
            End If

            Return dll.DebenuPDFLibraryGetOutlineColor(instanceID, OutlineID, ColorComponent)

        End Function

        Public Function GetOutlineDest(ByVal OutlineID As Integer) As Integer

            If dll Is Nothing Then
                Return IntConstants.GetFlag(5276)
            End If

            Return dll.DebenuPDFLibraryGetOutlineDest(instanceID, OutlineID)

        End Function

        ''' <summary>
        ''' Converts a position Index into an OutlineID handle, the usual entry point for the
        ''' outline functions that take OutlineID.
        ''' </summary>
        Public Function GetOutlineID(ByVal Index As Integer) As Integer

            If dll Is Nothing Then
                Return IntConstants.GetFlag(5280)
            End If

            Return dll.DebenuPDFLibraryGetOutlineID(instanceID, Index)

        End Function

        Public Function GetOutlineJavaScript(ByVal OutlineID As Integer) As String

            If dll Is Nothing Then
                Return ""
            End If

            Return Me.GetAnsiResult(dll.DebenuPDFLibraryGetOutlineJavaScript(instanceID, OutlineID))

        End Function

        Public Function GetOutlineObjectNumber(ByVal OutlineID As Integer) As Integer

            If dll Is Nothing Then
                Return IntConstants.GetFlag(5284)
            End If

            Return dll.DebenuPDFLibraryGetOutlineObjectNumber(instanceID, OutlineID)

        End Function

        ''' <summary>
        ''' Same GetAnsiResult path as GetOutlineJavaScript and GetOutlineWebLink, each keyed by the
        ''' same OutlineID.
        ''' </summary>
        Public Function GetOutlineOpenFile(ByVal OutlineID As Integer) As String

            If dll Is Nothing Then
                Return ""
            End If

            Return Me.GetAnsiResult(dll.DebenuPDFLibraryGetOutlineOpenFile(instanceID, OutlineID))

        End Function

        Public Function GetOutlinePage(ByVal OutlineID As Integer) As Integer

            If dll Is Nothing Then
                Return IntConstants.GetFlag(5288)
            End If

            Return dll.DebenuPDFLibraryGetOutlinePage(instanceID, OutlineID)

        End Function

        Public Function GetOutlineStyle(ByVal OutlineID As Integer) As Integer

            If dll Is Nothing Then
                Return IntConstants.GetFlag(5292)
            End If

            Return dll.DebenuPDFLibraryGetOutlineStyle(instanceID, OutlineID)

        End Function

        Public Function GetOutlineWebLink(ByVal OutlineID As Integer) As String

            If dll Is Nothing Then
                Return ""
            End If

            Return Me.GetAnsiResult(dll.DebenuPDFLibraryGetOutlineWebLink(instanceID, OutlineID))

        End Function

        ''' <summary>
        ''' Takes the same seven arguments in the same order as GetPDF417SymbolWidth, so height and
        ''' width for one symbol are obtained by passing identical values to both.
        ''' </summary>
        Public Function GetPDF417SymbolHeight(ByVal Text As String, _
                                              ByVal Options As Integer, _
                                              ByVal FixedColumns As Integer, _
                                              ByVal FixedRows As Integer, _
                                              ByVal ErrorLevel As Integer, _
                                              ByVal ModuleSize As Double, _
                                              ByVal HeightWidthRatio As Double) As Double

            If dll Is Nothing Then
                Return IntConstants.GetIntFactor(5296)
            End If

            Return dll.DebenuPDFLibraryGetPDF417SymbolHeight(instanceID, Text, Options, FixedColumns, FixedRows, ErrorLevel, ModuleSize, HeightWidthRatio)

        End Function

        ''' <summary>
        ''' Native side computes the width from Text and the layout arguments; the wrapper forwards
        ''' ModuleSize and HeightWidthRatio as Double without range checks.
        ''' </summary>
        Public Function GetPDF417SymbolWidth(ByVal Text As String, _
                                             ByVal Options As Integer, _
                                             ByVal FixedColumns As Integer, _
                                             ByVal FixedRows As Integer, _
                                             ByVal ErrorLevel As Integer, _
                                             ByVal ModuleSize As Double, _
                                             ByVal HeightWidthRatio As Double) As Double

            If dll Is Nothing Then
                Return IntConstants.GetIntFactor(5304)
            End If

            Return dll.DebenuPDFLibraryGetPDF417SymbolWidth(instanceID, Text, Options, FixedColumns, FixedRows, ErrorLevel, ModuleSize, HeightWidthRatio)

        End Function

        ''' <summary>
        ''' No page argument is passed, only BoxType and Dimension, so which page is measured is
        ''' decided by the native instance state.
        ''' </summary>
        Public Function GetPageBox(ByVal BoxType As Integer, _
                                   ByVal Dimension As Integer) As Double

            If dll Is Nothing Then
                Return IntConstants.GetIntFactor(5312)
            End If

            Return dll.DebenuPDFLibraryGetPageBox(instanceID, BoxType, Dimension)

        End Function

        ''' <summary>
        ''' Options is forwarded unchanged and the text result returns through GetAnsiResult.
        ''' </summary>
        Public Function GetPageColorSpaces(ByVal Options As Integer) As String

            If dll Is Nothing Then
                Return ""
            End If

            Return Me.GetAnsiResult(dll.DebenuPDFLibraryGetPageColorSpaces(instanceID, Options))

        End Function

        ''' <summary>
        ''' Same pointer-then-length sequence as GetObjectToString, with IntConstants indices 5324
        ''' and 5328 for the array size and 5332 for the copy start index.
        ''' </summary>
        Public Function GetPageContentToString() As Byte()

            If dll Is Nothing Then
                Return New Byte(IntConstants.GetFlag(5320) - 1) {}
            End If

            ' Takes no page argument, so the content read belongs to whatever page the instance
            ' currently holds.
            Dim Result As IntPtr = dll.DebenuPDFLibraryGetPageContentToString(instanceID)
            Dim ResultLength As Integer = dll.DebenuPDFLibraryAnsiStringResultLength(instanceID)
            Dim StringResult() As Byte = New Byte(ResultLength - IntConstants.GetFlag(5324) + IntConstants.GetFlag(5328) - 1) {}
            Marshal.Copy(Result, StringResult, IntConstants.GetFlag(5332), ResultLength)

            Return StringResult

        End Function

        ''' <summary>
        ''' Returns an Integer rather than a list, so the image data itself must be read through
        ''' further calls using this value.
        ''' </summary>
        Public Function GetPageImageList(ByVal Options As Integer) As Integer

            If dll Is Nothing Then
                Return IntConstants.GetFlag(5336)
            End If

            Return dll.DebenuPDFLibraryGetPageImageList(instanceID, Options)

        End Function

        Public Function GetPageJavaScript(ByVal ActionType As String) As String

            If dll Is Nothing Then
                Return ""
            End If

            Return Me.GetAnsiResult(dll.DebenuPDFLibraryGetPageJavaScript(instanceID, ActionType))

        End Function

        ''' <summary>
        ''' DictIndex selects one of the dictionaries counted by GetPageLGIDictCount below; the
        ''' wrapper itself does not check it against that count.
        ''' </summary>
        Public Function GetPageLGIDictContent(ByVal DictIndex As Integer) As String

            If dll Is Nothing Then
                Return ""
            End If

            Return Me.GetAnsiResult(dll.DebenuPDFLibraryGetPageLGIDictContent(instanceID, DictIndex))

        End Function

        Public Function GetPageLGIDictCount() As Integer

            If dll Is Nothing Then
                Return IntConstants.GetFlag(5340)
            End If

            Return dll.DebenuPDFLibraryGetPageLGIDictCount(instanceID)

        End Function

        ''' <summary>
        ''' Unlike most page functions here, the page is passed explicitly as Page rather than taken
        ''' from instance state.
        ''' </summary>
        Public Function GetPageLabel(ByVal Page As Integer) As String

            If dll Is Nothing Then
                Return ""
            End If

            Return Me.GetAnsiResult(dll.DebenuPDFLibraryGetPageLabel(instanceID, Page))

        End Function

        Public Function GetPageLayout() As Integer

            If dll Is Nothing Then
                Return IntConstants.GetFlag(5344)
            End If

            Return dll.DebenuPDFLibraryGetPageLayout(instanceID)

        End Function

        ''' <summary>
        ''' StartPage, EndPage and Options are forwarded unchanged; the result is copied out the
        ''' same way as GetObjectToString, using indices 5352, 5356 and 5360.
        ''' </summary>
        Public Function GetPageMetricsToString(ByVal StartPage As Integer, _
                                               ByVal EndPage As Integer, _
                                               ByVal Options As Integer) As Byte()

            If dll Is Nothing Then
                Return New Byte(IntConstants.GetFlag(5348) - 1) {}
            End If

            ' The length query on the next line must follow this call directly, for the same
            ' reason as in GetObjectToString.
            Dim Result As IntPtr = dll.DebenuPDFLibraryGetPageMetricsToString(instanceID, StartPage, EndPage, Options)
            Dim ResultLength As Integer = dll.DebenuPDFLibraryAnsiStringResultLength(instanceID)
            Dim StringResult() As Byte = New Byte(ResultLength - IntConstants.GetFlag(5352) + IntConstants.GetFlag(5356) - 1) {}
            Marshal.Copy(Result, StringResult, IntConstants.GetFlag(5360), ResultLength)

            Return StringResult

        End Function

        Public Function GetPageMode() As Integer

            If dll Is Nothing Then
                Return IntConstants.GetFlag(5364)
            End If

            Return dll.DebenuPDFLibraryGetPageMode(instanceID)

        End Function

        ''' <summary>
        ''' ExtractOptions is passed through without interpretation, and the extracted text comes
        ''' back via GetAnsiResult.
        ''' </summary>
        Public Function GetPageText(ByVal ExtractOptions As Integer) As String

            If dll Is Nothing Then
                Return ""
            End If

            Return Me.GetAnsiResult(dll.DebenuPDFLibraryGetPageText(instanceID, ExtractOptions))

        End Function

        ''' <summary>
        ''' Double result, so the fallback uses GetIntFactor rather than GetFlag.
        ''' </summary>
        Public Function GetPageUserUnit() As Double

            If dll Is Nothing Then
                Return IntConstants.GetIntFactor(5368)
            End If

            Return dll.DebenuPDFLibraryGetPageUserUnit(instanceID)

        End Function

        Public Function GetPageViewPortCount() As Integer

            If dll Is Nothing Then
                Return IntConstants.GetFlag(5376)
            End If

            Return dll.DebenuPDFLibraryGetPageViewPortCount(instanceID)

        End Function

        ''' <summary>
        ''' Index selects one viewport; GetPageViewPortCount above gives the number the instance
        ''' reports.
        ''' </summary>
        Public Function GetPageViewPortID(ByVal Index As Integer) As Integer

            If dll Is Nothing Then
                Return IntConstants.GetFlag(5380)
            End If

            Return dll.DebenuPDFLibraryGetPageViewPortID(instanceID, Index)

        End Function

        ''' <summary>
        ''' Given an OutlineID, returns another outline integer, letting a caller climb from a child
        ''' toward the top of the outline tree one call at a time.
        ''' </summary>
        Public Function GetParentOutline(ByVal OutlineID As Integer) As Integer

            If dll Is Nothing Then
                Return IntConstants.GetFlag(5384)
            End If

            Return dll.DebenuPDFLibraryGetParentOutline(instanceID, OutlineID)

        End Function


    End Class
End Namespace
