' Stand-in for the Debenu Quick PDF Library DLL: the functions of the DLL that the wrapper calls but that none of the
' program's PDF jobs uses (drawing, annotations, tables, signing, rendering options ...). Each one does nothing and
' answers as the DLL answers a call it cannot carry out: 0 (LastErrorCode 7, not available here), or an empty text.
Namespace DebenuPDFLibrary

    Partial Public Class NativeLibrary

        ''' <summary>
        ''' Each numeric stub in this class funnels through this helper. It stores the not-available
        ''' code on the instance's record, so reading the last error code afterwards reports it, and
        ''' it returns 0. In the real DLL most of these functions return 1 on success or a nonzero
        ''' ID, so here every call looks like a failure, even with valid arguments.
        ''' </summary>
        Private Function NotAvailable(ByVal instanceID As Integer) As Integer
            Instance(instanceID).LastError = ErrorNotAvailable
            Return 0
        End Function

        ''' <summary>
        ''' The real function adds one of the built-in standard fonts and returns its new font ID.
        ''' Here no font is added, and the 0 returned is not an ID that can be selected.
        ''' </summary>
        Public Function DebenuPDFLibraryAddStandardFont(ByVal instanceID As Integer, ByVal StandardFontID As Integer) As Integer
            Return NotAvailable(instanceID)
        End Function

        Public Function DebenuPDFLibraryAddSubsettedFont(ByVal instanceID As Integer, ByVal FontName As String, ByVal CharsetIndex As Integer, ByVal SubsetChars As String) As Integer
            Return NotAvailable(instanceID)
        End Function

        Public Function DebenuPDFLibraryAddTextMarkupAnnotation(ByVal instanceID As Integer, ByVal MarkupType As Integer, ByVal Left As Double, ByVal Top As Double, ByVal Width As Double, ByVal Height As Double) As Integer
            Return NotAvailable(instanceID)
        End Function

        Public Function DebenuPDFLibraryAddToFileList(ByVal instanceID As Integer, ByVal ListName As String, ByVal FileName As String) As Integer
            Return NotAvailable(instanceID)
        End Function

        Public Function DebenuPDFLibraryAddToUnicodeFontGroup(ByVal instanceID As Integer, ByVal FontGroupName As String, ByVal FontID As Integer) As Integer
            Return NotAvailable(instanceID)
        End Function

        Public Function DebenuPDFLibraryAddTrueTypeFontFromFile(ByVal instanceID As Integer, ByVal FileName As String) As Integer
            Return NotAvailable(instanceID)
        End Function

        Public Function DebenuPDFLibraryAddTrueTypeFontFromFileEx(ByVal instanceID As Integer, ByVal FileName As String, ByVal Options As Integer) As Integer
            Return NotAvailable(instanceID)
        End Function

        Public Function DebenuPDFLibraryAddTrueTypeFontFromString(ByVal instanceID As Integer, ByVal BufferID As IntPtr) As Integer
            Return NotAvailable(instanceID)
        End Function

        Public Function DebenuPDFLibraryAddTrueTypeFontFromStringEx(ByVal instanceID As Integer, ByVal BufferID As IntPtr, ByVal Options As Integer) As Integer
            Return NotAvailable(instanceID)
        End Function

        Public Function DebenuPDFLibraryAddTrueTypeSubsettedFont(ByVal instanceID As Integer, ByVal FontName As String, ByVal SubsetChars As String, ByVal Options As Integer) As Integer
            Return NotAvailable(instanceID)
        End Function

        Public Function DebenuPDFLibraryAddTrueTypeSubsettedFontFromFile(ByVal instanceID As Integer, ByVal FileName As String, ByVal SubsetChars As String, ByVal Options As Integer) As Integer
            Return NotAvailable(instanceID)
        End Function

        Public Function DebenuPDFLibraryAddTrueTypeSubsettedFontFromString(ByVal instanceID As Integer, ByVal BufferID As IntPtr, ByVal SubsetChars As String, ByVal Options As Integer) As Integer
            Return NotAvailable(instanceID)
        End Function

        Public Function DebenuPDFLibraryAddType1Font(ByVal instanceID As Integer, ByVal FileName As String) As Integer
            Return NotAvailable(instanceID)
        End Function

        Public Function DebenuPDFLibraryAddU3DAnnotationFromFile(ByVal instanceID As Integer, ByVal Left As Double, ByVal Top As Double, ByVal Width As Double, ByVal Height As Double, ByVal FileName As String, ByVal Options As Integer) As Integer
            Return NotAvailable(instanceID)
        End Function

        Public Function DebenuPDFLibraryAddUnicodeFont(ByVal instanceID As Integer, ByVal FontName As String, ByVal EncodingOptions As Integer, ByVal EmbedOptions As Integer) As Integer
            Return NotAvailable(instanceID)
        End Function

        Public Function DebenuPDFLibraryAddUnicodeFontFromFile(ByVal instanceID As Integer, ByVal FontFileName As String, ByVal EncodingOptions As Integer, ByVal EmbedOptions As Integer) As Integer
            Return NotAvailable(instanceID)
        End Function

        Public Function DebenuPDFLibraryAnalyseFile(ByVal instanceID As Integer, ByVal InputFileName As String, ByVal Password As String) As Integer
            Return NotAvailable(instanceID)
        End Function

        Public Function DebenuPDFLibraryAnnotationCount(ByVal instanceID As Integer) As Integer
            Return NotAvailable(instanceID)
        End Function

        Public Function DebenuPDFLibraryAppendSpace(ByVal instanceID As Integer, ByVal RelativeSpace As Double) As Integer
            Return NotAvailable(instanceID)
        End Function

        Public Function DebenuPDFLibraryAppendTableColumns(ByVal instanceID As Integer, ByVal TableID As Integer, ByVal NewColumnCount As Integer) As Integer
            Return NotAvailable(instanceID)
        End Function

        Public Function DebenuPDFLibraryAppendTableRows(ByVal instanceID As Integer, ByVal TableID As Integer, ByVal NewRowCount As Integer) As Integer
            Return NotAvailable(instanceID)
        End Function

        Public Function DebenuPDFLibraryAppendText(ByVal instanceID As Integer, ByVal Text As String) As Integer
            Return NotAvailable(instanceID)
        End Function

        Public Function DebenuPDFLibraryAppendToFile(ByVal instanceID As Integer, ByVal FileName As String) As Integer
            Return NotAvailable(instanceID)
        End Function

        ''' <summary>
        ''' The real function returns the document's content as a string. This stub hands back an
        ''' empty text through StringResult, so a caller that writes the result out gets an empty
        ''' file instead of an error value of 0.
        ''' </summary>
        Public Function DebenuPDFLibraryAppendToString(ByVal instanceID As Integer, ByVal AppendMode As Integer) As IntPtr
            Return StringResult(instanceID, "")
        End Function

        Public Function DebenuPDFLibraryApplyStyle(ByVal instanceID As Integer, ByVal StyleName As String) As Integer
            Return NotAvailable(instanceID)
        End Function

        Public Function DebenuPDFLibraryAttachAnnotToForm(ByVal instanceID As Integer, ByVal Index As Integer) As Integer
            Return NotAvailable(instanceID)
        End Function

        Public Function DebenuPDFLibraryBalanceContentStream(ByVal instanceID As Integer) As Integer
            Return NotAvailable(instanceID)
        End Function

        Public Function DebenuPDFLibraryBalancePageTree(ByVal instanceID As Integer, ByVal Options As Integer) As Integer
            Return NotAvailable(instanceID)
        End Function

        Public Function DebenuPDFLibraryBeginPageUpdate(ByVal instanceID As Integer) As Integer
            Return NotAvailable(instanceID)
        End Function

        Public Function DebenuPDFLibraryCapturePage(ByVal instanceID As Integer, ByVal Page As Integer) As Integer
            Return NotAvailable(instanceID)
        End Function

        Public Function DebenuPDFLibraryCapturePageEx(ByVal instanceID As Integer, ByVal Page As Integer, ByVal Options As Integer) As Integer
            Return NotAvailable(instanceID)
        End Function

        Public Function DebenuPDFLibraryCharWidth(ByVal instanceID As Integer, ByVal CharCode As Integer) As Integer
            Return NotAvailable(instanceID)
        End Function

        Public Function DebenuPDFLibraryCheckFileCompliance(ByVal instanceID As Integer, ByVal InputFileName As String, ByVal Password As String, ByVal ComplianceTest As Integer, ByVal Options As Integer) As Integer
            Return NotAvailable(instanceID)
        End Function

        Public Function DebenuPDFLibraryCheckObjects(ByVal instanceID As Integer) As Integer
            Return NotAvailable(instanceID)
        End Function

        Public Function DebenuPDFLibraryCheckPageAnnots(ByVal instanceID As Integer) As Integer
            Return NotAvailable(instanceID)
        End Function

        Public Function DebenuPDFLibraryCheckPassword(ByVal instanceID As Integer, ByVal Password As String) As Integer
            Return NotAvailable(instanceID)
        End Function

        Public Function DebenuPDFLibraryClearFileList(ByVal instanceID As Integer, ByVal ListName As String) As Integer
            Return NotAvailable(instanceID)
        End Function

        Public Function DebenuPDFLibraryClearImage(ByVal instanceID As Integer, ByVal ImageID As Integer) As Integer
            Return NotAvailable(instanceID)
        End Function

        Public Function DebenuPDFLibraryClearPageLabels(ByVal instanceID As Integer) As Integer
            Return NotAvailable(instanceID)
        End Function

        Public Function DebenuPDFLibraryClearTextFormatting(ByVal instanceID As Integer) As Integer
            Return NotAvailable(instanceID)
        End Function

        Public Function DebenuPDFLibraryCloneOutlineAction(ByVal instanceID As Integer, ByVal OutlineID As Integer) As Integer
            Return NotAvailable(instanceID)
        End Function

        Public Function DebenuPDFLibraryClonePages(ByVal instanceID As Integer, ByVal StartPage As Integer, ByVal EndPage As Integer, ByVal RepeatCount As Integer) As Integer
            Return NotAvailable(instanceID)
        End Function

        Public Function DebenuPDFLibraryCloseOutline(ByVal instanceID As Integer, ByVal OutlineID As Integer) As Integer
            Return NotAvailable(instanceID)
        End Function

        Public Function DebenuPDFLibraryClosePath(ByVal instanceID As Integer) As Integer
            Return NotAvailable(instanceID)
        End Function

        Public Function DebenuPDFLibraryCompareOutlines(ByVal instanceID As Integer, ByVal FirstOutlineID As Integer, ByVal SecondOutlineID As Integer) As Integer
            Return NotAvailable(instanceID)
        End Function

        Public Function DebenuPDFLibraryCompressContent(ByVal instanceID As Integer) As Integer
            Return NotAvailable(instanceID)
        End Function

        Public Function DebenuPDFLibraryCompressFonts(ByVal instanceID As Integer, ByVal Compress As Integer) As Integer
            Return NotAvailable(instanceID)
        End Function

        Public Function DebenuPDFLibraryCompressImages(ByVal instanceID As Integer, ByVal Compress As Integer) As Integer
            Return NotAvailable(instanceID)
        End Function

        Public Function DebenuPDFLibraryCompressPage(ByVal instanceID As Integer) As Integer
            Return NotAvailable(instanceID)
        End Function

        Public Function DebenuPDFLibraryContentStreamCount(ByVal instanceID As Integer) As Integer
            Return NotAvailable(instanceID)
        End Function

        Public Function DebenuPDFLibraryContentStreamSafe(ByVal instanceID As Integer) As Integer
            Return NotAvailable(instanceID)
        End Function

        Public Function DebenuPDFLibraryCopyPageRanges(ByVal instanceID As Integer, ByVal DocumentID As Integer, ByVal RangeList As String) As Integer
            Return NotAvailable(instanceID)
        End Function

        Public Function DebenuPDFLibraryCopyPageRangesEx(ByVal instanceID As Integer, ByVal DocumentID As Integer, ByVal RangeList As String, ByVal Options As Integer) As Integer
            Return NotAvailable(instanceID)
        End Function

        Public Function DebenuPDFLibraryCreateNewObject(ByVal instanceID As Integer) As Integer
            Return NotAvailable(instanceID)
        End Function

        Public Function DebenuPDFLibraryGetFormFieldCaption(ByVal instanceID As Integer, ByVal Index As Integer) As IntPtr
            Return StringResult(instanceID, "")
        End Function

        Public Function DebenuPDFLibraryGetFormFieldCaptionEx(ByVal instanceID As Integer, ByVal Index As Integer, ByVal StringType As Integer) As IntPtr
            Return StringResult(instanceID, "")
        End Function

        Public Function DebenuPDFLibraryGetFormFieldCheckStyle(ByVal instanceID As Integer, ByVal Index As Integer) As Integer
            Return NotAvailable(instanceID)
        End Function

        Public Function DebenuPDFLibraryGetFormFieldChildTitle(ByVal instanceID As Integer, ByVal Index As Integer) As IntPtr
            Return StringResult(instanceID, "")
        End Function

        Public Function DebenuPDFLibraryGetFormFieldChoiceType(ByVal instanceID As Integer, ByVal Index As Integer) As Integer
            Return NotAvailable(instanceID)
        End Function

        Public Function DebenuPDFLibraryGetFormFieldColor(ByVal instanceID As Integer, ByVal Index As Integer, ByVal ColorComponent As Integer) As Double
            Return NotAvailable(instanceID)
        End Function

        Public Function DebenuPDFLibraryGetFormFieldComb(ByVal instanceID As Integer, ByVal Index As Integer) As Integer
            Return NotAvailable(instanceID)
        End Function

        Public Function DebenuPDFLibraryGetFormFieldDefaultValue(ByVal instanceID As Integer, ByVal Index As Integer) As IntPtr
            Return StringResult(instanceID, "")
        End Function

        Public Function DebenuPDFLibraryGetFormFieldDescription(ByVal instanceID As Integer, ByVal Index As Integer) As IntPtr
            Return StringResult(instanceID, "")
        End Function

        Public Function DebenuPDFLibraryGetFormFieldFlags(ByVal instanceID As Integer, ByVal Index As Integer) As Integer
            Return NotAvailable(instanceID)
        End Function

        Public Function DebenuPDFLibraryGetFormFieldFontName(ByVal instanceID As Integer, ByVal Index As Integer) As IntPtr
            Return StringResult(instanceID, "")
        End Function

        Public Function DebenuPDFLibraryGetFormFieldJavaScript(ByVal instanceID As Integer, ByVal Index As Integer, ByVal ActionType As String) As IntPtr
            Return StringResult(instanceID, "")
        End Function

        Public Function DebenuPDFLibraryGetFormFieldKidCount(ByVal instanceID As Integer, ByVal Index As Integer) As Integer
            Return NotAvailable(instanceID)
        End Function

        Public Function DebenuPDFLibraryGetFormFieldKidTempIndex(ByVal instanceID As Integer, ByVal Index As Integer, ByVal SubIndex As Integer) As Integer
            Return NotAvailable(instanceID)
        End Function

        Public Function DebenuPDFLibraryGetFormFieldMaxLen(ByVal instanceID As Integer, ByVal Index As Integer) As Integer
            Return NotAvailable(instanceID)
        End Function

        Public Function DebenuPDFLibraryGetFormFieldNoExport(ByVal instanceID As Integer, ByVal Index As Integer) As Integer
            Return NotAvailable(instanceID)
        End Function

        Public Function DebenuPDFLibraryGetFormFieldPage(ByVal instanceID As Integer, ByVal Index As Integer) As Integer
            Return NotAvailable(instanceID)
        End Function

        Public Function DebenuPDFLibraryGetFormFieldPrintable(ByVal instanceID As Integer, ByVal Index As Integer) As Integer
            Return NotAvailable(instanceID)
        End Function

        Public Function DebenuPDFLibraryGetFormFieldReadOnly(ByVal instanceID As Integer, ByVal Index As Integer) As Integer
            Return NotAvailable(instanceID)
        End Function

        Public Function DebenuPDFLibraryGetFormFieldRequired(ByVal instanceID As Integer, ByVal Index As Integer) As Integer
            Return NotAvailable(instanceID)
        End Function

        Public Function DebenuPDFLibraryGetFormFieldRichTextString(ByVal instanceID As Integer, ByVal Index As Integer, ByVal Key As String) As IntPtr
            Return StringResult(instanceID, "")
        End Function

        Public Function DebenuPDFLibraryGetFormFieldRotation(ByVal instanceID As Integer, ByVal Index As Integer) As Integer
            Return NotAvailable(instanceID)
        End Function

        Public Function DebenuPDFLibraryGetFormFieldSubCount(ByVal instanceID As Integer, ByVal Index As Integer) As Integer
            Return NotAvailable(instanceID)
        End Function

        Public Function DebenuPDFLibraryGetFormFieldSubDisplayName(ByVal instanceID As Integer, ByVal Index As Integer, ByVal SubIndex As Integer) As IntPtr
            Return StringResult(instanceID, "")
        End Function

        Public Function DebenuPDFLibraryGetFormFieldSubName(ByVal instanceID As Integer, ByVal Index As Integer, ByVal SubIndex As Integer) As IntPtr
            Return StringResult(instanceID, "")
        End Function

        Public Function DebenuPDFLibraryGetFormFieldSubmitActionString(ByVal instanceID As Integer, ByVal Index As Integer, ByVal ActionType As String) As IntPtr
            Return StringResult(instanceID, "")
        End Function

        Public Function DebenuPDFLibraryGetFormFieldTabOrder(ByVal instanceID As Integer, ByVal Index As Integer) As Integer
            Return NotAvailable(instanceID)
        End Function

        Public Function DebenuPDFLibraryGetFormFieldTabOrderEx(ByVal instanceID As Integer, ByVal Index As Integer, ByVal Options As Integer) As Integer
            Return NotAvailable(instanceID)
        End Function

        Public Function DebenuPDFLibraryGetFormFieldTextFlags(ByVal instanceID As Integer, ByVal Index As Integer, ByVal ValueKey As Integer) As Integer
            Return NotAvailable(instanceID)
        End Function

        Public Function DebenuPDFLibraryGetFormFieldTextSize(ByVal instanceID As Integer, ByVal Index As Integer) As Double
            Return NotAvailable(instanceID)
        End Function

        Public Function DebenuPDFLibraryGetFormFieldType(ByVal instanceID As Integer, ByVal Index As Integer) As Integer
            Return NotAvailable(instanceID)
        End Function

        Public Function DebenuPDFLibraryGetFormFieldValueByTitle(ByVal instanceID As Integer, ByVal Title As String) As IntPtr
            Return StringResult(instanceID, "")
        End Function

        Public Function DebenuPDFLibraryGetFormFieldVisible(ByVal instanceID As Integer, ByVal Index As Integer) As Integer
            Return NotAvailable(instanceID)
        End Function

        Public Function DebenuPDFLibraryGetFormFieldWebLink(ByVal instanceID As Integer, ByVal Index As Integer, ByVal ActionType As String) As IntPtr
            Return StringResult(instanceID, "")
        End Function

        Public Function DebenuPDFLibraryGetFormFontCount(ByVal instanceID As Integer) As Integer
            Return NotAvailable(instanceID)
        End Function

        Public Function DebenuPDFLibraryGetFormFontName(ByVal instanceID As Integer, ByVal FontIndex As Integer) As IntPtr
            Return StringResult(instanceID, "")
        End Function

        Public Function DebenuPDFLibraryGetGlobalJavaScript(ByVal instanceID As Integer, ByVal PackageName As String) As IntPtr
            Return StringResult(instanceID, "")
        End Function

        Public Function DebenuPDFLibraryGetGlobalMeasurementUnits(ByVal instanceID As Integer) As Integer
            Return NotAvailable(instanceID)
        End Function

        Public Function DebenuPDFLibraryGetGlobalOrigin(ByVal instanceID As Integer) As Integer
            Return NotAvailable(instanceID)
        End Function

        Public Function DebenuPDFLibraryGetGlobalScale(ByVal instanceID As Integer) As Double
            Return NotAvailable(instanceID)
        End Function

        Public Function DebenuPDFLibraryGetHTMLTextHeight(ByVal instanceID As Integer, ByVal Width As Double, ByVal HTMLText As String) As Double
            Return NotAvailable(instanceID)
        End Function

        Public Function DebenuPDFLibraryGetHTMLTextLineCount(ByVal instanceID As Integer, ByVal Width As Double, ByVal HTMLText As String) As Integer
            Return NotAvailable(instanceID)
        End Function

        Public Function DebenuPDFLibraryGetHTMLTextWidth(ByVal instanceID As Integer, ByVal MaxWidth As Double, ByVal HTMLText As String) As Double
            Return NotAvailable(instanceID)
        End Function

        Public Function DebenuPDFLibraryGetImageID(ByVal instanceID As Integer, ByVal Index As Integer) As Integer
            Return NotAvailable(instanceID)
        End Function

        Public Function DebenuPDFLibraryGetImageListCount(ByVal instanceID As Integer, ByVal ImageListID As Integer) As Integer
            Return NotAvailable(instanceID)
        End Function

        Public Function DebenuPDFLibraryGetImageListItemDataToString(ByVal instanceID As Integer, ByVal ImageListID As Integer, ByVal ImageIndex As Integer, ByVal Options As Integer) As IntPtr
            Return StringResult(instanceID, "")
        End Function

        Public Function DebenuPDFLibraryGetImageListItemDblProperty(ByVal instanceID As Integer, ByVal ImageListID As Integer, ByVal ImageIndex As Integer, ByVal PropertyID As Integer) As Double
            Return NotAvailable(instanceID)
        End Function

        Public Function DebenuPDFLibraryGetImageListItemFormatDesc(ByVal instanceID As Integer, ByVal ImageListID As Integer, ByVal ImageIndex As Integer, ByVal Options As Integer) As IntPtr
            Return StringResult(instanceID, "")
        End Function

        Public Function DebenuPDFLibraryGetImageListItemIntProperty(ByVal instanceID As Integer, ByVal ImageListID As Integer, ByVal ImageIndex As Integer, ByVal PropertyID As Integer) As Integer
            Return NotAvailable(instanceID)
        End Function

        Public Function DebenuPDFLibraryGetImageMeasureDict(ByVal instanceID As Integer) As Integer
            Return NotAvailable(instanceID)
        End Function

        Public Function DebenuPDFLibraryGetImagePageCount(ByVal instanceID As Integer, ByVal FileName As String) As Integer
            Return NotAvailable(instanceID)
        End Function

        Public Function DebenuPDFLibraryGetImagePageCountFromString(ByVal instanceID As Integer, ByVal TempBufferID As IntPtr) As Integer
            Return NotAvailable(instanceID)
        End Function

        Public Function DebenuPDFLibraryGetImagePtDataDict(ByVal instanceID As Integer) As Integer
            Return NotAvailable(instanceID)
        End Function

        Public Function DebenuPDFLibraryGetInformation(ByVal instanceID As Integer, ByVal Key As Integer) As IntPtr
            Return StringResult(instanceID, "")
        End Function

        Public Function DebenuPDFLibraryGetInstalledFontsByCharset(ByVal instanceID As Integer, ByVal CharsetIndex As Integer, ByVal Options As Integer) As IntPtr
            Return StringResult(instanceID, "")
        End Function

        Public Function DebenuPDFLibraryGetInstalledFontsByCodePage(ByVal instanceID As Integer, ByVal CodePage As Integer, ByVal Options As Integer) As IntPtr
            Return StringResult(instanceID, "")
        End Function

        Public Function DebenuPDFLibraryGetKerning(ByVal instanceID As Integer, ByVal CharPair As String) As Integer
            Return NotAvailable(instanceID)
        End Function

        Public Function DebenuPDFLibraryGetLatestPrinterNames(ByVal instanceID As Integer) As IntPtr
            Return StringResult(instanceID, "")
        End Function

        Public Function DebenuPDFLibraryGetMaxObjectNumber(ByVal instanceID As Integer) As Integer
            Return NotAvailable(instanceID)
        End Function

        Public Function DebenuPDFLibraryGetMeasureDictBoundsCount(ByVal instanceID As Integer, ByVal MeasureDictID As Integer) As Integer
            Return NotAvailable(instanceID)
        End Function

        Public Function DebenuPDFLibraryGetMeasureDictBoundsItem(ByVal instanceID As Integer, ByVal MeasureDictID As Integer, ByVal ItemIndex As Integer) As Double
            Return NotAvailable(instanceID)
        End Function

        Public Function DebenuPDFLibraryGetMeasureDictCoordinateSystem(ByVal instanceID As Integer, ByVal MeasureDictID As Integer) As Integer
            Return NotAvailable(instanceID)
        End Function

        Public Function DebenuPDFLibraryGetMeasureDictDCSDict(ByVal instanceID As Integer, ByVal MeasureDictID As Integer) As Integer
            Return NotAvailable(instanceID)
        End Function

        Public Function DebenuPDFLibraryGetMeasureDictGCSDict(ByVal instanceID As Integer, ByVal MeasureDictID As Integer) As Integer
            Return NotAvailable(instanceID)
        End Function

        Public Function DebenuPDFLibraryGetMeasureDictGPTSCount(ByVal instanceID As Integer, ByVal MeasureDictID As Integer) As Integer
            Return NotAvailable(instanceID)
        End Function

        Public Function DebenuPDFLibraryGetMeasureDictGPTSItem(ByVal instanceID As Integer, ByVal MeasureDictID As Integer, ByVal ItemIndex As Integer) As Double
            Return NotAvailable(instanceID)
        End Function

        Public Function DebenuPDFLibraryGetMeasureDictLPTSCount(ByVal instanceID As Integer, ByVal MeasureDictID As Integer) As Integer
            Return NotAvailable(instanceID)
        End Function

        Public Function DebenuPDFLibraryGetMeasureDictLPTSItem(ByVal instanceID As Integer, ByVal MeasureDictID As Integer, ByVal ItemIndex As Integer) As Double
            Return NotAvailable(instanceID)
        End Function

        Public Function DebenuPDFLibraryGetMeasureDictPDU(ByVal instanceID As Integer, ByVal MeasureDictID As Integer, ByVal UnitIndex As Integer) As Integer
            Return NotAvailable(instanceID)
        End Function

        Public Function DebenuPDFLibraryGetMeasurementUnits(ByVal instanceID As Integer) As Integer
            Return NotAvailable(instanceID)
        End Function

        Public Function DebenuPDFLibraryGetNamedDestination(ByVal instanceID As Integer, ByVal DestName As String) As Integer
            Return NotAvailable(instanceID)
        End Function

        Public Function DebenuPDFLibraryGetNeedAppearances(ByVal instanceID As Integer) As Integer
            Return NotAvailable(instanceID)
        End Function

        Public Function DebenuPDFLibraryGetObjectCount(ByVal instanceID As Integer) As Integer
            Return NotAvailable(instanceID)
        End Function

        Public Function DebenuPDFLibraryGetObjectDecodeError(ByVal instanceID As Integer, ByVal ObjectNumber As Integer) As Integer
            Return NotAvailable(instanceID)
        End Function

        Public Function DebenuPDFLibraryGetObjectToString(ByVal instanceID As Integer, ByVal ObjectNumber As Integer) As IntPtr
            Return StringResult(instanceID, "")
        End Function

        Public Function DebenuPDFLibraryGetOpenActionDestination(ByVal instanceID As Integer) As Integer
            Return NotAvailable(instanceID)
        End Function

        Public Function DebenuPDFLibraryGetOpenActionJavaScript(ByVal instanceID As Integer) As IntPtr
            Return StringResult(instanceID, "")
        End Function

        Public Function DebenuPDFLibraryGetOptionalContentConfigCount(ByVal instanceID As Integer) As Integer
            Return NotAvailable(instanceID)
        End Function

        Public Function DebenuPDFLibraryGetOptionalContentConfigLocked(ByVal instanceID As Integer, ByVal OptionalContentConfigID As Integer, ByVal OptionalContentGroupID As Integer) As Integer
            Return NotAvailable(instanceID)
        End Function

        Public Function DebenuPDFLibraryGetOptionalContentConfigOrderCount(ByVal instanceID As Integer, ByVal OptionalContentConfigID As Integer) As Integer
            Return NotAvailable(instanceID)
        End Function

        Public Function DebenuPDFLibraryGetOptionalContentConfigOrderItemID(ByVal instanceID As Integer, ByVal OptionalContentConfigID As Integer, ByVal ItemIndex As Integer) As Integer
            Return NotAvailable(instanceID)
        End Function

        Public Function DebenuPDFLibraryGetOptionalContentConfigOrderItemLabel(ByVal instanceID As Integer, ByVal OptionalContentConfigID As Integer, ByVal ItemIndex As Integer) As IntPtr
            Return StringResult(instanceID, "")
        End Function

        Public Function DebenuPDFLibraryGetOptionalContentConfigOrderItemLevel(ByVal instanceID As Integer, ByVal OptionalContentConfigID As Integer, ByVal ItemIndex As Integer) As Integer
            Return NotAvailable(instanceID)
        End Function

        Public Function DebenuPDFLibraryGetOptionalContentConfigOrderItemType(ByVal instanceID As Integer, ByVal OptionalContentConfigID As Integer, ByVal ItemIndex As Integer) As Integer
            Return NotAvailable(instanceID)
        End Function

        Public Function DebenuPDFLibraryGetOptionalContentConfigState(ByVal instanceID As Integer, ByVal OptionalContentConfigID As Integer, ByVal OptionalContentGroupID As Integer) As Integer
            Return NotAvailable(instanceID)
        End Function

        Public Function DebenuPDFLibraryGetOptionalContentGroupID(ByVal instanceID As Integer, ByVal Index As Integer) As Integer
            Return NotAvailable(instanceID)
        End Function

        Public Function DebenuPDFLibraryGetOptionalContentGroupName(ByVal instanceID As Integer, ByVal OptionalContentGroupID As Integer) As IntPtr
            Return StringResult(instanceID, "")
        End Function

        Public Function DebenuPDFLibraryGetOptionalContentGroupPrintable(ByVal instanceID As Integer, ByVal OptionalContentGroupID As Integer) As Integer
            Return NotAvailable(instanceID)
        End Function

        Public Function DebenuPDFLibraryGetOptionalContentGroupVisible(ByVal instanceID As Integer, ByVal OptionalContentGroupID As Integer) As Integer
            Return NotAvailable(instanceID)
        End Function

        Public Function DebenuPDFLibraryGetOrigin(ByVal instanceID As Integer) As Integer
            Return NotAvailable(instanceID)
        End Function

        Public Function DebenuPDFLibraryGetOutlineActionID(ByVal instanceID As Integer, ByVal OutlineID As Integer) As Integer
            Return NotAvailable(instanceID)
        End Function

        Public Function DebenuPDFLibraryGetOutlineColor(ByVal instanceID As Integer, ByVal OutlineID As Integer, ByVal ColorComponent As Integer) As Double
            Return NotAvailable(instanceID)
        End Function

        Public Function DebenuPDFLibraryGetOutlineDest(ByVal instanceID As Integer, ByVal OutlineID As Integer) As Integer
            Return NotAvailable(instanceID)
        End Function

        Public Function DebenuPDFLibraryGetOutlineJavaScript(ByVal instanceID As Integer, ByVal OutlineID As Integer) As IntPtr
            Return StringResult(instanceID, "")
        End Function

        Public Function DebenuPDFLibraryGetOutlineObjectNumber(ByVal instanceID As Integer, ByVal OutlineID As Integer) As Integer
            Return NotAvailable(instanceID)
        End Function

        Public Function DebenuPDFLibraryGetOutlineOpenFile(ByVal instanceID As Integer, ByVal OutlineID As Integer) As IntPtr
            Return StringResult(instanceID, "")
        End Function

        Public Function DebenuPDFLibraryGetOutlineStyle(ByVal instanceID As Integer, ByVal OutlineID As Integer) As Integer
            Return NotAvailable(instanceID)
        End Function

        Public Function DebenuPDFLibraryGetOutlineWebLink(ByVal instanceID As Integer, ByVal OutlineID As Integer) As IntPtr
            Return StringResult(instanceID, "")
        End Function

        Public Function DebenuPDFLibraryGetPDF417SymbolHeight(ByVal instanceID As Integer, ByVal Text As String, ByVal Options As Integer, ByVal FixedColumns As Integer, ByVal FixedRows As Integer, ByVal ErrorLevel As Integer, ByVal ModuleSize As Double, ByVal HeightWidthRatio As Double) As Double
            Return NotAvailable(instanceID)
        End Function

        Public Function DebenuPDFLibraryGetPDF417SymbolWidth(ByVal instanceID As Integer, ByVal Text As String, ByVal Options As Integer, ByVal FixedColumns As Integer, ByVal FixedRows As Integer, ByVal ErrorLevel As Integer, ByVal ModuleSize As Double, ByVal HeightWidthRatio As Double) As Double
            Return NotAvailable(instanceID)
        End Function

        Public Function DebenuPDFLibraryGetPageBox(ByVal instanceID As Integer, ByVal BoxType As Integer, ByVal Dimension As Integer) As Double
            Return NotAvailable(instanceID)
        End Function

        Public Function DebenuPDFLibraryGetPageColorSpaces(ByVal instanceID As Integer, ByVal Options As Integer) As IntPtr
            Return StringResult(instanceID, "")
        End Function

        Public Function DebenuPDFLibraryGetPageContentToString(ByVal instanceID As Integer) As IntPtr
            Return StringResult(instanceID, "")
        End Function

        Public Function DebenuPDFLibraryGetPageImageList(ByVal instanceID As Integer, ByVal Options As Integer) As Integer
            Return NotAvailable(instanceID)
        End Function

        Public Function DebenuPDFLibraryGetPageJavaScript(ByVal instanceID As Integer, ByVal ActionType As String) As IntPtr
            Return StringResult(instanceID, "")
        End Function

        Public Function DebenuPDFLibraryGetPageLGIDictContent(ByVal instanceID As Integer, ByVal DictIndex As Integer) As IntPtr
            Return StringResult(instanceID, "")
        End Function

        Public Function DebenuPDFLibraryGetPageLGIDictCount(ByVal instanceID As Integer) As Integer
            Return NotAvailable(instanceID)
        End Function

        Public Function DebenuPDFLibraryGetPageLabel(ByVal instanceID As Integer, ByVal Page As Integer) As IntPtr
            Return StringResult(instanceID, "")
        End Function

        Public Function DebenuPDFLibraryGetPageLayout(ByVal instanceID As Integer) As Integer
            Return NotAvailable(instanceID)
        End Function

        Public Function DebenuPDFLibraryGetPageMetricsToString(ByVal instanceID As Integer, ByVal StartPage As Integer, ByVal EndPage As Integer, ByVal Options As Integer) As IntPtr
            Return StringResult(instanceID, "")
        End Function

        Public Function DebenuPDFLibraryGetPageMode(ByVal instanceID As Integer) As Integer
            Return NotAvailable(instanceID)
        End Function

        ''' <summary>
        ''' The real function returns the text extracted from the selected page. Here the result is
        ''' always empty, so every page reads as blank rather than failing.
        ''' </summary>
        Public Function DebenuPDFLibraryGetPageText(ByVal instanceID As Integer, ByVal ExtractOptions As Integer) As IntPtr
            Return StringResult(instanceID, "")
        End Function

        Public Function DebenuPDFLibraryGetPageUserUnit(ByVal instanceID As Integer) As Double
            Return NotAvailable(instanceID)
        End Function

        Public Function DebenuPDFLibraryGetPageViewPortCount(ByVal instanceID As Integer) As Integer
            Return NotAvailable(instanceID)
        End Function

        Public Function DebenuPDFLibraryGetPageViewPortID(ByVal instanceID As Integer, ByVal Index As Integer) As Integer
            Return NotAvailable(instanceID)
        End Function

        Public Function DebenuPDFLibraryGetParentOutline(ByVal instanceID As Integer, ByVal OutlineID As Integer) As Integer
            Return NotAvailable(instanceID)
        End Function

        Public Function DebenuPDFLibraryGetPrevOutline(ByVal instanceID As Integer, ByVal OutlineID As Integer) As Integer
            Return NotAvailable(instanceID)
        End Function

        Public Function DebenuPDFLibraryGetPrintPreviewBitmapToString(ByVal instanceID As Integer, ByVal PrinterName As String, ByVal PreviewPage As Integer, ByVal PrintOptions As Integer, ByVal MaxDimension As Integer, ByVal PreviewOptions As Integer) As IntPtr
            Return StringResult(instanceID, "")
        End Function

        Public Function DebenuPDFLibraryGetPrinterBins(ByVal instanceID As Integer, ByVal PrinterName As String) As IntPtr
            Return StringResult(instanceID, "")
        End Function

        Public Function DebenuPDFLibraryGetPrinterDevModeToString(ByVal instanceID As Integer, ByVal PrinterName As String) As IntPtr
            Return StringResult(instanceID, "")
        End Function

        Public Function DebenuPDFLibraryGetPrinterMediaTypes(ByVal instanceID As Integer, ByVal PrinterName As String) As IntPtr
            Return StringResult(instanceID, "")
        End Function

        Public Function DebenuPDFLibraryGetPrinterNames(ByVal instanceID As Integer) As IntPtr
            Return StringResult(instanceID, "")
        End Function

        Public Function DebenuPDFLibraryGetRenderScale(ByVal instanceID As Integer) As Double
            Return NotAvailable(instanceID)
        End Function

        Public Function DebenuPDFLibraryGetScale(ByVal instanceID As Integer) As Double
            Return NotAvailable(instanceID)
        End Function

        Public Function DebenuPDFLibraryGetSignProcessByteRange(ByVal instanceID As Integer, ByVal SignProcessID As Integer, ByVal ArrayPosition As Integer) As Integer
            Return NotAvailable(instanceID)
        End Function

        Public Function DebenuPDFLibraryGetSignProcessResult(ByVal instanceID As Integer, ByVal SignProcessID As Integer) As Integer
            Return NotAvailable(instanceID)
        End Function

        Public Function DebenuPDFLibraryGetStringListCount(ByVal instanceID As Integer, ByVal StringListID As Integer) As Integer
            Return NotAvailable(instanceID)
        End Function

        Public Function DebenuPDFLibraryGetStringListItem(ByVal instanceID As Integer, ByVal StringListID As Integer, ByVal ItemIndex As Integer) As IntPtr
            Return StringResult(instanceID, "")
        End Function

        Public Function DebenuPDFLibraryGetTabOrderMode(ByVal instanceID As Integer) As IntPtr
            Return StringResult(instanceID, "")
        End Function

        Public Function DebenuPDFLibraryGetTableCellDblProperty(ByVal instanceID As Integer, ByVal TableID As Integer, ByVal RowNumber As Integer, ByVal ColumnNumber As Integer, ByVal Tag As Integer) As Double
            Return NotAvailable(instanceID)
        End Function

        Public Function DebenuPDFLibraryGetTableCellIntProperty(ByVal instanceID As Integer, ByVal TableID As Integer, ByVal RowNumber As Integer, ByVal ColumnNumber As Integer, ByVal Tag As Integer) As Integer
            Return NotAvailable(instanceID)
        End Function

        Public Function DebenuPDFLibraryGetTableCellStrProperty(ByVal instanceID As Integer, ByVal TableID As Integer, ByVal RowNumber As Integer, ByVal ColumnNumber As Integer, ByVal Tag As Integer) As IntPtr
            Return StringResult(instanceID, "")
        End Function

        Public Function DebenuPDFLibraryGetTableColumnCount(ByVal instanceID As Integer, ByVal TableID As Integer) As Integer
            Return NotAvailable(instanceID)
        End Function

        Public Function DebenuPDFLibraryGetTableLastDrawnRow(ByVal instanceID As Integer, ByVal TableID As Integer) As Integer
            Return NotAvailable(instanceID)
        End Function

        Public Function DebenuPDFLibraryGetTableRowCount(ByVal instanceID As Integer, ByVal TableID As Integer) As Integer
            Return NotAvailable(instanceID)
        End Function

        Public Function DebenuPDFLibraryGetTempPath(ByVal instanceID As Integer) As IntPtr
            Return StringResult(instanceID, "")
        End Function

        Public Function DebenuPDFLibraryGetTextAscent(ByVal instanceID As Integer) As Double
            Return NotAvailable(instanceID)
        End Function

        Public Function DebenuPDFLibraryGetTextBlockAsString(ByVal instanceID As Integer, ByVal TextBlockListID As Integer, ByVal Index As Integer) As IntPtr
            Return StringResult(instanceID, "")
        End Function

        Public Function DebenuPDFLibraryGetTextBlockBound(ByVal instanceID As Integer, ByVal TextBlockListID As Integer, ByVal Index As Integer, ByVal BoundIndex As Integer) As Double
            Return NotAvailable(instanceID)
        End Function

        Public Function DebenuPDFLibraryGetTextBlockCharWidth(ByVal instanceID As Integer, ByVal TextBlockListID As Integer, ByVal Index As Integer, ByVal CharIndex As Integer) As Double
            Return NotAvailable(instanceID)
        End Function

        Public Function DebenuPDFLibraryGetTextBlockColor(ByVal instanceID As Integer, ByVal TextBlockListID As Integer, ByVal Index As Integer, ByVal ColorComponent As Integer) As Double
            Return NotAvailable(instanceID)
        End Function

        Public Function DebenuPDFLibraryGetTextBlockColorType(ByVal instanceID As Integer, ByVal TextBlockListID As Integer, ByVal Index As Integer) As Integer
            Return NotAvailable(instanceID)
        End Function

        Public Function DebenuPDFLibraryGetTextBlockCount(ByVal instanceID As Integer, ByVal TextBlockListID As Integer) As Integer
            Return NotAvailable(instanceID)
        End Function

        Public Function DebenuPDFLibraryGetTextBlockFontName(ByVal instanceID As Integer, ByVal TextBlockListID As Integer, ByVal Index As Integer) As IntPtr
            Return StringResult(instanceID, "")
        End Function

        Public Function DebenuPDFLibraryGetTextBlockFontSize(ByVal instanceID As Integer, ByVal TextBlockListID As Integer, ByVal Index As Integer) As Double
            Return NotAvailable(instanceID)
        End Function

        Public Function DebenuPDFLibraryGetTextBlockText(ByVal instanceID As Integer, ByVal TextBlockListID As Integer, ByVal Index As Integer) As IntPtr
            Return StringResult(instanceID, "")
        End Function

        Public Function DebenuPDFLibraryGetTextBound(ByVal instanceID As Integer, ByVal Edge As Integer) As Double
            Return NotAvailable(instanceID)
        End Function

        Public Function DebenuPDFLibraryGetTextDescent(ByVal instanceID As Integer) As Double
            Return NotAvailable(instanceID)
        End Function

        Public Function DebenuPDFLibraryGetTextHeight(ByVal instanceID As Integer) As Double
            Return NotAvailable(instanceID)
        End Function

        Public Function DebenuPDFLibraryGetTextSize(ByVal instanceID As Integer) As Double
            Return NotAvailable(instanceID)
        End Function

        ''' <summary>
        ''' The real function measures the text in the current font and size. Here the Integer 0
        ''' from NotAvailable widens to 0.0 whatever the text is, so widths computed from it are
        ''' always zero.
        ''' </summary>
        Public Function DebenuPDFLibraryGetTextWidth(ByVal instanceID As Integer, ByVal Text As String) As Double
            Return NotAvailable(instanceID)
        End Function

        Public Function DebenuPDFLibraryGetUnicodeCharactersFromEncoding(ByVal instanceID As Integer, ByVal Encoding As Integer) As IntPtr
            Return StringResult(instanceID, "")
        End Function

        Public Function DebenuPDFLibraryGetViewPortBBox(ByVal instanceID As Integer, ByVal ViewPortID As Integer, ByVal Dimension As Integer) As Double
            Return NotAvailable(instanceID)
        End Function

        Public Function DebenuPDFLibraryGetViewPortMeasureDict(ByVal instanceID As Integer, ByVal ViewPortID As Integer) As Integer
            Return NotAvailable(instanceID)
        End Function

        Public Function DebenuPDFLibraryGetViewPortName(ByVal instanceID As Integer, ByVal ViewPortID As Integer) As IntPtr
            Return StringResult(instanceID, "")
        End Function

        Public Function DebenuPDFLibraryGetViewPortPtDataDict(ByVal instanceID As Integer, ByVal ViewPortID As Integer) As Integer
            Return NotAvailable(instanceID)
        End Function

        Public Function DebenuPDFLibraryGetViewerPreferences(ByVal instanceID As Integer, ByVal iOption As Integer) As Integer
            Return NotAvailable(instanceID)
        End Function

        Public Function DebenuPDFLibraryGetWrappedText(ByVal instanceID As Integer, ByVal Width As Double, ByVal Delimiter As String, ByVal Text As String) As IntPtr
            Return StringResult(instanceID, "")
        End Function

        Public Function DebenuPDFLibraryGetWrappedTextBreakString(ByVal instanceID As Integer, ByVal Width As Double, ByVal Delimiter As String, ByVal Text As String) As IntPtr
            Return StringResult(instanceID, "")
        End Function

        Public Function DebenuPDFLibraryGetWrappedTextHeight(ByVal instanceID As Integer, ByVal Width As Double, ByVal Text As String) As Double
            Return NotAvailable(instanceID)
        End Function

        Public Function DebenuPDFLibraryGetWrappedTextLineCount(ByVal instanceID As Integer, ByVal Width As Double, ByVal Text As String) As Integer
            Return NotAvailable(instanceID)
        End Function

        Public Function DebenuPDFLibraryGetXFAFormFieldCount(ByVal instanceID As Integer) As Integer
            Return NotAvailable(instanceID)
        End Function

        Public Function DebenuPDFLibraryGetXFAFormFieldName(ByVal instanceID As Integer, ByVal Index As Integer) As IntPtr
            Return StringResult(instanceID, "")
        End Function

        Public Function DebenuPDFLibraryGetXFAFormFieldNames(ByVal instanceID As Integer, ByVal Delimiter As String) As IntPtr
            Return StringResult(instanceID, "")
        End Function

        Public Function DebenuPDFLibraryGetXFAFormFieldValue(ByVal instanceID As Integer, ByVal XFAFieldName As String) As IntPtr
            Return StringResult(instanceID, "")
        End Function

        Public Function DebenuPDFLibraryGetXFAToString(ByVal instanceID As Integer, ByVal Options As Integer) As IntPtr
            Return StringResult(instanceID, "")
        End Function

        Public Function DebenuPDFLibraryGlobalJavaScriptCount(ByVal instanceID As Integer) As Integer
            Return NotAvailable(instanceID)
        End Function

        Public Function DebenuPDFLibraryGlobalJavaScriptPackageName(ByVal instanceID As Integer, ByVal Index As Integer) As IntPtr
            Return StringResult(instanceID, "")
        End Function

        Public Function DebenuPDFLibraryHasFontResources(ByVal instanceID As Integer) As Integer
            Return NotAvailable(instanceID)
        End Function

        Public Function DebenuPDFLibraryHasPageBox(ByVal instanceID As Integer, ByVal BoxType As Integer) As Integer
            Return NotAvailable(instanceID)
        End Function

        Public Function DebenuPDFLibraryHidePage(ByVal instanceID As Integer) As Integer
            Return NotAvailable(instanceID)
        End Function

        Public Function DebenuPDFLibraryImageCount(ByVal instanceID As Integer) As Integer
            Return NotAvailable(instanceID)
        End Function

        Public Function DebenuPDFLibraryImageFillColor(ByVal instanceID As Integer) As Integer
            Return NotAvailable(instanceID)
        End Function

        Public Function DebenuPDFLibraryImageHeight(ByVal instanceID As Integer) As Integer
            Return NotAvailable(instanceID)
        End Function

        Public Function DebenuPDFLibraryImageHorizontalResolution(ByVal instanceID As Integer) As Integer
            Return NotAvailable(instanceID)
        End Function

        Public Function DebenuPDFLibraryImageResolutionUnits(ByVal instanceID As Integer) As Integer
            Return NotAvailable(instanceID)
        End Function

        Public Function DebenuPDFLibraryImageType(ByVal instanceID As Integer) As Integer
            Return NotAvailable(instanceID)
        End Function

        Public Function DebenuPDFLibraryImageVerticalResolution(ByVal instanceID As Integer) As Integer
            Return NotAvailable(instanceID)
        End Function

        Public Function DebenuPDFLibraryImageWidth(ByVal instanceID As Integer) As Integer
            Return NotAvailable(instanceID)
        End Function

        Public Function DebenuPDFLibraryImportEMFFromFile(ByVal instanceID As Integer, ByVal FileName As String, ByVal FontOptions As Integer, ByVal GeneralOptions As Integer) As Integer
            Return NotAvailable(instanceID)
        End Function

        Public Function DebenuPDFLibraryInsertPages(ByVal instanceID As Integer, ByVal StartPage As Integer, ByVal PageCount As Integer) As Integer
            Return NotAvailable(instanceID)
        End Function

        Public Function DebenuPDFLibraryInsertTableColumns(ByVal instanceID As Integer, ByVal TableID As Integer, ByVal Position As Integer, ByVal NewColumnCount As Integer) As Integer
            Return NotAvailable(instanceID)
        End Function

        Public Function DebenuPDFLibraryInsertTableRows(ByVal instanceID As Integer, ByVal TableID As Integer, ByVal Position As Integer, ByVal NewRowCount As Integer) As Integer
            Return NotAvailable(instanceID)
        End Function

        Public Function DebenuPDFLibraryIsAnnotFormField(ByVal instanceID As Integer, ByVal Index As Integer) As Integer
            Return NotAvailable(instanceID)
        End Function

        Public Function DebenuPDFLibraryIsLinearized(ByVal instanceID As Integer) As Integer
            Return NotAvailable(instanceID)
        End Function

        Public Function DebenuPDFLibraryIsTaggedPDF(ByVal instanceID As Integer) As Integer
            Return NotAvailable(instanceID)
        End Function

        Public Function DebenuPDFLibraryLastRenderError(ByVal instanceID As Integer) As IntPtr
            Return StringResult(instanceID, "")
        End Function

        ''' <summary>
        ''' The real function returns the library's version text. This stub always returns an empty
        ''' text, so nothing can be read from the result.
        ''' </summary>
        Public Function DebenuPDFLibraryLibraryVersionEx(ByVal instanceID As Integer) As IntPtr
            Return StringResult(instanceID, "")
        End Function

        Public Function DebenuPDFLibraryLicenseInfo(ByVal instanceID As Integer) As IntPtr
            Return StringResult(instanceID, "")
        End Function

        Public Function DebenuPDFLibraryLoadFromCanvasDC(ByVal instanceID As Integer, ByVal DPI As Double, ByVal Options As Integer) As Integer
            Return NotAvailable(instanceID)
        End Function

        Public Function DebenuPDFLibraryLoadState(ByVal instanceID As Integer) As Integer
            Return NotAvailable(instanceID)
        End Function

        Public Function DebenuPDFLibraryMergeFileList(ByVal instanceID As Integer, ByVal ListName As String, ByVal OutputFileName As String) As Integer
            Return NotAvailable(instanceID)
        End Function

        Public Function DebenuPDFLibraryMergeFileListFast(ByVal instanceID As Integer, ByVal ListName As String, ByVal OutputFileName As String) As Integer
            Return NotAvailable(instanceID)
        End Function

        Public Function DebenuPDFLibraryMergeTableCells(ByVal instanceID As Integer, ByVal TableID As Integer, ByVal FirstRow As Integer, ByVal FirstColumn As Integer, ByVal LastRow As Integer, ByVal LastColumn As Integer) As Integer
            Return NotAvailable(instanceID)
        End Function

        Public Function DebenuPDFLibraryMoveContentStream(ByVal instanceID As Integer, ByVal FromPosition As Integer, ByVal ToPosition As Integer) As Integer
            Return NotAvailable(instanceID)
        End Function

        Public Function DebenuPDFLibraryMoveOutlineAfter(ByVal instanceID As Integer, ByVal OutlineID As Integer, ByVal SiblingID As Integer) As Integer
            Return NotAvailable(instanceID)
        End Function

        Public Function DebenuPDFLibraryMoveOutlineBefore(ByVal instanceID As Integer, ByVal OutlineID As Integer, ByVal SiblingID As Integer) As Integer
            Return NotAvailable(instanceID)
        End Function

        Public Function DebenuPDFLibraryMovePage(ByVal instanceID As Integer, ByVal NewPosition As Integer) As Integer
            Return NotAvailable(instanceID)
        End Function

        Public Function DebenuPDFLibraryMovePath(ByVal instanceID As Integer, ByVal NewX As Double, ByVal NewY As Double) As Integer
            Return NotAvailable(instanceID)
        End Function

        Public Function DebenuPDFLibraryMultiplyScale(ByVal instanceID As Integer, ByVal MultScaleBy As Double) As Integer
            Return NotAvailable(instanceID)
        End Function

        Public Function DebenuPDFLibraryNewCMYKAxialShader(ByVal instanceID As Integer, ByVal ShaderName As String, ByVal StartX As Double, ByVal StartY As Double, ByVal StartCyan As Double, ByVal StartMagenta As Double, ByVal StartYellow As Double, ByVal StartBlack As Double, ByVal EndX As Double, ByVal EndY As Double, ByVal EndCyan As Double, ByVal EndMagenta As Double, ByVal EndYellow As Double, ByVal EndBlack As Double, ByVal Extend As Integer) As Integer
            Return NotAvailable(instanceID)
        End Function

        Public Function DebenuPDFLibraryNewChildFormField(ByVal instanceID As Integer, ByVal Index As Integer, ByVal Title As String, ByVal FieldType As Integer) As Integer
            Return NotAvailable(instanceID)
        End Function

        Public Function DebenuPDFLibraryNewContentStream(ByVal instanceID As Integer) As Integer
            Return NotAvailable(instanceID)
        End Function

        Public Function DebenuPDFLibraryNewCustomPrinter(ByVal instanceID As Integer, ByVal OriginalPrinterName As String) As IntPtr
            Return StringResult(instanceID, "")
        End Function

        Public Function DebenuPDFLibraryNewDestination(ByVal instanceID As Integer, ByVal DestPage As Integer, ByVal Zoom As Integer, ByVal DestType As Integer, ByVal Left As Double, ByVal Top As Double, ByVal Right As Double, ByVal Bottom As Double) As Integer
            Return NotAvailable(instanceID)
        End Function

        Public Function DebenuPDFLibraryNewInternalPrinterObject(ByVal instanceID As Integer, ByVal Options As Integer) As Integer
            Return NotAvailable(instanceID)
        End Function

        Public Function DebenuPDFLibraryNewNamedDestination(ByVal instanceID As Integer, ByVal DestName As String, ByVal DestID As Integer) As Integer
            Return NotAvailable(instanceID)
        End Function

        Public Function DebenuPDFLibraryNewOptionalContentGroup(ByVal instanceID As Integer, ByVal GroupName As String) As Integer
            Return NotAvailable(instanceID)
        End Function

        Public Function DebenuPDFLibraryNewOutline(ByVal instanceID As Integer, ByVal Parent As Integer, ByVal Title As String, ByVal DestPage As Integer, ByVal DestPosition As Double) As Integer
            Return NotAvailable(instanceID)
        End Function

        Public Function DebenuPDFLibraryNewPageFromCanvasDC(ByVal instanceID As Integer, ByVal DPI As Double, ByVal Options As Integer) As Integer
            Return NotAvailable(instanceID)
        End Function

        Public Function DebenuPDFLibraryNewPages(ByVal instanceID As Integer, ByVal PageCount As Integer) As Integer
            Return NotAvailable(instanceID)
        End Function

        Public Function DebenuPDFLibraryNewPostScriptXObject(ByVal instanceID As Integer, ByVal PS As String) As Integer
            Return NotAvailable(instanceID)
        End Function

        Public Function DebenuPDFLibraryNewRGBAxialShader(ByVal instanceID As Integer, ByVal ShaderName As String, ByVal StartX As Double, ByVal StartY As Double, ByVal StartRed As Double, ByVal StartGreen As Double, ByVal StartBlue As Double, ByVal EndX As Double, ByVal EndY As Double, ByVal EndRed As Double, ByVal EndGreen As Double, ByVal EndBlue As Double, ByVal Extend As Integer) As Integer
            Return NotAvailable(instanceID)
        End Function

        Public Function DebenuPDFLibraryNewSignProcessFromFile(ByVal instanceID As Integer, ByVal InputFile As String, ByVal Password As String) As Integer
            Return NotAvailable(instanceID)
        End Function

        Public Function DebenuPDFLibraryNewSignProcessFromString(ByVal instanceID As Integer, ByVal lBuffer As IntPtr, ByVal Password As String) As Integer
            Return NotAvailable(instanceID)
        End Function

        Public Function DebenuPDFLibraryNewStaticOutline(ByVal instanceID As Integer, ByVal Parent As Integer, ByVal Title As String) As Integer
            Return NotAvailable(instanceID)
        End Function

        Public Function DebenuPDFLibraryNewTilingPatternFromCapturedPage(ByVal instanceID As Integer, ByVal PatternName As String, ByVal CaptureID As Integer) As Integer
            Return NotAvailable(instanceID)
        End Function

        Public Function DebenuPDFLibraryNoEmbedFontListAdd(ByVal instanceID As Integer, ByVal FontName As String) As Integer
            Return NotAvailable(instanceID)
        End Function

        Public Function DebenuPDFLibraryNoEmbedFontListCount(ByVal instanceID As Integer) As Integer
            Return NotAvailable(instanceID)
        End Function

        Public Function DebenuPDFLibraryNoEmbedFontListGet(ByVal instanceID As Integer, ByVal Index As Integer) As IntPtr
            Return StringResult(instanceID, "")
        End Function

        Public Function DebenuPDFLibraryNoEmbedFontListRemoveAll(ByVal instanceID As Integer) As Integer
            Return NotAvailable(instanceID)
        End Function

        Public Function DebenuPDFLibraryNoEmbedFontListRemoveIndex(ByVal instanceID As Integer, ByVal Index As Integer) As Integer
            Return NotAvailable(instanceID)
        End Function

        Public Function DebenuPDFLibraryNoEmbedFontListRemoveName(ByVal instanceID As Integer, ByVal FontName As String) As Integer
            Return NotAvailable(instanceID)
        End Function

        Public Function DebenuPDFLibraryNormalizePage(ByVal instanceID As Integer, ByVal NormalizeOptions As Integer) As Integer
            Return NotAvailable(instanceID)
        End Function

        Public Function DebenuPDFLibraryOpenOutline(ByVal instanceID As Integer, ByVal OutlineID As Integer) As Integer
            Return NotAvailable(instanceID)
        End Function

        Public Function DebenuPDFLibraryOptionalContentGroupCount(ByVal instanceID As Integer) As Integer
            Return NotAvailable(instanceID)
        End Function

        Public Function DebenuPDFLibrarySelectImage(ByVal instanceID As Integer, ByVal ImageID As Integer) As Integer
            Return NotAvailable(instanceID)
        End Function

        Public Function DebenuPDFLibrarySelectRenderer(ByVal instanceID As Integer, ByVal RendererID As Integer) As Integer
            Return NotAvailable(instanceID)
        End Function

        Public Function DebenuPDFLibrarySelectedFont(ByVal instanceID As Integer) As Integer
            Return NotAvailable(instanceID)
        End Function

        Public Function DebenuPDFLibrarySelectedImage(ByVal instanceID As Integer) As Integer
            Return NotAvailable(instanceID)
        End Function

        ''' <summary>
        ''' The real function returns the number of the currently selected page, and real page
        ''' numbers start at 1. The 0 given here never names a page.
        ''' </summary>
        Public Function DebenuPDFLibrarySelectedPage(ByVal instanceID As Integer) As Integer
            Return NotAvailable(instanceID)
        End Function

        Public Function DebenuPDFLibrarySelectedRenderer(ByVal instanceID As Integer) As Integer
            Return NotAvailable(instanceID)
        End Function

        Public Function DebenuPDFLibrarySetActionURL(ByVal instanceID As Integer, ByVal ActionID As Integer, ByVal NewURL As String) As Integer
            Return NotAvailable(instanceID)
        End Function

        Public Function DebenuPDFLibrarySetAnnotBorderColor(ByVal instanceID As Integer, ByVal Index As Integer, ByVal Red As Double, ByVal Green As Double, ByVal Blue As Double) As Integer
            Return NotAvailable(instanceID)
        End Function

        Public Function DebenuPDFLibrarySetAnnotBorderStyle(ByVal instanceID As Integer, ByVal Index As Integer, ByVal Width As Double, ByVal Style As Integer, ByVal DashOn As Double, ByVal DashOff As Double) As Integer
            Return NotAvailable(instanceID)
        End Function

        Public Function DebenuPDFLibrarySetAnnotContents(ByVal instanceID As Integer, ByVal Index As Integer, ByVal NewContents As String) As Integer
            Return NotAvailable(instanceID)
        End Function

        Public Function DebenuPDFLibrarySetAnnotDblProperty(ByVal instanceID As Integer, ByVal Index As Integer, ByVal Tag As Integer, ByVal NewValue As Double) As Integer
            Return NotAvailable(instanceID)
        End Function

        Public Function DebenuPDFLibrarySetAnnotDest(ByVal instanceID As Integer, ByVal Index As Integer, ByVal DestID As Integer) As Integer
            Return NotAvailable(instanceID)
        End Function

        Public Function DebenuPDFLibrarySetAnnotIntProperty(ByVal instanceID As Integer, ByVal Index As Integer, ByVal Tag As Integer, ByVal NewValue As Integer) As Integer
            Return NotAvailable(instanceID)
        End Function

        Public Function DebenuPDFLibrarySetAnnotOptional(ByVal instanceID As Integer, ByVal Index As Integer, ByVal OptionalContentGroupID As Integer) As Integer
            Return NotAvailable(instanceID)
        End Function

        Public Function DebenuPDFLibrarySetAnnotQuadPoints(ByVal instanceID As Integer, ByVal Index As Integer, ByVal QuadNumber As Integer, ByVal X1 As Double, ByVal Y1 As Double, ByVal X2 As Double, ByVal Y2 As Double, ByVal X3 As Double, ByVal Y3 As Double, ByVal X4 As Double, ByVal Y4 As Double) As Integer
            Return NotAvailable(instanceID)
        End Function

        Public Function DebenuPDFLibrarySetAnnotRect(ByVal instanceID As Integer, ByVal Index As Integer, ByVal Left As Double, ByVal Top As Double, ByVal Width As Double, ByVal Height As Double) As Integer
            Return NotAvailable(instanceID)
        End Function

        Public Function DebenuPDFLibrarySetAnnotStrProperty(ByVal instanceID As Integer, ByVal Index As Integer, ByVal Tag As Integer, ByVal NewValue As String) As Integer
            Return NotAvailable(instanceID)
        End Function

        Public Function DebenuPDFLibrarySetAnsiMode(ByVal instanceID As Integer, ByVal NewAnsiMode As Integer) As Integer
            Return NotAvailable(instanceID)
        End Function

        Public Function DebenuPDFLibrarySetAppendInputFromString(ByVal instanceID As Integer, ByVal pBuffer As IntPtr) As Integer
            Return NotAvailable(instanceID)
        End Function

        Public Function DebenuPDFLibrarySetBaseURL(ByVal instanceID As Integer, ByVal NewBaseURL As String) As Integer
            Return NotAvailable(instanceID)
        End Function

        Public Function DebenuPDFLibrarySetBlendMode(ByVal instanceID As Integer, ByVal BlendMode As Integer) As Integer
            Return NotAvailable(instanceID)
        End Function

        Public Function DebenuPDFLibrarySetBreakString(ByVal instanceID As Integer, ByVal NewBreakString As String) As Integer
            Return NotAvailable(instanceID)
        End Function

        Public Function DebenuPDFLibrarySetCSDictEPSG(ByVal instanceID As Integer, ByVal CSDictID As Integer, ByVal NewEPSG As Integer) As Integer
            Return NotAvailable(instanceID)
        End Function

        Public Function DebenuPDFLibrarySetCSDictType(ByVal instanceID As Integer, ByVal CSDictID As Integer, ByVal NewDictType As Integer) As Integer
            Return NotAvailable(instanceID)
        End Function

        Public Function DebenuPDFLibrarySetCSDictWKT(ByVal instanceID As Integer, ByVal CSDictID As Integer, ByVal NewWKT As String) As Integer
            Return NotAvailable(instanceID)
        End Function

        Public Function DebenuPDFLibrarySetCairoFileName(ByVal instanceID As Integer, ByVal FileName As String) As Integer
            Return NotAvailable(instanceID)
        End Function

        Public Function DebenuPDFLibrarySetCapturedPageOptional(ByVal instanceID As Integer, ByVal CaptureID As Integer, ByVal OptionalContentGroupID As Integer) As Integer
            Return NotAvailable(instanceID)
        End Function

        Public Function DebenuPDFLibrarySetCapturedPageTransparencyGroup(ByVal instanceID As Integer, ByVal CaptureID As Integer, ByVal CS As Integer, ByVal Isolate As Integer, ByVal Knockout As Integer) As Integer
            Return NotAvailable(instanceID)
        End Function

        Public Function DebenuPDFLibrarySetCatalogInformation(ByVal instanceID As Integer, ByVal Key As String, ByVal NewValue As String) As Integer
            Return NotAvailable(instanceID)
        End Function

        Public Function DebenuPDFLibrarySetCharWidth(ByVal instanceID As Integer, ByVal CharCode As Integer, ByVal NewWidth As Integer) As Integer
            Return NotAvailable(instanceID)
        End Function

        Public Function DebenuPDFLibrarySetClippingPath(ByVal instanceID As Integer) As Integer
            Return NotAvailable(instanceID)
        End Function

        Public Function DebenuPDFLibrarySetClippingPathEvenOdd(ByVal instanceID As Integer) As Integer
            Return NotAvailable(instanceID)
        End Function

        Public Function DebenuPDFLibrarySetCompatibility(ByVal instanceID As Integer, ByVal CompatibilityItem As Integer, ByVal CompatibilityMode As Integer) As Integer
            Return NotAvailable(instanceID)
        End Function

        Public Function DebenuPDFLibrarySetContentStreamFromString(ByVal instanceID As Integer, ByVal pBuffer As IntPtr) As Integer
            Return NotAvailable(instanceID)
        End Function

        Public Function DebenuPDFLibrarySetContentStreamOptional(ByVal instanceID As Integer, ByVal OptionalContentGroupID As Integer) As Integer
            Return NotAvailable(instanceID)
        End Function

        Public Function DebenuPDFLibrarySetCropBox(ByVal instanceID As Integer, ByVal Left As Double, ByVal Top As Double, ByVal Width As Double, ByVal Height As Double) As Integer
            Return NotAvailable(instanceID)
        End Function

        Public Function DebenuPDFLibrarySetCustomInformation(ByVal instanceID As Integer, ByVal Key As String, ByVal NewValue As String) As Integer
            Return NotAvailable(instanceID)
        End Function

        Public Function DebenuPDFLibrarySetCustomLineDash(ByVal instanceID As Integer, ByVal DashPattern As String, ByVal DashPhase As Double) As Integer
            Return NotAvailable(instanceID)
        End Function

        Public Function DebenuPDFLibrarySetDPLRFileName(ByVal instanceID As Integer, ByVal FileName As String) As Integer
            Return NotAvailable(instanceID)
        End Function

        Public Function DebenuPDFLibrarySetDecodeMode(ByVal instanceID As Integer, ByVal NewDecodeMode As Integer) As Integer
            Return NotAvailable(instanceID)
        End Function

        Public Function DebenuPDFLibrarySetDestProperties(ByVal instanceID As Integer, ByVal DestID As Integer, ByVal Zoom As Integer, ByVal DestType As Integer, ByVal Left As Double, ByVal Top As Double, ByVal Right As Double, ByVal Bottom As Double) As Integer
            Return NotAvailable(instanceID)
        End Function

        Public Function DebenuPDFLibrarySetDestValue(ByVal instanceID As Integer, ByVal DestID As Integer, ByVal ValueKey As Integer, ByVal NewValue As Double) As Integer
            Return NotAvailable(instanceID)
        End Function

        Public Function DebenuPDFLibrarySetDocumentMetadata(ByVal instanceID As Integer, ByVal XMP As String) As Integer
            Return NotAvailable(instanceID)
        End Function

        Public Function DebenuPDFLibrarySetEmbeddedFileStrProperty(ByVal instanceID As Integer, ByVal Index As Integer, ByVal Tag As Integer, ByVal NewValue As String) As Integer
            Return NotAvailable(instanceID)
        End Function

        Public Function DebenuPDFLibrarySetFillColor(ByVal instanceID As Integer, ByVal Red As Double, ByVal Green As Double, ByVal Blue As Double) As Integer
            Return NotAvailable(instanceID)
        End Function

        Public Function DebenuPDFLibrarySetFillColorCMYK(ByVal instanceID As Integer, ByVal C As Double, ByVal M As Double, ByVal Y As Double, ByVal K As Double) As Integer
            Return NotAvailable(instanceID)
        End Function

        Public Function DebenuPDFLibrarySetFillColorSep(ByVal instanceID As Integer, ByVal ColorName As String, ByVal Tint As Double) As Integer
            Return NotAvailable(instanceID)
        End Function

        Public Function DebenuPDFLibrarySetFillShader(ByVal instanceID As Integer, ByVal ShaderName As String) As Integer
            Return NotAvailable(instanceID)
        End Function

        Public Function DebenuPDFLibrarySetFillTilingPattern(ByVal instanceID As Integer, ByVal PatternName As String) As Integer
            Return NotAvailable(instanceID)
        End Function

        Public Function DebenuPDFLibrarySetFindImagesMode(ByVal instanceID As Integer, ByVal NewFindImagesMode As Integer) As Integer
            Return NotAvailable(instanceID)
        End Function

        Public Function DebenuPDFLibrarySetFontEncoding(ByVal instanceID As Integer, ByVal Encoding As Integer) As Integer
            Return NotAvailable(instanceID)
        End Function

        Public Function DebenuPDFLibrarySetFontFlags(ByVal instanceID As Integer, ByVal Fixed As Integer, ByVal Serif As Integer, ByVal Symbolic As Integer, ByVal Script As Integer, ByVal Italic As Integer, ByVal AllCap As Integer, ByVal SmallCap As Integer, ByVal ForceBold As Integer) As Integer
            Return NotAvailable(instanceID)
        End Function

        Public Function DebenuPDFLibrarySetFormFieldAnnotFlags(ByVal instanceID As Integer, ByVal Index As Integer, ByVal NewFlags As Integer) As Integer
            Return NotAvailable(instanceID)
        End Function

        Public Function DebenuPDFLibrarySetFormFieldAppearanceFromString(ByVal instanceID As Integer, ByVal Index As Integer, ByVal pBuffer As IntPtr, ByVal FontID As Integer, ByVal FontReference As String) As Integer
            Return NotAvailable(instanceID)
        End Function

        Public Function DebenuPDFLibrarySetFormFieldBackgroundColorCMYK(ByVal instanceID As Integer, ByVal Index As Integer, ByVal C As Double, ByVal M As Double, ByVal Y As Double, ByVal K As Double) As Integer
            Return NotAvailable(instanceID)
        End Function

        Public Function DebenuPDFLibrarySetFormFieldBackgroundColorGray(ByVal instanceID As Integer, ByVal Index As Integer, ByVal Gray As Double) As Integer
            Return NotAvailable(instanceID)
        End Function

        Public Function DebenuPDFLibrarySetFormFieldBackgroundColorSep(ByVal instanceID As Integer, ByVal Index As Integer, ByVal ColorName As String, ByVal Tint As Double) As Integer
            Return NotAvailable(instanceID)
        End Function

        Public Function DebenuPDFLibrarySetFormFieldBorderColorCMYK(ByVal instanceID As Integer, ByVal Index As Integer, ByVal C As Double, ByVal M As Double, ByVal Y As Double, ByVal K As Double) As Integer
            Return NotAvailable(instanceID)
        End Function

        Public Function DebenuPDFLibrarySetFormFieldBorderColorGray(ByVal instanceID As Integer, ByVal Index As Integer, ByVal Gray As Double) As Integer
            Return NotAvailable(instanceID)
        End Function

        Public Function DebenuPDFLibrarySetFormFieldBorderColorSep(ByVal instanceID As Integer, ByVal Index As Integer, ByVal ColorName As String, ByVal Tint As Double) As Integer
            Return NotAvailable(instanceID)
        End Function

        Public Function DebenuPDFLibrarySetFormFieldCalcOrder(ByVal instanceID As Integer, ByVal Index As Integer, ByVal Order As Integer) As Integer
            Return NotAvailable(instanceID)
        End Function

        Public Function DebenuPDFLibrarySetFormFieldCheckboxColor(ByVal instanceID As Integer, ByVal Index As Integer, ByVal SetType As Integer, ByVal Red As Double, ByVal Green As Double, ByVal Blue As Double) As Integer
            Return NotAvailable(instanceID)
        End Function

        Public Function DebenuPDFLibrarySetFormFieldChildTitle(ByVal instanceID As Integer, ByVal Index As Integer, ByVal NewTitle As String) As Integer
            Return NotAvailable(instanceID)
        End Function

        Public Function DebenuPDFLibrarySetFormFieldChoiceSub(ByVal instanceID As Integer, ByVal Index As Integer, ByVal SubIndex As Integer, ByVal SubName As String, ByVal DisplayName As String) As Integer
            Return NotAvailable(instanceID)
        End Function

        Public Function DebenuPDFLibrarySetFormFieldColor(ByVal instanceID As Integer, ByVal Index As Integer, ByVal Red As Double, ByVal Green As Double, ByVal Blue As Double) As Integer
            Return NotAvailable(instanceID)
        End Function

        Public Function DebenuPDFLibrarySetFormFieldColorCMYK(ByVal instanceID As Integer, ByVal Index As Integer, ByVal C As Double, ByVal M As Double, ByVal Y As Double, ByVal K As Double) As Integer
            Return NotAvailable(instanceID)
        End Function

        Public Function DebenuPDFLibrarySetFormFieldColorSep(ByVal instanceID As Integer, ByVal Index As Integer, ByVal ColorName As String, ByVal Tint As Double) As Integer
            Return NotAvailable(instanceID)
        End Function

        Public Function DebenuPDFLibrarySetFormFieldComb(ByVal instanceID As Integer, ByVal Index As Integer, ByVal Comb As Integer) As Integer
            Return NotAvailable(instanceID)
        End Function

        Public Function DebenuPDFLibrarySetFormFieldCustomDict(ByVal instanceID As Integer, ByVal Index As Integer, ByVal Key As String, ByVal NewValue As String, ByVal StorageType As Integer, ByVal Options As Integer) As Integer
            Return NotAvailable(instanceID)
        End Function

        Public Function DebenuPDFLibrarySetFormFieldDefaultValue(ByVal instanceID As Integer, ByVal Index As Integer, ByVal NewDefaultValue As String) As Integer
            Return NotAvailable(instanceID)
        End Function

        Public Function DebenuPDFLibrarySetFormFieldDefaultValueEx(ByVal instanceID As Integer, ByVal Index As Integer, ByVal NewDefaultValue As String, ByVal Options As Integer) As Integer
            Return NotAvailable(instanceID)
        End Function

        Public Function DebenuPDFLibrarySetFormFieldDescription(ByVal instanceID As Integer, ByVal Index As Integer, ByVal NewDescription As String) As Integer
            Return NotAvailable(instanceID)
        End Function

        Public Function DebenuPDFLibrarySetFormFieldFlags(ByVal instanceID As Integer, ByVal Index As Integer, ByVal NewFlags As Integer) As Integer
            Return NotAvailable(instanceID)
        End Function

        Public Function DebenuPDFLibrarySetFormFieldFormatMode(ByVal instanceID As Integer, ByVal NewFormatMode As Integer) As Integer
            Return NotAvailable(instanceID)
        End Function

        Public Function DebenuPDFLibrarySetFormFieldHighlightMode(ByVal instanceID As Integer, ByVal Index As Integer, ByVal NewMode As Integer) As Integer
            Return NotAvailable(instanceID)
        End Function

        Public Function DebenuPDFLibrarySetFormFieldIcon(ByVal instanceID As Integer, ByVal Index As Integer, ByVal IconType As Integer, ByVal CaptureID As Integer) As Integer
            Return NotAvailable(instanceID)
        End Function

        Public Function DebenuPDFLibrarySetFormFieldIconStyle(ByVal instanceID As Integer, ByVal Index As Integer, ByVal Placement As Integer, ByVal Scale As Integer, ByVal ScaleType As Integer, ByVal HorizontalShift As Integer, ByVal VerticalShift As Integer) As Integer
            Return NotAvailable(instanceID)
        End Function

        Public Function DebenuPDFLibrarySetFormFieldLockAction(ByVal instanceID As Integer, ByVal Index As Integer, ByVal LockAction As Integer, ByVal FieldList As String, ByVal Delimiter As String) As Integer
            Return NotAvailable(instanceID)
        End Function

        Public Function DebenuPDFLibrarySetFormFieldMaxLen(ByVal instanceID As Integer, ByVal Index As Integer, ByVal NewMaxLen As Integer) As Integer
            Return NotAvailable(instanceID)
        End Function

        Public Function DebenuPDFLibrarySetFormFieldMetadata(ByVal instanceID As Integer, ByVal Index As Integer, ByVal XMP As String) As Integer
            Return NotAvailable(instanceID)
        End Function

        Public Function DebenuPDFLibrarySetFormFieldNoExport(ByVal instanceID As Integer, ByVal Index As Integer, ByVal NoExport As Integer) As Integer
            Return NotAvailable(instanceID)
        End Function

        Public Function DebenuPDFLibrarySetFormFieldOptional(ByVal instanceID As Integer, ByVal Index As Integer, ByVal OptionalContentGroupID As Integer) As Integer
            Return NotAvailable(instanceID)
        End Function

        Public Function DebenuPDFLibrarySetFormFieldPage(ByVal instanceID As Integer, ByVal Index As Integer, ByVal NewPage As Integer) As Integer
            Return NotAvailable(instanceID)
        End Function

        Public Function DebenuPDFLibrarySetFormFieldPrintable(ByVal instanceID As Integer, ByVal Index As Integer, ByVal Printable As Integer) As Integer
            Return NotAvailable(instanceID)
        End Function

        Public Function DebenuPDFLibrarySetFormFieldReadOnly(ByVal instanceID As Integer, ByVal Index As Integer, ByVal iReadOnly As Integer) As Integer
            Return NotAvailable(instanceID)
        End Function

        Public Function DebenuPDFLibrarySetFormFieldRequired(ByVal instanceID As Integer, ByVal Index As Integer, ByVal Required As Integer) As Integer
            Return NotAvailable(instanceID)
        End Function

        Public Function DebenuPDFLibrarySetFormFieldResetAction(ByVal instanceID As Integer, ByVal Index As Integer, ByVal ActionType As String) As Integer
            Return NotAvailable(instanceID)
        End Function

        Public Function DebenuPDFLibrarySetFormFieldRichTextString(ByVal instanceID As Integer, ByVal Index As Integer, ByVal Key As String, ByVal NewValue As String) As Integer
            Return NotAvailable(instanceID)
        End Function

        Public Function DebenuPDFLibrarySetFormFieldRotation(ByVal instanceID As Integer, ByVal Index As Integer, ByVal Angle As Integer) As Integer
            Return NotAvailable(instanceID)
        End Function

        Public Function DebenuPDFLibrarySetFormFieldSignatureImage(ByVal instanceID As Integer, ByVal Index As Integer, ByVal ImageID As Integer, ByVal Options As Integer) As Integer
            Return NotAvailable(instanceID)
        End Function

        Public Function DebenuPDFLibrarySetFormFieldStandardFont(ByVal instanceID As Integer, ByVal Index As Integer, ByVal StandardFontID As Integer) As Integer
            Return NotAvailable(instanceID)
        End Function

        Public Function DebenuPDFLibrarySetFormFieldSubmitAction(ByVal instanceID As Integer, ByVal Index As Integer, ByVal ActionType As String, ByVal Link As String) As Integer
            Return NotAvailable(instanceID)
        End Function

        Public Function DebenuPDFLibrarySetFormFieldSubmitActionEx(ByVal instanceID As Integer, ByVal Index As Integer, ByVal ActionType As String, ByVal Link As String, ByVal Flags As Integer) As Integer
            Return NotAvailable(instanceID)
        End Function

        Public Function DebenuPDFLibrarySetFormFieldTabOrder(ByVal instanceID As Integer, ByVal Index As Integer, ByVal Order As Integer) As Integer
            Return NotAvailable(instanceID)
        End Function

        Public Function DebenuPDFLibrarySetFormFieldTextFlags(ByVal instanceID As Integer, ByVal Index As Integer, ByVal Multiline As Integer, ByVal Password As Integer, ByVal FileSelect As Integer, ByVal DoNotSpellCheck As Integer, ByVal DoNotScroll As Integer) As Integer
            Return NotAvailable(instanceID)
        End Function

        Public Function DebenuPDFLibrarySetFormFieldTitle(ByVal instanceID As Integer, ByVal Index As Integer, ByVal NewTitle As String) As Integer
            Return NotAvailable(instanceID)
        End Function

        Public Function DebenuPDFLibrarySetFormFieldValueByTitle(ByVal instanceID As Integer, ByVal Title As String, ByVal NewValue As String) As Integer
            Return NotAvailable(instanceID)
        End Function

        Public Function DebenuPDFLibrarySetFormFieldValueEx(ByVal instanceID As Integer, ByVal Index As Integer, ByVal NewValue As String, ByVal Options As Integer) As Integer
            Return NotAvailable(instanceID)
        End Function

        Public Function DebenuPDFLibrarySetFormFieldVisible(ByVal instanceID As Integer, ByVal Index As Integer, ByVal Visible As Integer) As Integer
            Return NotAvailable(instanceID)
        End Function

        Public Function DebenuPDFLibrarySetGDIPlusFileName(ByVal instanceID As Integer, ByVal DLLFileName As String) As Integer
            Return NotAvailable(instanceID)
        End Function

        Public Function DebenuPDFLibrarySetGDIPlusOptions(ByVal instanceID As Integer, ByVal OptionID As Integer, ByVal NewValue As Integer) As Integer
            Return NotAvailable(instanceID)
        End Function

        Public Function DebenuPDFLibrarySetGlobalMeasurementUnits(ByVal instanceID As Integer, ByVal MeasurementUnits As Integer) As Integer
            Return NotAvailable(instanceID)
        End Function

        Public Function DebenuPDFLibrarySetGlobalOrigin(ByVal instanceID As Integer, ByVal Origin As Integer) As Integer
            Return NotAvailable(instanceID)
        End Function

        Public Function DebenuPDFLibrarySetGlobalScale(ByVal instanceID As Integer, ByVal NewScale As Integer) As Integer
            Return NotAvailable(instanceID)
        End Function

        Public Function DebenuPDFLibrarySetHTMLBoldFont(ByVal instanceID As Integer, ByVal FontSet As String, ByVal FontID As Integer) As Integer
            Return NotAvailable(instanceID)
        End Function

        Public Function DebenuPDFLibrarySetOutlineRemoteDestination(ByVal instanceID As Integer, ByVal OutlineID As Integer, ByVal FileName As String, ByVal OpenPage As Integer, ByVal Zoom As Integer, ByVal DestType As Integer, ByVal PntLeft As Double, ByVal PntTop As Double, ByVal PntRight As Double, ByVal PntBottom As Double, ByVal NewWindow As Integer) As Integer
            Return NotAvailable(instanceID)
        End Function

        Public Function DebenuPDFLibrarySetOutlineStyle(ByVal instanceID As Integer, ByVal OutlineID As Integer, ByVal SetItalic As Integer, ByVal SetBold As Integer) As Integer
            Return NotAvailable(instanceID)
        End Function

        Public Function DebenuPDFLibrarySetOutlineWebLink(ByVal instanceID As Integer, ByVal OutlineID As Integer, ByVal Link As String) As Integer
            Return NotAvailable(instanceID)
        End Function

        Public Function DebenuPDFLibrarySetOverprint(ByVal instanceID As Integer, ByVal StrokingOverprint As Integer, ByVal OtherOverprint As Integer, ByVal OverprintMode As Integer) As Integer
            Return NotAvailable(instanceID)
        End Function

        Public Function DebenuPDFLibrarySetPDFAMode(ByVal instanceID As Integer, ByVal NewMode As Integer) As Integer
            Return NotAvailable(instanceID)
        End Function

        Public Function DebenuPDFLibrarySetPDFiumFileName(ByVal instanceID As Integer, ByVal FileName As String) As Integer
            Return NotAvailable(instanceID)
        End Function

        Public Function DebenuPDFLibrarySetPDFiumRenderFlags(ByVal instanceID As Integer, ByVal NewRenderFlags As Integer) As Integer
            Return NotAvailable(instanceID)
        End Function

        Public Function DebenuPDFLibrarySetPNGTransparencyColor(ByVal instanceID As Integer, ByVal RedByte As Integer, ByVal GreenByte As Integer, ByVal BlueByte As Integer) As Integer
            Return NotAvailable(instanceID)
        End Function

        Public Function DebenuPDFLibrarySetPageActionMenu(ByVal instanceID As Integer, ByVal MenuItem As String) As Integer
            Return NotAvailable(instanceID)
        End Function

        Public Function DebenuPDFLibrarySetPageBox(ByVal instanceID As Integer, ByVal BoxType As Integer, ByVal Left As Double, ByVal Top As Double, ByVal Width As Double, ByVal Height As Double) As Integer
            Return NotAvailable(instanceID)
        End Function

        Public Function DebenuPDFLibrarySetPageContentFromString(ByVal instanceID As Integer, ByVal sourceBufferAddress As IntPtr) As Integer
            Return NotAvailable(instanceID)
        End Function

        Public Function DebenuPDFLibrarySetPageDefaultColorSpace(ByVal instanceID As Integer, ByVal ColorData As String, ByVal Options As Integer) As Integer
            Return NotAvailable(instanceID)
        End Function

        Public Function DebenuPDFLibrarySetPageDimensions(ByVal instanceID As Integer, ByVal NewPageWidth As Double, ByVal NewPageHeight As Double) As Integer
            Return NotAvailable(instanceID)
        End Function

        Public Function DebenuPDFLibrarySetPageLayout(ByVal instanceID As Integer, ByVal NewPageLayout As Integer) As Integer
            Return NotAvailable(instanceID)
        End Function

        Public Function DebenuPDFLibrarySetPageMetadata(ByVal instanceID As Integer, ByVal XMP As String) As Integer
            Return NotAvailable(instanceID)
        End Function

        Public Function DebenuPDFLibrarySetPageMode(ByVal instanceID As Integer, ByVal NewPageMode As Integer) As Integer
            Return NotAvailable(instanceID)
        End Function

        Public Function DebenuPDFLibrarySetPageSize(ByVal instanceID As Integer, ByVal PaperName As String) As Integer
            Return NotAvailable(instanceID)
        End Function

        Public Function DebenuPDFLibrarySetPageThumbnail(ByVal instanceID As Integer) As Integer
            Return NotAvailable(instanceID)
        End Function

        Public Function DebenuPDFLibrarySetPageTransparencyGroup(ByVal instanceID As Integer, ByVal CS As Integer, ByVal Isolate As Integer, ByVal Knockout As Integer) As Integer
            Return NotAvailable(instanceID)
        End Function

        Public Function DebenuPDFLibrarySetPageUserUnit(ByVal instanceID As Integer, ByVal UserUnit As Double) As Integer
            Return NotAvailable(instanceID)
        End Function

        Public Function DebenuPDFLibrarySetPrecision(ByVal instanceID As Integer, ByVal NewPrecision As Integer) As Integer
            Return NotAvailable(instanceID)
        End Function

        Public Function DebenuPDFLibrarySetPrinterDevModeFromString(ByVal instanceID As Integer, ByVal sourceBufferAddress As IntPtr) As Integer
            Return NotAvailable(instanceID)
        End Function

        Public Function DebenuPDFLibrarySetRenderArea(ByVal instanceID As Integer, ByVal Left As Double, ByVal Top As Double, ByVal Width As Double, ByVal Height As Double) As Integer
            Return NotAvailable(instanceID)
        End Function

        Public Function DebenuPDFLibrarySetRenderCropType(ByVal instanceID As Integer, ByVal NewCropType As Integer) As Integer
            Return NotAvailable(instanceID)
        End Function

        Public Function DebenuPDFLibrarySetRenderDCErasePage(ByVal instanceID As Integer, ByVal NewErasePage As Integer) As Integer
            Return NotAvailable(instanceID)
        End Function

        Public Function DebenuPDFLibrarySetRenderDCOffset(ByVal instanceID As Integer, ByVal NewOffsetX As Integer, ByVal NewOffsetY As Integer) As Integer
            Return NotAvailable(instanceID)
        End Function

        Public Function DebenuPDFLibrarySetRenderOptions(ByVal instanceID As Integer, ByVal OptionID As Integer, ByVal NewValue As Integer) As Integer
            Return NotAvailable(instanceID)
        End Function

        Public Function DebenuPDFLibrarySetRenderScale(ByVal instanceID As Integer, ByVal NewScale As Double) As Integer
            Return NotAvailable(instanceID)
        End Function

        Public Function DebenuPDFLibrarySetScale(ByVal instanceID As Integer, ByVal NewScale As Double) As Integer
            Return NotAvailable(instanceID)
        End Function

        Public Function DebenuPDFLibrarySetSigFlags(ByVal instanceID As Integer, ByVal NewSigFlags As Integer) As Integer
            Return NotAvailable(instanceID)
        End Function

        Public Function DebenuPDFLibrarySetSignProcessAppearanceFromString(ByVal instanceID As Integer, ByVal SignProcessID As Integer, ByVal LayerName As String, ByVal sourceBufferAddress As IntPtr) As Integer
            Return NotAvailable(instanceID)
        End Function

        Public Function DebenuPDFLibrarySetSignProcessCertFromStore(ByVal instanceID As Integer, ByVal SignProcessID As Integer, ByVal CertHash As String, ByVal Options As Integer) As Integer
            Return NotAvailable(instanceID)
        End Function

        Public Function DebenuPDFLibrarySetSignProcessCustomDict(ByVal instanceID As Integer, ByVal SignProcessID As Integer, ByVal Key As String, ByVal NewValue As String, ByVal StorageType As Integer) As Integer
            Return NotAvailable(instanceID)
        End Function

        Public Function DebenuPDFLibrarySetSignProcessCustomSubFilter(ByVal instanceID As Integer, ByVal SignProcessID As Integer, ByVal SubFilterStr As String) As Integer
            Return NotAvailable(instanceID)
        End Function

        Public Function DebenuPDFLibrarySetSignProcessField(ByVal instanceID As Integer, ByVal SignProcessID As Integer, ByVal SignatureFieldName As String) As Integer
            Return NotAvailable(instanceID)
        End Function

        Public Function DebenuPDFLibrarySetSignProcessFieldBounds(ByVal instanceID As Integer, ByVal SignProcessID As Integer, ByVal Left As Double, ByVal Top As Double, ByVal Width As Double, ByVal Height As Double) As Integer
            Return NotAvailable(instanceID)
        End Function

        Public Function DebenuPDFLibrarySetSignProcessFieldImageFromFile(ByVal instanceID As Integer, ByVal SignProcessID As Integer, ByVal ImageFileName As String, ByVal Options As Integer) As Integer
            Return NotAvailable(instanceID)
        End Function

        Public Function DebenuPDFLibrarySetSignProcessFieldImageFromString(ByVal instanceID As Integer, ByVal SignProcessID As Integer, ByVal sourceBufferAddress As IntPtr, ByVal Options As Integer) As Integer
            Return NotAvailable(instanceID)
        End Function

        Public Function DebenuPDFLibrarySetSignProcessFieldLocked(ByVal instanceID As Integer, ByVal SignProcessID As Integer, ByVal LockFieldAfterSign As Integer) As Integer
            Return NotAvailable(instanceID)
        End Function

        Public Function DebenuPDFLibrarySetSignProcessFieldMetadata(ByVal instanceID As Integer, ByVal SignProcessID As Integer, ByVal XMP As String) As Integer
            Return NotAvailable(instanceID)
        End Function

        Public Function DebenuPDFLibrarySetSignProcessFieldPage(ByVal instanceID As Integer, ByVal SignProcessID As Integer, ByVal SignaturePage As Integer) As Integer
            Return NotAvailable(instanceID)
        End Function

        Public Function DebenuPDFLibrarySetSignProcessImageLayer(ByVal instanceID As Integer, ByVal SignProcessID As Integer, ByVal LayerName As String) As Integer
            Return NotAvailable(instanceID)
        End Function

        Public Function DebenuPDFLibrarySetSignProcessInfo(ByVal instanceID As Integer, ByVal SignProcessID As Integer, ByVal Reason As String, ByVal Location As String, ByVal ContactInfo As String) As Integer
            Return NotAvailable(instanceID)
        End Function

        Public Function DebenuPDFLibrarySetSignProcessKeyset(ByVal instanceID As Integer, ByVal SignProcessID As Integer, ByVal KeysetID As Integer) As Integer
            Return NotAvailable(instanceID)
        End Function

        Public Function DebenuPDFLibrarySetSignProcessOpenSSLFileName(ByVal instanceID As Integer, ByVal SignProcessID As Integer, ByVal FileName As String) As Integer
            Return NotAvailable(instanceID)
        End Function

        Public Function DebenuPDFLibrarySetSignProcessOptions(ByVal instanceID As Integer, ByVal SignProcessID As Integer, ByVal OptionID As Integer, ByVal OptionValue As Integer) As Integer
            Return NotAvailable(instanceID)
        End Function

        Public Function DebenuPDFLibrarySetSignProcessPFXFromFile(ByVal instanceID As Integer, ByVal SignProcessID As Integer, ByVal PFXFileName As String, ByVal PFXPassword As String) As Integer
            Return NotAvailable(instanceID)
        End Function

        Public Function DebenuPDFLibrarySetSignProcessPFXFromString(ByVal instanceID As Integer, ByVal SignProcessID As Integer, ByVal sourceBufferAddress As IntPtr, ByVal PFXPassword As String) As Integer
            Return NotAvailable(instanceID)
        End Function

        Public Function DebenuPDFLibrarySetSignProcessPassthrough(ByVal instanceID As Integer, ByVal SignProcessID As Integer, ByVal SignatureLength As Integer) As Integer
            Return NotAvailable(instanceID)
        End Function

        Public Function DebenuPDFLibrarySetSignProcessSubFilter(ByVal instanceID As Integer, ByVal SignProcessID As Integer, ByVal SubFilter As Integer) As Integer
            Return NotAvailable(instanceID)
        End Function

        Public Function DebenuPDFLibrarySetSignProcessTimestampURL(ByVal instanceID As Integer, ByVal SignProcessID As Integer, ByVal TimestampURL As String, ByVal Options As Integer) As Integer
            Return NotAvailable(instanceID)
        End Function

        Public Function DebenuPDFLibrarySetTabOrderMode(ByVal instanceID As Integer, ByVal Mode As String) As Integer
            Return NotAvailable(instanceID)
        End Function

        Public Function DebenuPDFLibrarySetTableBorderColor(ByVal instanceID As Integer, ByVal TableID As Integer, ByVal BorderIndex As Integer, ByVal Red As Double, ByVal Green As Double, ByVal Blue As Double) As Integer
            Return NotAvailable(instanceID)
        End Function

        Public Function DebenuPDFLibrarySetTableBorderColorCMYK(ByVal instanceID As Integer, ByVal TableID As Integer, ByVal BorderIndex As Integer, ByVal C As Double, ByVal M As Double, ByVal Y As Double, ByVal K As Double) As Integer
            Return NotAvailable(instanceID)
        End Function

        Public Function DebenuPDFLibrarySetTableBorderWidth(ByVal instanceID As Integer, ByVal TableID As Integer, ByVal BorderIndex As Integer, ByVal NewWidth As Double) As Integer
            Return NotAvailable(instanceID)
        End Function

        Public Function DebenuPDFLibrarySetTableCellAlignment(ByVal instanceID As Integer, ByVal TableID As Integer, ByVal FirstRow As Integer, ByVal FirstColumn As Integer, ByVal LastRow As Integer, ByVal LastColumn As Integer, ByVal NewCellAlignment As Integer) As Integer
            Return NotAvailable(instanceID)
        End Function

        Public Function DebenuPDFLibrarySetTableCellBackgroundColor(ByVal instanceID As Integer, ByVal TableID As Integer, ByVal FirstRow As Integer, ByVal FirstColumn As Integer, ByVal LastRow As Integer, ByVal LastColumn As Integer, ByVal Red As Double, ByVal Green As Double, ByVal Blue As Double) As Integer
            Return NotAvailable(instanceID)
        End Function

        Public Function DebenuPDFLibrarySetTableCellBackgroundColorCMYK(ByVal instanceID As Integer, ByVal TableID As Integer, ByVal FirstRow As Integer, ByVal FirstColumn As Integer, ByVal LastRow As Integer, ByVal LastColumn As Integer, ByVal C As Double, ByVal M As Double, ByVal Y As Double, ByVal K As Double) As Integer
            Return NotAvailable(instanceID)
        End Function

        Public Function DebenuPDFLibrarySetTableCellBorderColor(ByVal instanceID As Integer, ByVal TableID As Integer, ByVal FirstRow As Integer, ByVal FirstColumn As Integer, ByVal LastRow As Integer, ByVal LastColumn As Integer, ByVal BorderIndex As Integer, ByVal Red As Double, ByVal Green As Double, ByVal Blue As Double) As Integer
            Return NotAvailable(instanceID)
        End Function

        Public Function DebenuPDFLibrarySetTableCellBorderColorCMYK(ByVal instanceID As Integer, ByVal TableID As Integer, ByVal FirstRow As Integer, ByVal FirstColumn As Integer, ByVal LastRow As Integer, ByVal LastColumn As Integer, ByVal BorderIndex As Integer, ByVal C As Double, ByVal M As Double, ByVal Y As Double, ByVal K As Double) As Integer
            Return NotAvailable(instanceID)
        End Function

        Public Function DebenuPDFLibrarySetTableCellBorderWidth(ByVal instanceID As Integer, ByVal TableID As Integer, ByVal FirstRow As Integer, ByVal FirstColumn As Integer, ByVal LastRow As Integer, ByVal LastColumn As Integer, ByVal BorderIndex As Integer, ByVal NewWidth As Double) As Integer
            Return NotAvailable(instanceID)
        End Function

        Public Function DebenuPDFLibrarySetTableCellContent(ByVal instanceID As Integer, ByVal TableID As Integer, ByVal RowNumber As Integer, ByVal ColumnNumber As Integer, ByVal HTMLText As String) As Integer
            Return NotAvailable(instanceID)
        End Function

        Public Function DebenuPDFLibrarySetTableCellPadding(ByVal instanceID As Integer, ByVal TableID As Integer, ByVal FirstRow As Integer, ByVal FirstColumn As Integer, ByVal LastRow As Integer, ByVal LastColumn As Integer, ByVal BorderIndex As Integer, ByVal NewPadding As Double) As Integer
            Return NotAvailable(instanceID)
        End Function

        Public Function DebenuPDFLibrarySetTableCellTextColor(ByVal instanceID As Integer, ByVal TableID As Integer, ByVal FirstRow As Integer, ByVal FirstColumn As Integer, ByVal LastRow As Integer, ByVal LastColumn As Integer, ByVal Red As Double, ByVal Green As Double, ByVal Blue As Double) As Integer
            Return NotAvailable(instanceID)
        End Function

        Public Function DebenuPDFLibrarySetTableCellTextColorCMYK(ByVal instanceID As Integer, ByVal TableID As Integer, ByVal FirstRow As Integer, ByVal FirstColumn As Integer, ByVal LastRow As Integer, ByVal LastColumn As Integer, ByVal C As Double, ByVal M As Double, ByVal Y As Double, ByVal K As Double) As Integer
            Return NotAvailable(instanceID)
        End Function

        Public Function DebenuPDFLibrarySetTableCellTextSize(ByVal instanceID As Integer, ByVal TableID As Integer, ByVal FirstRow As Integer, ByVal FirstColumn As Integer, ByVal LastRow As Integer, ByVal LastColumn As Integer, ByVal NewTextSize As Double) As Integer
            Return NotAvailable(instanceID)
        End Function

        Public Function DebenuPDFLibrarySetTableColumnWidth(ByVal instanceID As Integer, ByVal TableID As Integer, ByVal FirstColumn As Integer, ByVal LastColumn As Integer, ByVal NewWidth As Double) As Integer
            Return NotAvailable(instanceID)
        End Function

        Public Function DebenuPDFLibrarySetTableRowHeight(ByVal instanceID As Integer, ByVal TableID As Integer, ByVal FirstRow As Integer, ByVal LastRow As Integer, ByVal NewHeight As Double) As Integer
            Return NotAvailable(instanceID)
        End Function

        Public Function DebenuPDFLibrarySetTableThinBorders(ByVal instanceID As Integer, ByVal TableID As Integer, ByVal ThinBorders As Integer, ByVal Red As Double, ByVal Green As Double, ByVal Blue As Double) As Integer
            Return NotAvailable(instanceID)
        End Function

        Public Function DebenuPDFLibrarySetTableThinBordersCMYK(ByVal instanceID As Integer, ByVal TableID As Integer, ByVal ThinBorders As Integer, ByVal C As Double, ByVal M As Double, ByVal Y As Double, ByVal K As Double) As Integer
            Return NotAvailable(instanceID)
        End Function

        Public Function DebenuPDFLibrarySetTempFile(ByVal instanceID As Integer, ByVal FileName As String) As Integer
            Return NotAvailable(instanceID)
        End Function

        Public Function DebenuPDFLibrarySetTempPath(ByVal instanceID As Integer, ByVal NewPath As String) As Integer
            Return NotAvailable(instanceID)
        End Function

        Public Function DebenuPDFLibrarySetTextAlign(ByVal instanceID As Integer, ByVal TextAlign As Integer) As Integer
            Return NotAvailable(instanceID)
        End Function

        Public Function DebenuPDFLibrarySetTextCharSpacing(ByVal instanceID As Integer, ByVal CharSpacing As Double) As Integer
            Return NotAvailable(instanceID)
        End Function

        Public Function DebenuPDFLibrarySetTextColorCMYK(ByVal instanceID As Integer, ByVal C As Double, ByVal M As Double, ByVal Y As Double, ByVal K As Double) As Integer
            Return NotAvailable(instanceID)
        End Function

        Public Function DebenuPDFLibrarySetTextColorSep(ByVal instanceID As Integer, ByVal ColorName As String, ByVal Tint As Double) As Integer
            Return NotAvailable(instanceID)
        End Function

        Public Function DebenuPDFLibrarySetTextExtractionArea(ByVal instanceID As Integer, ByVal Left As Double, ByVal Top As Double, ByVal Width As Double, ByVal Height As Double) As Integer
            Return NotAvailable(instanceID)
        End Function

        Public Function DebenuPDFLibrarySetTextExtractionOptions(ByVal instanceID As Integer, ByVal OptionID As Integer, ByVal NewValue As Integer) As Integer
            Return NotAvailable(instanceID)
        End Function

        Public Function DebenuPDFLibrarySetTextExtractionScaling(ByVal instanceID As Integer, ByVal Options As Integer, ByVal Horizontal As Double, ByVal Vertical As Double) As Integer
            Return NotAvailable(instanceID)
        End Function

        Public Function DebenuPDFLibrarySetTextExtractionWordGap(ByVal instanceID As Integer, ByVal NewWordGap As Double) As Integer
            Return NotAvailable(instanceID)
        End Function

        Public Function DebenuPDFLibrarySetTextHighlight(ByVal instanceID As Integer, ByVal Highlight As Integer) As Integer
            Return NotAvailable(instanceID)
        End Function

        Public Function DebenuPDFLibrarySetTextHighlightColor(ByVal instanceID As Integer, ByVal Red As Double, ByVal Green As Double, ByVal Blue As Double) As Integer
            Return NotAvailable(instanceID)
        End Function

        Public Function DebenuPDFLibrarySetTextHighlightColorCMYK(ByVal instanceID As Integer, ByVal C As Double, ByVal M As Double, ByVal Y As Double, ByVal K As Double) As Integer
            Return NotAvailable(instanceID)
        End Function

        Public Function DebenuPDFLibrarySetTextHighlightColorSep(ByVal instanceID As Integer, ByVal ColorName As String, ByVal Tint As Double) As Integer
            Return NotAvailable(instanceID)
        End Function

        Public Function DebenuPDFLibrarySetTextMode(ByVal instanceID As Integer, ByVal TextMode As Integer) As Integer
            Return NotAvailable(instanceID)
        End Function

        Public Function DebenuPDFLibrarySetTextRise(ByVal instanceID As Integer, ByVal Rise As Double) As Integer
            Return NotAvailable(instanceID)
        End Function

        Public Function DebenuPDFLibrarySetTextScaling(ByVal instanceID As Integer, ByVal ScalePercentage As Double) As Integer
            Return NotAvailable(instanceID)
        End Function

        Public Function DebenuPDFLibrarySetTextShader(ByVal instanceID As Integer, ByVal ShaderName As String) As Integer
            Return NotAvailable(instanceID)
        End Function

        Public Function DebenuPDFLibrarySetTextSpacing(ByVal instanceID As Integer, ByVal Spacing As Double) As Integer
            Return NotAvailable(instanceID)
        End Function

        Public Function DebenuPDFLibrarySetTextUnderline(ByVal instanceID As Integer, ByVal Underline As Integer) As Integer
            Return NotAvailable(instanceID)
        End Function

        Public Function DebenuPDFLibrarySetTextUnderlineColor(ByVal instanceID As Integer, ByVal Red As Double, ByVal Green As Double, ByVal Blue As Double) As Integer
            Return NotAvailable(instanceID)
        End Function

        Public Function DebenuPDFLibrarySetTextUnderlineColorCMYK(ByVal instanceID As Integer, ByVal C As Double, ByVal M As Double, ByVal Y As Double, ByVal K As Double) As Integer
            Return NotAvailable(instanceID)
        End Function

        Public Function DebenuPDFLibrarySetTextUnderlineColorSep(ByVal instanceID As Integer, ByVal ColorName As String, ByVal Tint As Double) As Integer
            Return NotAvailable(instanceID)
        End Function

        Public Function DebenuPDFLibrarySetTextUnderlineCustomDash(ByVal instanceID As Integer, ByVal DashPattern As String, ByVal DashPhase As Double) As Integer
            Return NotAvailable(instanceID)
        End Function

        Public Function DebenuPDFLibrarySetTextUnderlineDash(ByVal instanceID As Integer, ByVal DashOn As Double, ByVal DashOff As Double) As Integer
            Return NotAvailable(instanceID)
        End Function

        Public Function DebenuPDFLibrarySetTextUnderlineDistance(ByVal instanceID As Integer, ByVal UnderlineDistance As Double) As Integer
            Return NotAvailable(instanceID)
        End Function

        Public Function DebenuPDFLibrarySetTextUnderlineWidth(ByVal instanceID As Integer, ByVal UnderlineWidth As Double) As Integer
            Return NotAvailable(instanceID)
        End Function

        Public Function DebenuPDFLibrarySetTextWordSpacing(ByVal instanceID As Integer, ByVal WordSpacing As Double) As Integer
            Return NotAvailable(instanceID)
        End Function

        Public Function DebenuPDFLibrarySetTransparency(ByVal instanceID As Integer, ByVal Transparency As Integer) As Integer
            Return NotAvailable(instanceID)
        End Function

        Public Function DebenuPDFLibrarySetUpdateMode(ByVal instanceID As Integer, ByVal NewUpdateMode As Integer) As Integer
            Return NotAvailable(instanceID)
        End Function

        Public Function DebenuPDFLibrarySetViewerPreferences(ByVal instanceID As Integer, ByVal iOption As Integer, ByVal NewValue As Integer) As Integer
            Return NotAvailable(instanceID)
        End Function

        Public Function DebenuPDFLibrarySetXFAFormFieldAccess(ByVal instanceID As Integer, ByVal XFAFieldName As String, ByVal NewAccess As Integer) As Integer
            Return NotAvailable(instanceID)
        End Function

        Public Function DebenuPDFLibrarySetXFAFormFieldBorderColor(ByVal instanceID As Integer, ByVal XFAFieldName As String, ByVal Red As Double, ByVal Green As Double, ByVal Blue As Double) As Integer
            Return NotAvailable(instanceID)
        End Function

        Public Function DebenuPDFLibrarySetXFAFormFieldBorderPresence(ByVal instanceID As Integer, ByVal XFAFieldName As String, ByVal NewPresence As Integer) As Integer
            Return NotAvailable(instanceID)
        End Function

        Public Function DebenuPDFLibrarySetXFAFormFieldBorderWidth(ByVal instanceID As Integer, ByVal XFAFieldName As String, ByVal BorderWidth As Double) As Integer
            Return NotAvailable(instanceID)
        End Function

        Public Function DebenuPDFLibrarySetXFAFormFieldValue(ByVal instanceID As Integer, ByVal XFAFieldName As String, ByVal NewValue As String) As Integer
            Return NotAvailable(instanceID)
        End Function

        Public Function DebenuPDFLibrarySetXFAFromString(ByVal instanceID As Integer, ByVal Buffer As IntPtr, ByVal Options As Integer) As Integer
            Return NotAvailable(instanceID)
        End Function

        Public Function DebenuPDFLibrarySetupCustomPrinter(ByVal instanceID As Integer, ByVal CustomPrinterName As String, ByVal Setting As Integer, ByVal NewValue As Integer) As Integer
            Return NotAvailable(instanceID)
        End Function

        ''' <summary>
        ''' The real function signs the input file and writes the signed copy to the output name.
        ''' Here no file is read or written, and the 0 result is the only sign that nothing
        ''' happened.
        ''' </summary>
        Public Function DebenuPDFLibrarySignFile(ByVal instanceID As Integer, ByVal InputFileName As String, ByVal OpenPassword As String, ByVal SignatureFieldName As String, ByVal OutputFileName As String, ByVal PFXFileName As String, ByVal PFXPassword As String, ByVal Reason As String, ByVal Location As String, ByVal ContactInfo As String) As Integer
            Return NotAvailable(instanceID)
        End Function

        Public Function DebenuPDFLibrarySplitPageText(ByVal instanceID As Integer, ByVal Options As Integer) As Integer
            Return NotAvailable(instanceID)
        End Function

        Public Function DebenuPDFLibraryStartPath(ByVal instanceID As Integer, ByVal StartX As Double, ByVal StartY As Double) As Integer
            Return NotAvailable(instanceID)
        End Function

        Public Function DebenuPDFLibraryStoreCustomDataFromFile(ByVal instanceID As Integer, ByVal Key As String, ByVal FileName As String, ByVal Location As Integer, ByVal Options As Integer) As Integer
            Return NotAvailable(instanceID)
        End Function

        Public Function DebenuPDFLibraryStoreCustomDataFromString(ByVal instanceID As Integer, ByVal Key As String, ByVal Buffer As IntPtr, ByVal Location As Integer, ByVal Options As Integer) As Integer
            Return NotAvailable(instanceID)
        End Function

        Public Function DebenuPDFLibraryTestTempPath(ByVal instanceID As Integer) As Integer
            Return NotAvailable(instanceID)
        End Function

        Public Function DebenuPDFLibraryTransformFile(ByVal instanceID As Integer, ByVal InputFileName As String, ByVal Password As String, ByVal OutputFileName As String, ByVal TransformType As Integer, ByVal Options As Integer) As Integer
            Return NotAvailable(instanceID)
        End Function

        Public Function DebenuPDFLibraryUpdateAndFlattenFormField(ByVal instanceID As Integer, ByVal Index As Integer) As Integer
            Return NotAvailable(instanceID)
        End Function

        Public Function DebenuPDFLibraryUpdateAppearanceStream(ByVal instanceID As Integer, ByVal Index As Integer) As Integer
            Return NotAvailable(instanceID)
        End Function

        Public Function DebenuPDFLibraryUpdateTrueTypeSubsettedFont(ByVal instanceID As Integer, ByVal SubsetChars As String) As Integer
            Return NotAvailable(instanceID)
        End Function

        Public Function DebenuPDFLibraryUseKerning(ByVal instanceID As Integer, ByVal Kern As Integer) As Integer
            Return NotAvailable(instanceID)
        End Function

        Public Function DebenuPDFLibraryUseUnsafeContentStreams(ByVal instanceID As Integer, ByVal SafetyLevel As Integer) As Integer
            Return NotAvailable(instanceID)
        End Function
    End Class

End Namespace
