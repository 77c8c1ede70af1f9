' Exposes a block of native PDF functions as instance methods of the partial PDFLibrary class.
' Each method forwards its arguments to the matching member of the NativeLibrary held in dll, with
' instanceID put in front as the first argument. Every method first checks whether dll is Nothing
' and, if it is, returns a neutral value without any native call: 0 for numbers, an empty string
' for text and an empty byte array for binary results. Text results are handed to GetAnsiResult.
' Binary results are copied out of native memory using a length fetched by a second native call on
' the same instance. The two fields are the only state these methods share, and none of them
' assigns either field.
Imports System.Runtime.InteropServices

Namespace DebenuPDFLibraryDLL1811

Partial Public Class PDFLibrary

    ''' <summary>
    ''' Holds the loaded native functions. When it is Nothing, every method below returns its
    ''' default at once instead of failing, so an instance without a library acts as an inert
    ''' object.
    ''' </summary>
    Private dll As NativeLibrary
    ''' <summary>
    ''' Sent as the first argument of every native call so the native side knows which object's
    ''' state to use. The methods in this region only read it.
    ''' </summary>
    Private instanceID As Integer

#Region "Functions and subs"

    ''' <summary>
    ''' Returns the native result unchanged. Since 0 is also what comes back when dll is Nothing, a
    ''' caller cannot tell a missing library from a native result of 0.
    ''' </summary>
    Public Function GetPrevOutline(ByVal OutlineID As Integer) As Integer
        If dll Is Nothing Then
            Return 0
        Else
            Return dll.DebenuPDFLibraryGetPrevOutline(instanceID, OutlineID)
        End If
    End Function

    ''' <summary>
    ''' Returns bytes rather than a String because the result is copied with an explicit length.
    ''' Zero bytes inside the data are kept instead of ending the value.
    ''' </summary>
    Public Function GetPrintPreviewBitmapToString(ByVal PrinterName As String, ByVal PreviewPage As Integer, ByVal PrintOptions As Integer, ByVal MaxDimension As Integer, ByVal PreviewOptions As Integer) As Byte()
        If dll Is Nothing Then
            Return New Byte(-1) {}
        Else
            ' The pointer refers to native memory. It is not freed here; its contents are only
            ' copied into a managed array before the method returns.
            Dim strVal As IntPtr = dll.DebenuPDFLibraryGetPrintPreviewBitmapToString(instanceID, PrinterName, PreviewPage, PrintOptions, MaxDimension, PreviewOptions)
            ' The size does not come back with the pointer. It is fetched by a separate call for
            ' the same instance, so this call must come straight after the call that produced the
            ' data and stay paired with it.
            Dim len As Integer = dll.DebenuPDFLibraryAnsiStringResultLength(instanceID)
            ' The upper bound len - 1 + 1 - 1 reduces to len - 1, which gives exactly len
            ' elements. For len = 5 the indexes run 0 to 4. For len = 0 the bound is -1, which
            ' makes an empty array, and the copy below moves nothing.
            Dim buffer As Byte() = New Byte(len - 1 + 1 - 1) {}
            ' Copies len bytes, starting at the native pointer, into the start of the managed
            ' buffer.
            Marshal.Copy(strVal, buffer, 0, len)
            Return buffer
        End If
    End Function

    ''' <summary>
    ''' The printer name goes in as a String, and the returned pointer goes through GetAnsiResult,
    ''' the path every text-returning method in this region uses.
    ''' </summary>
    Public Function GetPrinterBins(ByVal PrinterName As String) As String
        If dll Is Nothing Then
            Return ""
        Else
            Return GetAnsiResult(dll.DebenuPDFLibraryGetPrinterBins(instanceID, PrinterName))
        End If
    End Function

    ''' <summary>
    ''' Uses the same pointer-then-length copy as GetPrintPreviewBitmapToString. With no library the
    ''' caller gets a zero-length array rather than Nothing, so Length can be read without a null
    ''' check.
    ''' </summary>
    Public Function GetPrinterDevModeToString(ByVal PrinterName As String) As Byte()
        If dll Is Nothing Then
            Return New Byte(-1) {}
        Else
            Dim strVal As IntPtr = dll.DebenuPDFLibraryGetPrinterDevModeToString(instanceID, PrinterName)
            Dim len As Integer = dll.DebenuPDFLibraryAnsiStringResultLength(instanceID)
            Dim buffer As Byte() = New Byte(len - 1 + 1 - 1) {}
            Marshal.Copy(strVal, buffer, 0, len)
            Return buffer
        End If
    End Function

    ''' <summary>
    ''' Takes the same single printer-name argument as GetPrinterBins and turns the result into text
    ''' the same way.
    ''' </summary>
    Public Function GetPrinterMediaTypes(ByVal PrinterName As String) As String
        If dll Is Nothing Then
            Return ""
        Else
            Return GetAnsiResult(dll.DebenuPDFLibraryGetPrinterMediaTypes(instanceID, PrinterName))
        End If
    End Function

    ''' <summary>
    ''' Returns a single String for all printers. Nothing here splits it, so parsing it into
    ''' separate names is the caller's job.
    ''' </summary>
    Public Function GetPrinterNames() As String
        If dll Is Nothing Then
            Return ""
        Else
            Return GetAnsiResult(dll.DebenuPDFLibraryGetPrinterNames(instanceID))
        End If
    End Function

    ''' <summary>
    ''' A Double result of 0 is also the no-library default, so code that divides by this value must
    ''' handle 0 itself.
    ''' </summary>
    Public Function GetRenderScale() As Double
        If dll Is Nothing Then
            Return 0
        Else
            Return dll.DebenuPDFLibraryGetRenderScale(instanceID)
        End If
    End Function

    ''' <summary>
    ''' Same default as GetRenderScale: 0 when dll is Nothing, which a caller scaling by this value
    ''' has to allow for.
    ''' </summary>
    Public Function GetScale() As Double
        If dll Is Nothing Then
            Return 0
        Else
            Return dll.DebenuPDFLibraryGetScale(instanceID)
        End If
    End Function

    ''' <summary>
    ''' No range check is made here; SignProcessID and ArrayPosition go to the native call exactly
    ''' as given.
    ''' </summary>
    Public Function GetSignProcessByteRange(ByVal SignProcessID As Integer, ByVal ArrayPosition As Integer) As Integer
        If dll Is Nothing Then
            Return 0
        Else
            Return dll.DebenuPDFLibraryGetSignProcessByteRange(instanceID, SignProcessID, ArrayPosition)
        End If
    End Function

    ''' <summary>
    ''' The Integer comes back untouched, so any meaning of its values is defined by the native
    ''' side. The no-library 0 looks the same as a native 0.
    ''' </summary>
    Public Function GetSignProcessResult(ByVal SignProcessID As Integer) As Integer
        If dll Is Nothing Then
            Return 0
        Else
            Return dll.DebenuPDFLibraryGetSignProcessResult(instanceID, SignProcessID)
        End If
    End Function

    ''' <summary>
    ''' Paired with GetStringListItem: a caller reads this count and then fetches items by
    ''' ItemIndex. With no library the count is 0, so a loop over the items runs zero times.
    ''' </summary>
    Public Function GetStringListCount(ByVal StringListID As Integer) As Integer
        If dll Is Nothing Then
            Return 0
        Else
            Return dll.DebenuPDFLibraryGetStringListCount(instanceID, StringListID)
        End If
    End Function

    ''' <summary>
    ''' ItemIndex is not checked against GetStringListCount here, so any index rule is up to the
    ''' native call.
    ''' </summary>
    Public Function GetStringListItem(ByVal StringListID As Integer, ByVal ItemIndex As Integer) As String
        If dll Is Nothing Then
            Return ""
        Else
            Return GetAnsiResult(dll.DebenuPDFLibraryGetStringListItem(instanceID, StringListID, ItemIndex))
        End If
    End Function

    Public Function GetTabOrderMode() As String
        If dll Is Nothing Then
            Return ""
        Else
            Return GetAnsiResult(dll.DebenuPDFLibraryGetTabOrderMode(instanceID))
        End If
    End Function

    ''' <summary>
    ''' One of three typed getters that take the same TableID, RowNumber, ColumnNumber and Tag. Each
    ''' returns only its own type (Double here, Integer or String in the next two), so the caller
    ''' must pick the one that matches the tagged property.
    ''' </summary>
    Public Function GetTableCellDblProperty(ByVal TableID As Integer, ByVal RowNumber As Integer, ByVal ColumnNumber As Integer, ByVal Tag As Integer) As Double
        If dll Is Nothing Then
            Return 0
        Else
            Return dll.DebenuPDFLibraryGetTableCellDblProperty(instanceID, TableID, RowNumber, ColumnNumber, Tag)
        End If
    End Function

    Public Function GetTableCellIntProperty(ByVal TableID As Integer, ByVal RowNumber As Integer, ByVal ColumnNumber As Integer, ByVal Tag As Integer) As Integer
        If dll Is Nothing Then
            Return 0
        Else
            Return dll.DebenuPDFLibraryGetTableCellIntProperty(instanceID, TableID, RowNumber, ColumnNumber, Tag)
        End If
    End Function

    ''' <summary>
    ''' The string variant of the cell getters. Its result goes through GetAnsiResult, while the
    ''' Double and Integer variants return the native value directly.
    ''' </summary>
    Public Function GetTableCellStrProperty(ByVal TableID As Integer, ByVal RowNumber As Integer, ByVal ColumnNumber As Integer, ByVal Tag As Integer) As String
        If dll Is Nothing Then
            Return ""
        Else
            Return GetAnsiResult(dll.DebenuPDFLibraryGetTableCellStrProperty(instanceID, TableID, RowNumber, ColumnNumber, Tag))
        End If
    End Function

    ''' <summary>
    ''' With no library this is 0, so a For loop from 1 to the count, or from 0 to count - 1, runs
    ''' zero times.
    ''' </summary>
    Public Function GetTableColumnCount(ByVal TableID As Integer) As Integer
        If dll Is Nothing Then
            Return 0
        Else
            Return dll.DebenuPDFLibraryGetTableColumnCount(instanceID, TableID)
        End If
    End Function

    ''' <summary>
    ''' Like the other table getters, it passes TableID through unchecked and falls back to 0.
    ''' </summary>
    Public Function GetTableLastDrawnRow(ByVal TableID As Integer) As Integer
        If dll Is Nothing Then
            Return 0
        Else
            Return dll.DebenuPDFLibraryGetTableLastDrawnRow(instanceID, TableID)
        End If
    End Function

    ''' <summary>
    ''' Same zero-count fallback as GetTableColumnCount, so row loops built on it are skipped when
    ''' no library is loaded.
    ''' </summary>
    Public Function GetTableRowCount(ByVal TableID As Integer) As Integer
        If dll Is Nothing Then
            Return 0
        Else
            Return dll.DebenuPDFLibraryGetTableRowCount(instanceID, TableID)
        End If
    End Function

    ''' <summary>
    ''' Returns "" when dll is Nothing, so a caller building a file path from this result must check
    ''' for the empty case first.
    ''' </summary>
    Public Function GetTempPath() As String
        If dll Is Nothing Then
            Return ""
        Else
            Return GetAnsiResult(dll.DebenuPDFLibraryGetTempPath(instanceID))
        End If
    End Function

    Public Function GetTextAscent() As Double
        If dll Is Nothing Then
            Return 0
        Else
            Return dll.DebenuPDFLibraryGetTextAscent(instanceID)
        End If
    End Function

    ''' <summary>
    ''' The text-block getters take a TextBlockListID plus an Index within that list.
    ''' GetTextBlockCount gives the list size, and no getter here checks Index against it.
    ''' </summary>
    Public Function GetTextBlockAsString(ByVal TextBlockListID As Integer, ByVal Index As Integer) As String
        If dll Is Nothing Then
            Return ""
        Else
            Return GetAnsiResult(dll.DebenuPDFLibraryGetTextBlockAsString(instanceID, TextBlockListID, Index))
        End If
    End Function

    ''' <summary>
    ''' BoundIndex is a third selector, passed through unvalidated like CharIndex and ColorComponent
    ''' in the next two methods.
    ''' </summary>
    Public Function GetTextBlockBound(ByVal TextBlockListID As Integer, ByVal Index As Integer, ByVal BoundIndex As Integer) As Double
        If dll Is Nothing Then
            Return 0
        Else
            Return dll.DebenuPDFLibraryGetTextBlockBound(instanceID, TextBlockListID, Index, BoundIndex)
        End If
    End Function

    Public Function GetTextBlockCharWidth(ByVal TextBlockListID As Integer, ByVal Index As Integer, ByVal CharIndex As Integer) As Double
        If dll Is Nothing Then
            Return 0
        Else
            Return dll.DebenuPDFLibraryGetTextBlockCharWidth(instanceID, TextBlockListID, Index, CharIndex)
        End If
    End Function

    Public Function GetTextBlockColor(ByVal TextBlockListID As Integer, ByVal Index As Integer, ByVal ColorComponent As Integer) As Double
        If dll Is Nothing Then
            Return 0
        Else
            Return dll.DebenuPDFLibraryGetTextBlockColor(instanceID, TextBlockListID, Index, ColorComponent)
        End If
    End Function

    Public Function GetTextBlockColorType(ByVal TextBlockListID As Integer, ByVal Index As Integer) As Integer
        If dll Is Nothing Then
            Return 0
        Else
            Return dll.DebenuPDFLibraryGetTextBlockColorType(instanceID, TextBlockListID, Index)
        End If
    End Function

    ''' <summary>
    ''' Returns 0 with no library, which keeps loops over Index from running at all.
    ''' </summary>
    Public Function GetTextBlockCount(ByVal TextBlockListID As Integer) As Integer
        If dll Is Nothing Then
            Return 0
        Else
            Return dll.DebenuPDFLibraryGetTextBlockCount(instanceID, TextBlockListID)
        End If
    End Function

    Public Function GetTextBlockFontName(ByVal TextBlockListID As Integer, ByVal Index As Integer) As String
        If dll Is Nothing Then
            Return ""
        Else
            Return GetAnsiResult(dll.DebenuPDFLibraryGetTextBlockFontName(instanceID, TextBlockListID, Index))
        End If
    End Function

    Public Function GetTextBlockFontSize(ByVal TextBlockListID As Integer, ByVal Index As Integer) As Double
        If dll Is Nothing Then
            Return 0
        Else
            Return dll.DebenuPDFLibraryGetTextBlockFontSize(instanceID, TextBlockListID, Index)
        End If
    End Function

    Public Function GetTextBlockText(ByVal TextBlockListID As Integer, ByVal Index As Integer) As String
        If dll Is Nothing Then
            Return ""
        Else
            Return GetAnsiResult(dll.DebenuPDFLibraryGetTextBlockText(instanceID, TextBlockListID, Index))
        End If
    End Function

    Public Function GetTextBound(ByVal Edge As Integer) As Double
        If dll Is Nothing Then
            Return 0
        Else
            Return dll.DebenuPDFLibraryGetTextBound(instanceID, Edge)
        End If
    End Function

    Public Function GetTextDescent() As Double
        If dll Is Nothing Then
            Return 0
        Else
            Return dll.DebenuPDFLibraryGetTextDescent(instanceID)
        End If
    End Function

    Public Function GetTextHeight() As Double
        If dll Is Nothing Then
            Return 0
        Else
            Return dll.DebenuPDFLibraryGetTextHeight(instanceID)
        End If
    End Function

    Public Function GetTextSize() As Double
        If dll Is Nothing Then
            Return 0
        Else
            Return dll.DebenuPDFLibraryGetTextSize(instanceID)
        End If
    End Function

    ''' <summary>
    ''' The text is measured by the native call. With no library the width is 0 for any string, even
    ''' a non-empty one.
    ''' </summary>
    Public Function GetTextWidth(ByVal Text As String) As Double
        If dll Is Nothing Then
            Return 0
        Else
            Return dll.DebenuPDFLibraryGetTextWidth(instanceID, Text)
        End If
    End Function

    Public Function GetUnicodeCharactersFromEncoding(ByVal Encoding As Integer) As String
        If dll Is Nothing Then
            Return ""
        Else
            Return GetAnsiResult(dll.DebenuPDFLibraryGetUnicodeCharactersFromEncoding(instanceID, Encoding))
        End If
    End Function

    Public Function GetViewPortBBox(ByVal ViewPortID As Integer, ByVal Dimension As Integer) As Double
        If dll Is Nothing Then
            Return 0
        Else
            Return dll.DebenuPDFLibraryGetViewPortBBox(instanceID, ViewPortID, Dimension)
        End If
    End Function

    Public Function GetViewPortMeasureDict(ByVal ViewPortID As Integer) As Integer
        If dll Is Nothing Then
            Return 0
        Else
            Return dll.DebenuPDFLibraryGetViewPortMeasureDict(instanceID, ViewPortID)
        End If
    End Function

    Public Function GetViewPortName(ByVal ViewPortID As Integer) As String
        If dll Is Nothing Then
            Return ""
        Else
            Return GetAnsiResult(dll.DebenuPDFLibraryGetViewPortName(instanceID, ViewPortID))
        End If
    End Function

    Public Function GetViewPortPtDataDict(ByVal ViewPortID As Integer) As Integer
        If dll Is Nothing Then
            Return 0
        Else
            Return dll.DebenuPDFLibraryGetViewPortPtDataDict(instanceID, ViewPortID)
        End If
    End Function

    Public Function GetViewerPreferences(ByVal iOption As Integer) As Integer
        If dll Is Nothing Then
            Return 0
        Else
            Return dll.DebenuPDFLibraryGetViewerPreferences(instanceID, iOption)
        End If
    End Function

    ''' <summary>
    ''' GetWrappedText and GetWrappedTextBreakString take Width, Delimiter, Text in that order.
    ''' Delimiter and Text are both String, so swapping them would still compile but send the wrong
    ''' values to the native call.
    ''' </summary>
    Public Function GetWrappedText(ByVal Width As Double, ByVal Delimiter As String, ByVal Text As String) As String
        If dll Is Nothing Then
            Return ""
        Else
            Return GetAnsiResult(dll.DebenuPDFLibraryGetWrappedText(instanceID, Width, Delimiter, Text))
        End If
    End Function

    Public Function GetWrappedTextBreakString(ByVal Width As Double, ByVal Delimiter As String, ByVal Text As String) As String
        If dll Is Nothing Then
            Return ""
        Else
            Return GetAnsiResult(dll.DebenuPDFLibraryGetWrappedTextBreakString(instanceID, Width, Delimiter, Text))
        End If
    End Function

    ''' <summary>
    ''' Unlike the two methods above, GetWrappedTextHeight and GetWrappedTextLineCount take only
    ''' Width and Text, with no Delimiter.
    ''' </summary>
    Public Function GetWrappedTextHeight(ByVal Width As Double, ByVal Text As String) As Double
        If dll Is Nothing Then
            Return 0
        Else
            Return dll.DebenuPDFLibraryGetWrappedTextHeight(instanceID, Width, Text)
        End If
    End Function

    Public Function GetWrappedTextLineCount(ByVal Width As Double, ByVal Text As String) As Integer
        If dll Is Nothing Then
            Return 0
        Else
            Return dll.DebenuPDFLibraryGetWrappedTextLineCount(instanceID, Width, Text)
        End If
    End Function

    ''' <summary>
    ''' Paired with GetXFAFormFieldName, which reads one name by Index. The index is not checked
    ''' against this count here.
    ''' </summary>
    Public Function GetXFAFormFieldCount() As Integer
        If dll Is Nothing Then
            Return 0
        Else
            Return dll.DebenuPDFLibraryGetXFAFormFieldCount(instanceID)
        End If
    End Function

    Public Function GetXFAFormFieldName(ByVal Index As Integer) As String
        If dll Is Nothing Then
            Return ""
        Else
            Return GetAnsiResult(dll.DebenuPDFLibraryGetXFAFormFieldName(instanceID, Index))
        End If
    End Function

    ''' <summary>
    ''' Sends a caller-chosen Delimiter with the request and returns one String, so splitting it
    ''' must use that same Delimiter.
    ''' </summary>
    Public Function GetXFAFormFieldNames(ByVal Delimiter As String) As String
        If dll Is Nothing Then
            Return ""
        Else
            Return GetAnsiResult(dll.DebenuPDFLibraryGetXFAFormFieldNames(instanceID, Delimiter))
        End If
    End Function

    ''' <summary>
    ''' Looks up a value by field name rather than by index; the name goes to the native call as
    ''' given.
    ''' </summary>
    Public Function GetXFAFormFieldValue(ByVal XFAFieldName As String) As String
        If dll Is Nothing Then
            Return ""
        Else
            Return GetAnsiResult(dll.DebenuPDFLibraryGetXFAFormFieldValue(instanceID, XFAFieldName))
        End If
    End Function

    ''' <summary>
    ''' Same pointer-then-length byte copy as the other ToString methods. Options is passed straight
    ''' through and is not read on the managed side.
    ''' </summary>
    Public Function GetXFAToString(ByVal Options As Integer) As Byte()
        If dll Is Nothing Then
            Return New Byte(-1) {}
        Else
            Dim strVal As IntPtr = dll.DebenuPDFLibraryGetXFAToString(instanceID, Options)
            Dim len As Integer = dll.DebenuPDFLibraryAnsiStringResultLength(instanceID)
            Dim buffer As Byte() = New Byte(len - 1 + 1 - 1) {}
            Marshal.Copy(strVal, buffer, 0, len)
            Return buffer
        End If
    End Function

    ''' <summary>
    ''' Paired with GlobalJavaScriptPackageName, which takes an Index that is not checked against
    ''' this count here.
    ''' </summary>
    Public Function GlobalJavaScriptCount() As Integer
        If dll Is Nothing Then
            Return 0
        Else
            Return dll.DebenuPDFLibraryGlobalJavaScriptCount(instanceID)
        End If
    End Function

    Public Function GlobalJavaScriptPackageName(ByVal Index As Integer) As String
        If dll Is Nothing Then
            Return ""
        Else
            Return GetAnsiResult(dll.DebenuPDFLibraryGlobalJavaScriptPackageName(instanceID, Index))
        End If
    End Function

    ''' <summary>
    ''' Returns the native Integer as is, not a Boolean, so callers compare it against native
    ''' values. The no-library result is 0.
    ''' </summary>
    Public Function HasFontResources() As Integer
        If dll Is Nothing Then
            Return 0
        Else
            Return dll.DebenuPDFLibraryHasFontResources(instanceID)
        End If
    End Function

    ''' <summary>
    ''' BoxType is passed through unchecked, and the Integer result keeps whatever values the native
    ''' side uses.
    ''' </summary>
    Public Function HasPageBox(ByVal BoxType As Integer) As Integer
        If dll Is Nothing Then
            Return 0
        Else
            Return dll.DebenuPDFLibraryHasPageBox(instanceID, BoxType)
        End If
    End Function

    ''' <summary>
    ''' Guarded like the getters: with no library no native call is made and 0 is returned.
    ''' </summary>
    Public Function HidePage() As Integer
        If dll Is Nothing Then
            Return 0
        Else
            Return dll.DebenuPDFLibraryHidePage(instanceID)
        End If
    End Function

    ''' <summary>
    ''' The Image methods take no image argument, only instanceID, so the native side alone decides
    ''' which image they describe. Each one falls back to 0.
    ''' </summary>
    Public Function ImageCount() As Integer
        If dll Is Nothing Then
            Return 0
        Else
            Return dll.DebenuPDFLibraryImageCount(instanceID)
        End If
    End Function

    Public Function ImageFillColor() As Integer
        If dll Is Nothing Then
            Return 0
        Else
            Return dll.DebenuPDFLibraryImageFillColor(instanceID)
        End If
    End Function

    Public Function ImageHeight() As Integer
        If dll Is Nothing Then
            Return 0
        Else
            Return dll.DebenuPDFLibraryImageHeight(instanceID)
        End If
    End Function

    ''' <summary>
    ''' Horizontal and vertical resolution come from separate native calls. A caller that needs both
    ''' makes two calls, and neither is adjusted for ImageResolutionUnits here.
    ''' </summary>
    Public Function ImageHorizontalResolution() As Integer
        If dll Is Nothing Then
            Return 0
        Else
            Return dll.DebenuPDFLibraryImageHorizontalResolution(instanceID)
        End If
    End Function

    Public Function ImageResolutionUnits() As Integer
        If dll Is Nothing Then
            Return 0
        Else
            Return dll.DebenuPDFLibraryImageResolutionUnits(instanceID)
        End If
    End Function

    ''' <summary>
    ''' The type code is passed back as a raw Integer with no mapping on the managed side, and it is
    ''' 0 when no library is loaded.
    ''' </summary>
    Public Function ImageType() As Integer
        If dll Is Nothing Then
            Return 0
        Else
            Return dll.DebenuPDFLibraryImageType(instanceID)
        End If
    End Function

    Public Function ImageVerticalResolution() As Integer
        If dll Is Nothing Then
            Return 0
        Else
            Return dll.DebenuPDFLibraryImageVerticalResolution(instanceID)
        End If
    End Function

#End Region

End Class

End Namespace
