' Exposes setters for form fields and a few document-wide settings, and passes each call on to the
' dll object together with this instance's instanceID. Every function follows the same two-step
' path. If dll is Nothing, it returns a value from Singletons.IntConstants.GetFlag under a key of
' its own. Otherwise it forwards its arguments unchanged and in declared order, then returns
' whatever dll returns. The functions share only the dll and instanceID state of the partial
' class, do no validation, conversion or caching, and need no call order among themselves here.
Imports System.Runtime.InteropServices

Namespace DebenuPDFLibraryDLL1811


    Partial Public Class PDFLibrary


#Region "DebenuPDFLibrary Functions - Imported from DLL Interface"


        ''' <summary>
        ''' Red, Green and Blue go through as Double with no clamping or scaling. For example, (3,
        ''' 1.0, 0.5, 0.0) reaches dll as (instanceID, 3, 1.0, 0.5, 0.0), and the Integer dll
        ''' returns is handed straight back.
        ''' </summary>
        Public Function SetFormFieldBackgroundColor(ByVal Index As Integer, ByVal Red As Double, ByVal Green As Double, ByVal Blue As Double) As Integer


            ' The guard runs before any argument is touched. When dll is Nothing, nothing is
            ' forwarded, the arguments have no effect, and the result comes solely from GetFlag.
            If dll Is Nothing Then
                ' Through this file the GetFlag keys rise by 4 from each function to the next,
                ' from 6412 here to 6652 in SetHTMLBoldFont. Each of the 61 functions therefore
                ' looks up its fallback result under a distinct key, which should stay paired with
                ' its function when code is moved or copied.
                Return Singletons.IntConstants.GetFlag(6412)
            End If
            ' instanceID always goes first, so dll applies the change to this PDFLibrary object's
            ' state. The remaining arguments keep the order of the wrapper's own parameters.
            Return dll.DebenuPDFLibrarySetFormFieldBackgroundColor(instanceID, Index, Red, Green, Blue)


        End Function

        ''' <summary>
        ''' The four components are forwarded in C, M, Y, K order. Because all four are Double,
        ''' reordering these parameters would still compile but would pass each value into the wrong
        ''' channel.
        ''' </summary>
        Public Function SetFormFieldBackgroundColorCMYK(ByVal Index As Integer, ByVal C As Double, ByVal M As Double, ByVal Y As Double, ByVal K As Double) As Integer


            If dll Is Nothing Then
                Return Singletons.IntConstants.GetFlag(6416)
            End If
            Return dll.DebenuPDFLibrarySetFormFieldBackgroundColorCMYK(instanceID, Index, C, M, Y, K)


        End Function

        ''' <summary>
        ''' A single Gray Double follows Index. With key 6420, this has the same guard-and-forward
        ''' shape as the RGB form.
        ''' </summary>
        Public Function SetFormFieldBackgroundColorGray(ByVal Index As Integer, ByVal Gray As Double) As Integer


            If dll Is Nothing Then
                Return Singletons.IntConstants.GetFlag(6420)
            End If
            Return dll.DebenuPDFLibrarySetFormFieldBackgroundColorGray(instanceID, Index, Gray)


        End Function

        ''' <summary>
        ''' ColorName and Tint pass through untouched. An empty or Nothing ColorName is not
        ''' intercepted here and reaches dll exactly as given.
        ''' </summary>
        Public Function SetFormFieldBackgroundColorSep(ByVal Index As Integer, ByVal ColorName As String, ByVal Tint As Double) As Integer


            If dll Is Nothing Then
                Return Singletons.IntConstants.GetFlag(6424)
            End If
            Return dll.DebenuPDFLibrarySetFormFieldBackgroundColorSep(instanceID, Index, ColorName, Tint)


        End Function

        ''' <summary>
        ''' The border colour setters here and below mirror the four background forms (RGB, CMYK,
        ''' Gray, Sep) with keys 6428 to 6440. They differ only in which dll entry they call.
        ''' </summary>
        Public Function SetFormFieldBorderColor(ByVal Index As Integer, ByVal Red As Double, ByVal Green As Double, ByVal Blue As Double) As Integer


            If dll Is Nothing Then
                Return Singletons.IntConstants.GetFlag(6428)
            End If
            Return dll.DebenuPDFLibrarySetFormFieldBorderColor(instanceID, Index, Red, Green, Blue)


        End Function

        Public Function SetFormFieldBorderColorCMYK(ByVal Index As Integer, ByVal C As Double, ByVal M As Double, ByVal Y As Double, ByVal K As Double) As Integer


            If dll Is Nothing Then
                Return Singletons.IntConstants.GetFlag(6432)
            End If
            Return dll.DebenuPDFLibrarySetFormFieldBorderColorCMYK(instanceID, Index, C, M, Y, K)


        End Function

        Public Function SetFormFieldBorderColorGray(ByVal Index As Integer, ByVal Gray As Double) As Integer


            If dll Is Nothing Then
                Return Singletons.IntConstants.GetFlag(6436)
            End If
            Return dll.DebenuPDFLibrarySetFormFieldBorderColorGray(instanceID, Index, Gray)


        End Function

        ''' <summary>
        ''' Like the background Sep form, this takes the separation name before the tint, and
        ''' neither value is checked before forwarding.
        ''' </summary>
        Public Function SetFormFieldBorderColorSep(ByVal Index As Integer, ByVal ColorName As String, ByVal Tint As Double) As Integer


            If dll Is Nothing Then
                Return Singletons.IntConstants.GetFlag(6440)
            End If
            Return dll.DebenuPDFLibrarySetFormFieldBorderColorSep(instanceID, Index, ColorName, Tint)


        End Function

        ''' <summary>
        ''' Width, DashOn and DashOff are Double while Style is Integer, and all are positional. A
        ''' call such as (1, 2.0, 1, 3.0, 1.5) arrives as Width 2.0, Style 1, DashOn 3.0, DashOff
        ''' 1.5.
        ''' </summary>
        Public Function SetFormFieldBorderStyle(ByVal Index As Integer, ByVal Width As Double, ByVal Style As Integer, ByVal DashOn As Double, ByVal DashOff As Double) As Integer


            If dll Is Nothing Then
                Return Singletons.IntConstants.GetFlag(6444)
            End If
            Return dll.DebenuPDFLibrarySetFormFieldBorderStyle(instanceID, Index, Width, Style, DashOn, DashOff)


        End Function

        ''' <summary>
        ''' The bounds go through as Left, Top, Width, Height, and the wrapper derives nothing from
        ''' them. A zero or negative Width or Height therefore reaches dll unchanged.
        ''' </summary>
        Public Function SetFormFieldBounds(ByVal Index As Integer, ByVal Left As Double, ByVal Top As Double, ByVal Width As Double, ByVal Height As Double) As Integer


            If dll Is Nothing Then
                Return Singletons.IntConstants.GetFlag(6448)
            End If
            Return dll.DebenuPDFLibrarySetFormFieldBounds(instanceID, Index, Left, Top, Width, Height)


        End Function

        ''' <summary>
        ''' Index and Order are both Integer, so swapping the two arguments at a call site compiles
        ''' silently. SetFormFieldTabOrder below has the same shape.
        ''' </summary>
        Public Function SetFormFieldCalcOrder(ByVal Index As Integer, ByVal Order As Integer) As Integer


            If dll Is Nothing Then
                Return Singletons.IntConstants.GetFlag(6452)
            End If
            Return dll.DebenuPDFLibrarySetFormFieldCalcOrder(instanceID, Index, Order)


        End Function

        ''' <summary>
        ''' NewCaption is forwarded as given; the wrapper neither trims nor length-checks it.
        ''' </summary>
        Public Function SetFormFieldCaption(ByVal Index As Integer, ByVal NewCaption As String) As Integer


            If dll Is Nothing Then
                Return Singletons.IntConstants.GetFlag(6456)
            End If
            Return dll.DebenuPDFLibrarySetFormFieldCaption(instanceID, Index, NewCaption)


        End Function

        Public Function SetFormFieldCheckStyle(ByVal Index As Integer, ByVal CheckStyle As Integer, ByVal Position As Integer) As Integer


            If dll Is Nothing Then
                Return Singletons.IntConstants.GetFlag(6460)
            End If
            Return dll.DebenuPDFLibrarySetFormFieldCheckStyle(instanceID, Index, CheckStyle, Position)


        End Function

        ''' <summary>
        ''' Unlike the other RGB setters, this one takes a SetType Integer between Index and the
        ''' colour values, and it is forwarded in that same second-after-Index slot.
        ''' </summary>
        Public Function SetFormFieldCheckboxColor(ByVal Index As Integer, ByVal SetType As Integer, ByVal Red As Double, ByVal Green As Double, ByVal Blue As Double) As Integer


            If dll Is Nothing Then
                Return Singletons.IntConstants.GetFlag(6464)
            End If
            Return dll.DebenuPDFLibrarySetFormFieldCheckboxColor(instanceID, Index, SetType, Red, Green, Blue)


        End Function

        ''' <summary>
        ''' Like SetFormFieldTitle further down, this forwards Index and a title string. They differ
        ''' only in the dll entry called and the fallback key.
        ''' </summary>
        Public Function SetFormFieldChildTitle(ByVal Index As Integer, ByVal NewTitle As String) As Integer


            If dll Is Nothing Then
                Return Singletons.IntConstants.GetFlag(6468)
            End If
            Return dll.DebenuPDFLibrarySetFormFieldChildTitle(instanceID, Index, NewTitle)


        End Function

        ''' <summary>
        ''' SubName and DisplayName are both String and are forwarded in that order after SubIndex.
        ''' Mixing them up at a call site would not be caught by the compiler.
        ''' </summary>
        Public Function SetFormFieldChoiceSub(ByVal Index As Integer, ByVal SubIndex As Integer, ByVal SubName As String, ByVal DisplayName As String) As Integer


            If dll Is Nothing Then
                Return Singletons.IntConstants.GetFlag(6472)
            End If
            Return dll.DebenuPDFLibrarySetFormFieldChoiceSub(instanceID, Index, SubIndex, SubName, DisplayName)


        End Function

        ''' <summary>
        ''' ChoiceType is passed as a raw Integer after Index, with no range check.
        ''' </summary>
        Public Function SetFormFieldChoiceType(ByVal Index As Integer, ByVal ChoiceType As Integer) As Integer


            If dll Is Nothing Then
                Return Singletons.IntConstants.GetFlag(6476)
            End If
            Return dll.DebenuPDFLibrarySetFormFieldChoiceType(instanceID, Index, ChoiceType)


        End Function

        ''' <summary>
        ''' The SetFormFieldColor group follows the same RGB, CMYK and Sep argument layouts as the
        ''' background and border setters, under keys 6480 to 6488.
        ''' </summary>
        Public Function SetFormFieldColor(ByVal Index As Integer, ByVal Red As Double, ByVal Green As Double, ByVal Blue As Double) As Integer


            If dll Is Nothing Then
                Return Singletons.IntConstants.GetFlag(6480)
            End If
            Return dll.DebenuPDFLibrarySetFormFieldColor(instanceID, Index, Red, Green, Blue)


        End Function

        Public Function SetFormFieldColorCMYK(ByVal Index As Integer, ByVal C As Double, ByVal M As Double, ByVal Y As Double, ByVal K As Double) As Integer


            If dll Is Nothing Then
                Return Singletons.IntConstants.GetFlag(6484)
            End If
            Return dll.DebenuPDFLibrarySetFormFieldColorCMYK(instanceID, Index, C, M, Y, K)


        End Function

        Public Function SetFormFieldColorSep(ByVal Index As Integer, ByVal ColorName As String, ByVal Tint As Double) As Integer


            If dll Is Nothing Then
                Return Singletons.IntConstants.GetFlag(6488)
            End If
            Return dll.DebenuPDFLibrarySetFormFieldColorSep(instanceID, Index, ColorName, Tint)


        End Function

        ''' <summary>
        ''' Comb is an Integer rather than a Boolean, so any Integer value, not just 0 or 1, reaches
        ''' dll.
        ''' </summary>
        Public Function SetFormFieldComb(ByVal Index As Integer, ByVal Comb As Integer) As Integer


            If dll Is Nothing Then
                Return Singletons.IntConstants.GetFlag(6492)
            End If
            Return dll.DebenuPDFLibrarySetFormFieldComb(instanceID, Index, Comb)


        End Function

        ''' <summary>
        ''' Key and NewValue are strings, followed by StorageType and Options as Integers, and all
        ''' are forwarded positionally. Whatever StorageType selects is decided in dll, not here.
        ''' </summary>
        Public Function SetFormFieldCustomDict(ByVal Index As Integer, ByVal Key As String, ByVal NewValue As String, ByVal StorageType As Integer, ByVal Options As Integer) As Integer


            If dll Is Nothing Then
                Return Singletons.IntConstants.GetFlag(6496)
            End If
            Return dll.DebenuPDFLibrarySetFormFieldCustomDict(instanceID, Index, Key, NewValue, StorageType, Options)


        End Function

        ''' <summary>
        ''' This form forwards only Index and the new default string. The Ex variant below appends
        ''' Options as a final Integer and otherwise behaves the same.
        ''' </summary>
        Public Function SetFormFieldDefaultValue(ByVal Index As Integer, ByVal NewDefaultValue As String) As Integer


            If dll Is Nothing Then
                Return Singletons.IntConstants.GetFlag(6500)
            End If
            Return dll.DebenuPDFLibrarySetFormFieldDefaultValue(instanceID, Index, NewDefaultValue)


        End Function

        Public Function SetFormFieldDefaultValueEx(ByVal Index As Integer, ByVal NewDefaultValue As String, ByVal Options As Integer) As Integer


            If dll Is Nothing Then
                Return Singletons.IntConstants.GetFlag(6504)
            End If
            Return dll.DebenuPDFLibrarySetFormFieldDefaultValueEx(instanceID, Index, NewDefaultValue, Options)


        End Function

        Public Function SetFormFieldDescription(ByVal Index As Integer, ByVal NewDescription As String) As Integer


            If dll Is Nothing Then
                Return Singletons.IntConstants.GetFlag(6508)
            End If
            Return dll.DebenuPDFLibrarySetFormFieldDescription(instanceID, Index, NewDescription)


        End Function

        ''' <summary>
        ''' NewFlags goes through as one Integer. The wrapper does not combine, mask or read back
        ''' bits, so dll receives exactly the value supplied.
        ''' </summary>
        Public Function SetFormFieldFlags(ByVal Index As Integer, ByVal NewFlags As Integer) As Integer


            If dll Is Nothing Then
                Return Singletons.IntConstants.GetFlag(6512)
            End If
            Return dll.DebenuPDFLibrarySetFormFieldFlags(instanceID, Index, NewFlags)


        End Function

        ''' <summary>
        ''' This setter takes a FontIndex Integer. SetFormFieldStandardFont further down takes a
        ''' StandardFontID instead; both are forwarded without lookup.
        ''' </summary>
        Public Function SetFormFieldFont(ByVal Index As Integer, ByVal FontIndex As Integer) As Integer


            If dll Is Nothing Then
                Return Singletons.IntConstants.GetFlag(6516)
            End If
            Return dll.DebenuPDFLibrarySetFormFieldFont(instanceID, Index, FontIndex)


        End Function

        ''' <summary>
        ''' There is no Index parameter, so only instanceID and NewFormatMode are forwarded. The
        ''' call is therefore not tied to any single field.
        ''' </summary>
        Public Function SetFormFieldFormatMode(ByVal NewFormatMode As Integer) As Integer


            If dll Is Nothing Then
                Return Singletons.IntConstants.GetFlag(6520)
            End If
            Return dll.DebenuPDFLibrarySetFormFieldFormatMode(instanceID, NewFormatMode)


        End Function

        ''' <summary>
        ''' NewMode is forwarded unchanged after Index; the wrapper does not check it against any
        ''' set of values.
        ''' </summary>
        Public Function SetFormFieldHighlightMode(ByVal Index As Integer, ByVal NewMode As Integer) As Integer


            If dll Is Nothing Then
                Return Singletons.IntConstants.GetFlag(6524)
            End If
            Return dll.DebenuPDFLibrarySetFormFieldHighlightMode(instanceID, Index, NewMode)


        End Function

        ''' <summary>
        ''' IconType and CaptureID are forwarded after Index. The wrapper does not check that
        ''' CaptureID refers to anything.
        ''' </summary>
        Public Function SetFormFieldIcon(ByVal Index As Integer, ByVal IconType As Integer, ByVal CaptureID As Integer) As Integer


            If dll Is Nothing Then
                Return Singletons.IntConstants.GetFlag(6528)
            End If
            Return dll.DebenuPDFLibrarySetFormFieldIcon(instanceID, Index, IconType, CaptureID)


        End Function

        ''' <summary>
        ''' All five values after Index are Integer, including Scale. They are forwarded in
        ''' Placement, Scale, ScaleType, HorizontalShift, VerticalShift order, which callers must
        ''' match.
        ''' </summary>
        Public Function SetFormFieldIconStyle(ByVal Index As Integer, ByVal Placement As Integer, ByVal Scale As Integer, ByVal ScaleType As Integer, ByVal HorizontalShift As Integer, ByVal VerticalShift As Integer) As Integer


            If dll Is Nothing Then
                Return Singletons.IntConstants.GetFlag(6532)
            End If
            Return dll.DebenuPDFLibrarySetFormFieldIconStyle(instanceID, Index, Placement, Scale, ScaleType, HorizontalShift, VerticalShift)


        End Function

        ''' <summary>
        ''' FieldList and Delimiter go through as two whole strings. The wrapper does no splitting
        ''' of FieldList on Delimiter itself.
        ''' </summary>
        Public Function SetFormFieldLockAction(ByVal Index As Integer, ByVal LockAction As Integer, ByVal FieldList As String, ByVal Delimiter As String) As Integer


            If dll Is Nothing Then
                Return Singletons.IntConstants.GetFlag(6536)
            End If
            Return dll.DebenuPDFLibrarySetFormFieldLockAction(instanceID, Index, LockAction, FieldList, Delimiter)


        End Function

        Public Function SetFormFieldMaxLen(ByVal Index As Integer, ByVal NewMaxLen As Integer) As Integer


            If dll Is Nothing Then
                Return Singletons.IntConstants.GetFlag(6540)
            End If
            Return dll.DebenuPDFLibrarySetFormFieldMaxLen(instanceID, Index, NewMaxLen)


        End Function

        ''' <summary>
        ''' The XMP string is passed through in one piece, with no parsing or well-formedness check
        ''' at this layer.
        ''' </summary>
        Public Function SetFormFieldMetadata(ByVal Index As Integer, ByVal XMP As String) As Integer


            If dll Is Nothing Then
                Return Singletons.IntConstants.GetFlag(6544)
            End If
            Return dll.DebenuPDFLibrarySetFormFieldMetadata(instanceID, Index, XMP)


        End Function

        ''' <summary>
        ''' NoExport, and Printable, iReadOnly, Required and Visible below, are Integer parameters.
        ''' Each is forwarded verbatim, so values other than 0 and 1 reach dll.
        ''' </summary>
        Public Function SetFormFieldNoExport(ByVal Index As Integer, ByVal NoExport As Integer) As Integer


            If dll Is Nothing Then
                Return Singletons.IntConstants.GetFlag(6548)
            End If
            Return dll.DebenuPDFLibrarySetFormFieldNoExport(instanceID, Index, NoExport)


        End Function

        ''' <summary>
        ''' OptionalContentGroupID is forwarded as a plain Integer; no existence check happens here.
        ''' </summary>
        Public Function SetFormFieldOptional(ByVal Index As Integer, ByVal OptionalContentGroupID As Integer) As Integer


            If dll Is Nothing Then
                Return Singletons.IntConstants.GetFlag(6552)
            End If
            Return dll.DebenuPDFLibrarySetFormFieldOptional(instanceID, Index, OptionalContentGroupID)


        End Function

        ''' <summary>
        ''' NewPage is forwarded unchanged, so a zero or out-of-range page number is left for dll to
        ''' handle.
        ''' </summary>
        Public Function SetFormFieldPage(ByVal Index As Integer, ByVal NewPage As Integer) As Integer


            If dll Is Nothing Then
                Return Singletons.IntConstants.GetFlag(6556)
            End If
            Return dll.DebenuPDFLibrarySetFormFieldPage(instanceID, Index, NewPage)


        End Function

        Public Function SetFormFieldPrintable(ByVal Index As Integer, ByVal Printable As Integer) As Integer


            If dll Is Nothing Then
                Return Singletons.IntConstants.GetFlag(6560)
            End If
            Return dll.DebenuPDFLibrarySetFormFieldPrintable(instanceID, Index, Printable)


        End Function

        Public Function SetFormFieldReadOnly(ByVal Index As Integer, ByVal iReadOnly As Integer) As Integer


            If dll Is Nothing Then
                Return Singletons.IntConstants.GetFlag(6564)
            End If
            Return dll.DebenuPDFLibrarySetFormFieldReadOnly(instanceID, Index, iReadOnly)


        End Function

        Public Function SetFormFieldRequired(ByVal Index As Integer, ByVal Required As Integer) As Integer


            If dll Is Nothing Then
                Return Singletons.IntConstants.GetFlag(6568)
            End If
            Return dll.DebenuPDFLibrarySetFormFieldRequired(instanceID, Index, Required)


        End Function

        ''' <summary>
        ''' ActionType is a String here rather than an Integer code. The same holds for both submit
        ''' action setters further down.
        ''' </summary>
        Public Function SetFormFieldResetAction(ByVal Index As Integer, ByVal ActionType As String) As Integer


            If dll Is Nothing Then
                Return Singletons.IntConstants.GetFlag(6572)
            End If
            Return dll.DebenuPDFLibrarySetFormFieldResetAction(instanceID, Index, ActionType)


        End Function

        ''' <summary>
        ''' Key and NewValue are both strings and are forwarded in that order after Index.
        ''' </summary>
        Public Function SetFormFieldRichTextString(ByVal Index As Integer, ByVal Key As String, ByVal NewValue As String) As Integer


            If dll Is Nothing Then
                Return Singletons.IntConstants.GetFlag(6576)
            End If
            Return dll.DebenuPDFLibrarySetFormFieldRichTextString(instanceID, Index, Key, NewValue)


        End Function

        ''' <summary>
        ''' Angle is an Integer, so fractional rotations cannot be expressed through this wrapper.
        ''' </summary>
        Public Function SetFormFieldRotation(ByVal Index As Integer, ByVal Angle As Integer) As Integer


            If dll Is Nothing Then
                Return Singletons.IntConstants.GetFlag(6580)
            End If
            Return dll.DebenuPDFLibrarySetFormFieldRotation(instanceID, Index, Angle)


        End Function

        ''' <summary>
        ''' ImageID and Options follow Index in that order.
        ''' </summary>
        Public Function SetFormFieldSignatureImage(ByVal Index As Integer, ByVal ImageID As Integer, ByVal Options As Integer) As Integer


            If dll Is Nothing Then
                Return Singletons.IntConstants.GetFlag(6584)
            End If
            Return dll.DebenuPDFLibrarySetFormFieldSignatureImage(instanceID, Index, ImageID, Options)


        End Function

        Public Function SetFormFieldStandardFont(ByVal Index As Integer, ByVal StandardFontID As Integer) As Integer


            If dll Is Nothing Then
                Return Singletons.IntConstants.GetFlag(6588)
            End If
            Return dll.DebenuPDFLibrarySetFormFieldStandardFont(instanceID, Index, StandardFontID)


        End Function

        ''' <summary>
        ''' Link is forwarded after ActionType. The Ex form below adds a Flags Integer as the final
        ''' argument and is otherwise identical.
        ''' </summary>
        Public Function SetFormFieldSubmitAction(ByVal Index As Integer, ByVal ActionType As String, ByVal Link As String) As Integer


            If dll Is Nothing Then
                Return Singletons.IntConstants.GetFlag(6592)
            End If
            Return dll.DebenuPDFLibrarySetFormFieldSubmitAction(instanceID, Index, ActionType, Link)


        End Function

        Public Function SetFormFieldSubmitActionEx(ByVal Index As Integer, ByVal ActionType As String, ByVal Link As String, ByVal Flags As Integer) As Integer


            If dll Is Nothing Then
                Return Singletons.IntConstants.GetFlag(6596)
            End If
            Return dll.DebenuPDFLibrarySetFormFieldSubmitActionEx(instanceID, Index, ActionType, Link, Flags)


        End Function

        Public Function SetFormFieldTabOrder(ByVal Index As Integer, ByVal Order As Integer) As Integer


            If dll Is Nothing Then
                Return Singletons.IntConstants.GetFlag(6600)
            End If
            Return dll.DebenuPDFLibrarySetFormFieldTabOrder(instanceID, Index, Order)


        End Function

        ''' <summary>
        ''' Five Integer switches are forwarded in fixed order: Multiline, Password, FileSelect,
        ''' DoNotSpellCheck, DoNotScroll. For example, (4, 1, 0, 0, 0, 0) passes a nonzero value
        ''' only in the Multiline position.
        ''' </summary>
        Public Function SetFormFieldTextFlags(ByVal Index As Integer, ByVal Multiline As Integer, ByVal Password As Integer, ByVal FileSelect As Integer, ByVal DoNotSpellCheck As Integer, ByVal DoNotScroll As Integer) As Integer


            If dll Is Nothing Then
                Return Singletons.IntConstants.GetFlag(6604)
            End If
            Return dll.DebenuPDFLibrarySetFormFieldTextFlags(instanceID, Index, Multiline, Password, FileSelect, DoNotSpellCheck, DoNotScroll)


        End Function

        ''' <summary>
        ''' NewTextSize is a Double, and unlike most numeric settings in this file it is not rounded
        ''' to Integer by the signature.
        ''' </summary>
        Public Function SetFormFieldTextSize(ByVal Index As Integer, ByVal NewTextSize As Double) As Integer


            If dll Is Nothing Then
                Return Singletons.IntConstants.GetFlag(6608)
            End If
            Return dll.DebenuPDFLibrarySetFormFieldTextSize(instanceID, Index, NewTextSize)


        End Function

        Public Function SetFormFieldTitle(ByVal Index As Integer, ByVal NewTitle As String) As Integer


            If dll Is Nothing Then
                Return Singletons.IntConstants.GetFlag(6612)
            End If
            Return dll.DebenuPDFLibrarySetFormFieldTitle(instanceID, Index, NewTitle)


        End Function

        ''' <summary>
        ''' This forwards Index and NewValue. SetFormFieldValueEx below adds Options last, and
        ''' SetFormFieldValueByTitle replaces Index with a Title string.
        ''' </summary>
        Public Function SetFormFieldValue(ByVal Index As Integer, ByVal NewValue As String) As Integer


            If dll Is Nothing Then
                Return Singletons.IntConstants.GetFlag(6616)
            End If
            Return dll.DebenuPDFLibrarySetFormFieldValue(instanceID, Index, NewValue)


        End Function

        ''' <summary>
        ''' The field is chosen by Title instead of Index, so the dll call receives (instanceID,
        ''' Title, NewValue) with no Index argument at all.
        ''' </summary>
        Public Function SetFormFieldValueByTitle(ByVal Title As String, ByVal NewValue As String) As Integer


            If dll Is Nothing Then
                Return Singletons.IntConstants.GetFlag(6620)
            End If
            Return dll.DebenuPDFLibrarySetFormFieldValueByTitle(instanceID, Title, NewValue)


        End Function

        Public Function SetFormFieldValueEx(ByVal Index As Integer, ByVal NewValue As String, ByVal Options As Integer) As Integer


            If dll Is Nothing Then
                Return Singletons.IntConstants.GetFlag(6624)
            End If
            Return dll.DebenuPDFLibrarySetFormFieldValueEx(instanceID, Index, NewValue, Options)


        End Function

        Public Function SetFormFieldVisible(ByVal Index As Integer, ByVal Visible As Integer) As Integer


            If dll Is Nothing Then
                Return Singletons.IntConstants.GetFlag(6628)
            End If
            Return dll.DebenuPDFLibrarySetFormFieldVisible(instanceID, Index, Visible)


        End Function

        ''' <summary>
        ''' DLLFileName is forwarded as a plain string. The wrapper does not check that the file
        ''' exists or can be loaded.
        ''' </summary>
        Public Function SetGDIPlusFileName(ByVal DLLFileName As String) As Integer


            If dll Is Nothing Then
                Return Singletons.IntConstants.GetFlag(6632)
            End If
            Return dll.DebenuPDFLibrarySetGDIPlusFileName(instanceID, DLLFileName)


        End Function

        ''' <summary>
        ''' OptionID and NewValue are two Integers with no Index; swapping them compiles without
        ''' complaint.
        ''' </summary>
        Public Function SetGDIPlusOptions(ByVal OptionID As Integer, ByVal NewValue As Integer) As Integer


            If dll Is Nothing Then
                Return Singletons.IntConstants.GetFlag(6636)
            End If
            Return dll.DebenuPDFLibrarySetGDIPlusOptions(instanceID, OptionID, NewValue)


        End Function

        ''' <summary>
        ''' The SetGlobal setters here and below take one Integer each and no Index. They forward
        ''' only instanceID and that value.
        ''' </summary>
        Public Function SetGlobalMeasurementUnits(ByVal MeasurementUnits As Integer) As Integer


            If dll Is Nothing Then
                Return Singletons.IntConstants.GetFlag(6640)
            End If
            Return dll.DebenuPDFLibrarySetGlobalMeasurementUnits(instanceID, MeasurementUnits)


        End Function

        Public Function SetGlobalOrigin(ByVal Origin As Integer) As Integer


            If dll Is Nothing Then
                Return Singletons.IntConstants.GetFlag(6644)
            End If
            Return dll.DebenuPDFLibrarySetGlobalOrigin(instanceID, Origin)


        End Function

        ''' <summary>
        ''' NewScale is declared as Integer, so a fractional scale cannot pass through this wrapper.
        ''' </summary>
        Public Function SetGlobalScale(ByVal NewScale As Integer) As Integer


            If dll Is Nothing Then
                Return Singletons.IntConstants.GetFlag(6648)
            End If
            Return dll.DebenuPDFLibrarySetGlobalScale(instanceID, NewScale)


        End Function

        ''' <summary>
        ''' FontSet, a String, is forwarded before FontID, an Integer. This is the last function in
        ''' the file and uses the highest fallback key, 6652.
        ''' </summary>
        Public Function SetHTMLBoldFont(ByVal FontSet As String, ByVal FontID As Integer) As Integer


            If dll Is Nothing Then
                Return Singletons.IntConstants.GetFlag(6652)
            End If
            Return dll.DebenuPDFLibrarySetHTMLBoldFont(instanceID, FontSet, FontID)


        End Function


#End Region


    End Class

End Namespace
