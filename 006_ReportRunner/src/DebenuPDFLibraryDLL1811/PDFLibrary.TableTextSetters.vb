' Exposes setters on PDFLibrary for signing processes, table borders and cells, text styling, text
' extraction, temporary storage, update mode, viewer preferences and XFA form fields, each as a
' thin pass-through to the native dll object. Every method has the same two-branch shape. When the
' dll field is Nothing, it returns the integer that Singletons.IntConstants.GetFlag yields for a
' key chosen for that method. Otherwise it puts the shared instanceID in front of its own
' arguments and returns the dll call's result unchanged. The methods keep no state of their own
' and need no call order among themselves, relying only on dll and instanceID held elsewhere in
' the partial class.
Namespace DebenuPDFLibraryDLL1811
Partial Public Class PDFLibrary

    ''' <summary>
    ''' SignProcessID and SubFilter are forwarded without any check here, so an unknown process ID
    ''' or filter code is handled, or not, only by the native call.
    ''' </summary>
    Public Function SetSignProcessSubFilter(ByVal SignProcessID As Integer, ByVal SubFilter As Integer) As Integer
        If dll Is Nothing Then
          ' Each wrapper passes its own key to GetFlag; copying a method and forgetting to change
          ' the key would make two wrappers share the same fallback value.
          Return Singletons.IntConstants.GetFlag(7104)
        Else
          Return dll.DebenuPDFLibrarySetSignProcessSubFilter(instanceID, SignProcessID, SubFilter)
        End If
    End Function

    ''' <summary>
    ''' TimestampURL is handed over as a plain string with no format check or trimming, and Options
    ''' travels alongside it untouched; a Nothing URL reaches the dll method as Nothing.
    ''' </summary>
    Public Function SetSignProcessTimestampURL(ByVal SignProcessID As Integer, ByVal TimestampURL As String, ByVal Options As Integer) As Integer
        If dll Is Nothing Then
          Return Singletons.IntConstants.GetFlag(7108)
        Else
          Return dll.DebenuPDFLibrarySetSignProcessTimestampURL(instanceID, SignProcessID, TimestampURL, Options)
        End If
    End Function

    ''' <summary>
    ''' Mode is a string rather than an integer code and goes through verbatim, so spelling and
    ''' casing are whatever the caller supplies.
    ''' </summary>
    Public Function SetTabOrderMode(ByVal Mode As String) As Integer
        If dll Is Nothing Then
          Return Singletons.IntConstants.GetFlag(7112)
        Else
          Return dll.DebenuPDFLibrarySetTabOrderMode(instanceID, Mode)
        End If
    End Function

    ''' <summary>
    ''' BorderIndex follows TableID directly here; the three channel Doubles are not clamped or
    ''' scaled, so out-of-range colour values are not caught at this level.
    ''' </summary>
    Public Function SetTableBorderColor(ByVal TableID As Integer, ByVal BorderIndex As Integer, ByVal Red As Double, ByVal Green As Double, ByVal Blue As Double) As Integer
        If dll Is Nothing Then
          Return Singletons.IntConstants.GetFlag(7116)
        Else
          Return dll.DebenuPDFLibrarySetTableBorderColor(instanceID, TableID, BorderIndex, Red, Green, Blue)
        End If
    End Function

    ''' <summary>
    ''' Keeps the same TableID and BorderIndex lead as the RGB setter and replaces the three
    ''' channels with four Doubles, forwarded in C, M, Y, K order because the call is positional.
    ''' </summary>
    Public Function SetTableBorderColorCMYK(ByVal TableID As Integer, ByVal BorderIndex As Integer, ByVal C As Double, ByVal M As Double, ByVal Y As Double, ByVal K As Double) As Integer
        If dll Is Nothing Then
          Return Singletons.IntConstants.GetFlag(7120)
        Else
          Return dll.DebenuPDFLibrarySetTableBorderColorCMYK(instanceID, TableID, BorderIndex, C, M, Y, K)
        End If
    End Function

    ''' <summary>
    ''' NewWidth is a Double passed as given; zero or negative widths are not rejected here.
    ''' </summary>
    Public Function SetTableBorderWidth(ByVal TableID As Integer, ByVal BorderIndex As Integer, ByVal NewWidth As Double) As Integer
        If dll Is Nothing Then
          Return Singletons.IntConstants.GetFlag(7124)
        Else
          Return dll.DebenuPDFLibrarySetTableBorderWidth(instanceID, TableID, BorderIndex, NewWidth)
        End If
    End Function

    ''' <summary>
    ''' A block of cells is given by two corners, forwarded in the order FirstRow, FirstColumn,
    ''' LastRow, LastColumn. For example, 1, 1, 3, 2 is passed exactly as those four numbers.
    ''' Reversed or out-of-range bounds are not swapped or checked here.
    ''' </summary>
    Public Function SetTableCellAlignment(ByVal TableID As Integer, ByVal FirstRow As Integer, ByVal FirstColumn As Integer, ByVal LastRow As Integer, ByVal LastColumn As Integer, ByVal NewCellAlignment As Integer) As Integer
        If dll Is Nothing Then
          Return Singletons.IntConstants.GetFlag(7128)
        Else
          Return dll.DebenuPDFLibrarySetTableCellAlignment(instanceID, TableID, FirstRow, FirstColumn, LastRow, LastColumn, NewCellAlignment)
        End If
    End Function

    ''' <summary>
    ''' Uses the same four-bound range convention as SetTableCellAlignment, with the RGB channels
    ''' appended after LastColumn.
    ''' </summary>
    Public Function SetTableCellBackgroundColor(ByVal TableID As Integer, ByVal FirstRow As Integer, ByVal FirstColumn As Integer, ByVal LastRow As Integer, ByVal LastColumn As Integer, ByVal Red As Double, ByVal Green As Double, ByVal Blue As Double) As Integer
        If dll Is Nothing Then
          Return Singletons.IntConstants.GetFlag(7132)
        Else
          Return dll.DebenuPDFLibrarySetTableCellBackgroundColor(instanceID, TableID, FirstRow, FirstColumn, LastRow, LastColumn, Red, Green, Blue)
        End If
    End Function

    ''' <summary>
    ''' Same range as the RGB background setter, followed by four CMYK Doubles instead of three
    ''' channels.
    ''' </summary>
    Public Function SetTableCellBackgroundColorCMYK(ByVal TableID As Integer, ByVal FirstRow As Integer, ByVal FirstColumn As Integer, ByVal LastRow As Integer, ByVal LastColumn As Integer, ByVal C As Double, ByVal M As Double, ByVal Y As Double, ByVal K As Double) As Integer
        If dll Is Nothing Then
          Return Singletons.IntConstants.GetFlag(7136)
        Else
          Return dll.DebenuPDFLibrarySetTableCellBackgroundColorCMYK(instanceID, TableID, FirstRow, FirstColumn, LastRow, LastColumn, C, M, Y, K)
        End If
    End Function

    ''' <summary>
    ''' BorderIndex comes after the cell range here, whereas SetTableBorderColor takes it straight
    ''' after TableID. Arguments are positional, so this order has to match the dll signature
    ''' exactly.
    ''' </summary>
    Public Function SetTableCellBorderColor(ByVal TableID As Integer, ByVal FirstRow As Integer, ByVal FirstColumn As Integer, ByVal LastRow As Integer, ByVal LastColumn As Integer, ByVal BorderIndex As Integer, ByVal Red As Double, ByVal Green As Double, ByVal Blue As Double) As Integer
        If dll Is Nothing Then
          Return Singletons.IntConstants.GetFlag(7140)
        Else
          Return dll.DebenuPDFLibrarySetTableCellBorderColor(instanceID, TableID, FirstRow, FirstColumn, LastRow, LastColumn, BorderIndex, Red, Green, Blue)
        End If
    End Function

    ''' <summary>
    ''' Mirrors SetTableCellBorderColor argument for argument up to BorderIndex, then sends four
    ''' CMYK values.
    ''' </summary>
    Public Function SetTableCellBorderColorCMYK(ByVal TableID As Integer, ByVal FirstRow As Integer, ByVal FirstColumn As Integer, ByVal LastRow As Integer, ByVal LastColumn As Integer, ByVal BorderIndex As Integer, ByVal C As Double, ByVal M As Double, ByVal Y As Double, ByVal K As Double) As Integer
        If dll Is Nothing Then
          Return Singletons.IntConstants.GetFlag(7144)
        Else
          Return dll.DebenuPDFLibrarySetTableCellBorderColorCMYK(instanceID, TableID, FirstRow, FirstColumn, LastRow, LastColumn, BorderIndex, C, M, Y, K)
        End If
    End Function

    ''' <summary>
    ''' Same range and BorderIndex layout as the cell border colour setters, ending with a single
    ''' Double width.
    ''' </summary>
    Public Function SetTableCellBorderWidth(ByVal TableID As Integer, ByVal FirstRow As Integer, ByVal FirstColumn As Integer, ByVal LastRow As Integer, ByVal LastColumn As Integer, ByVal BorderIndex As Integer, ByVal NewWidth As Double) As Integer
        If dll Is Nothing Then
          Return Singletons.IntConstants.GetFlag(7148)
        Else
          Return dll.DebenuPDFLibrarySetTableCellBorderWidth(instanceID, TableID, FirstRow, FirstColumn, LastRow, LastColumn, BorderIndex, NewWidth)
        End If
    End Function

    ''' <summary>
    ''' Addresses one cell by RowNumber and ColumnNumber instead of a range. HTMLText is forwarded
    ''' without escaping, so any markup in it reaches the dll unchanged.
    ''' </summary>
    Public Function SetTableCellContent(ByVal TableID As Integer, ByVal RowNumber As Integer, ByVal ColumnNumber As Integer, ByVal HTMLText As String) As Integer
        If dll Is Nothing Then
          Return Singletons.IntConstants.GetFlag(7152)
        Else
          Return dll.DebenuPDFLibrarySetTableCellContent(instanceID, TableID, RowNumber, ColumnNumber, HTMLText)
        End If
    End Function

    ''' <summary>
    ''' Padding carries a BorderIndex after the range, like the cell border setters, and a single
    ''' Double for the new value.
    ''' </summary>
    Public Function SetTableCellPadding(ByVal TableID As Integer, ByVal FirstRow As Integer, ByVal FirstColumn As Integer, ByVal LastRow As Integer, ByVal LastColumn As Integer, ByVal BorderIndex As Integer, ByVal NewPadding As Double) As Integer
        If dll Is Nothing Then
          Return Singletons.IntConstants.GetFlag(7156)
        Else
          Return dll.DebenuPDFLibrarySetTableCellPadding(instanceID, TableID, FirstRow, FirstColumn, LastRow, LastColumn, BorderIndex, NewPadding)
        End If
    End Function

    ''' <summary>
    ''' Same range layout as the background colour setter; only the target property differs on the
    ''' dll side.
    ''' </summary>
    Public Function SetTableCellTextColor(ByVal TableID As Integer, ByVal FirstRow As Integer, ByVal FirstColumn As Integer, ByVal LastRow As Integer, ByVal LastColumn As Integer, ByVal Red As Double, ByVal Green As Double, ByVal Blue As Double) As Integer
        If dll Is Nothing Then
          Return Singletons.IntConstants.GetFlag(7160)
        Else
          Return dll.DebenuPDFLibrarySetTableCellTextColor(instanceID, TableID, FirstRow, FirstColumn, LastRow, LastColumn, Red, Green, Blue)
        End If
    End Function

    ''' <summary>
    ''' CMYK form of the cell text colour; the four colour Doubles follow the four range bounds.
    ''' </summary>
    Public Function SetTableCellTextColorCMYK(ByVal TableID As Integer, ByVal FirstRow As Integer, ByVal FirstColumn As Integer, ByVal LastRow As Integer, ByVal LastColumn As Integer, ByVal C As Double, ByVal M As Double, ByVal Y As Double, ByVal K As Double) As Integer
        If dll Is Nothing Then
          Return Singletons.IntConstants.GetFlag(7164)
        Else
          Return dll.DebenuPDFLibrarySetTableCellTextColorCMYK(instanceID, TableID, FirstRow, FirstColumn, LastRow, LastColumn, C, M, Y, K)
        End If
    End Function

    ''' <summary>
    ''' NewTextSize is one Double applied to the whole range as given, with no lower bound enforced
    ''' here.
    ''' </summary>
    Public Function SetTableCellTextSize(ByVal TableID As Integer, ByVal FirstRow As Integer, ByVal FirstColumn As Integer, ByVal LastRow As Integer, ByVal LastColumn As Integer, ByVal NewTextSize As Double) As Integer
        If dll Is Nothing Then
          Return Singletons.IntConstants.GetFlag(7168)
        Else
          Return dll.DebenuPDFLibrarySetTableCellTextSize(instanceID, TableID, FirstRow, FirstColumn, LastRow, LastColumn, NewTextSize)
        End If
    End Function

    ''' <summary>
    ''' Takes only a column span and no row bounds; FirstColumn and LastColumn are forwarded in that
    ''' order along with one width for the span.
    ''' </summary>
    Public Function SetTableColumnWidth(ByVal TableID As Integer, ByVal FirstColumn As Integer, ByVal LastColumn As Integer, ByVal NewWidth As Double) As Integer
        If dll Is Nothing Then
          Return Singletons.IntConstants.GetFlag(7172)
        Else
          Return dll.DebenuPDFLibrarySetTableColumnWidth(instanceID, TableID, FirstColumn, LastColumn, NewWidth)
        End If
    End Function

    ''' <summary>
    ''' Row counterpart of SetTableColumnWidth: a row span plus one height, passed without range
    ''' checks.
    ''' </summary>
    Public Function SetTableRowHeight(ByVal TableID As Integer, ByVal FirstRow As Integer, ByVal LastRow As Integer, ByVal NewHeight As Double) As Integer
        If dll Is Nothing Then
          Return Singletons.IntConstants.GetFlag(7176)
        Else
          Return dll.DebenuPDFLibrarySetTableRowHeight(instanceID, TableID, FirstRow, LastRow, NewHeight)
        End If
    End Function

    ''' <summary>
    ''' ThinBorders is declared Integer, not Boolean, and is passed as given together with the RGB
    ''' colour.
    ''' </summary>
    Public Function SetTableThinBorders(ByVal TableID As Integer, ByVal ThinBorders As Integer, ByVal Red As Double, ByVal Green As Double, ByVal Blue As Double) As Integer
        If dll Is Nothing Then
          Return Singletons.IntConstants.GetFlag(7180)
        Else
          Return dll.DebenuPDFLibrarySetTableThinBorders(instanceID, TableID, ThinBorders, Red, Green, Blue)
        End If
    End Function

    ''' <summary>
    ''' Same ThinBorders Integer as the RGB version, followed by four CMYK Doubles.
    ''' </summary>
    Public Function SetTableThinBordersCMYK(ByVal TableID As Integer, ByVal ThinBorders As Integer, ByVal C As Double, ByVal M As Double, ByVal Y As Double, ByVal K As Double) As Integer
        If dll Is Nothing Then
          Return Singletons.IntConstants.GetFlag(7184)
        Else
          Return dll.DebenuPDFLibrarySetTableThinBordersCMYK(instanceID, TableID, ThinBorders, C, M, Y, K)
        End If
    End Function

    ''' <summary>
    ''' FileName goes through with no path, existence or permission check performed here.
    ''' </summary>
    Public Function SetTempFile(ByVal FileName As String) As Integer
        If dll Is Nothing Then
          Return Singletons.IntConstants.GetFlag(7188)
        Else
          Return dll.DebenuPDFLibrarySetTempFile(instanceID, FileName)
        End If
    End Function

    ''' <summary>
    ''' NewPath is forwarded verbatim; no trailing separator is added and no directory check happens
    ''' at this level.
    ''' </summary>
    Public Function SetTempPath(ByVal NewPath As String) As Integer
        If dll Is Nothing Then
          Return Singletons.IntConstants.GetFlag(7192)
        Else
          Return dll.DebenuPDFLibrarySetTempPath(instanceID, NewPath)
        End If
    End Function

    ''' <summary>
    ''' TextAlign is an integer code passed straight through; its meaning is decided by the dll.
    ''' </summary>
    Public Function SetTextAlign(ByVal TextAlign As Integer) As Integer
        If dll Is Nothing Then
          Return Singletons.IntConstants.GetFlag(7196)
        Else
          Return dll.DebenuPDFLibrarySetTextAlign(instanceID, TextAlign)
        End If
    End Function

    ''' <summary>
    ''' CharSpacing may be any Double, including negative values, since none is filtered here.
    ''' </summary>
    Public Function SetTextCharSpacing(ByVal CharSpacing As Double) As Integer
        If dll Is Nothing Then
          Return Singletons.IntConstants.GetFlag(7200)
        Else
          Return dll.DebenuPDFLibrarySetTextCharSpacing(instanceID, CharSpacing)
        End If
    End Function

    ''' <summary>
    ''' Text colour in RGB; the three channels are not normalised before the call.
    ''' </summary>
    Public Function SetTextColor(ByVal Red As Double, ByVal Green As Double, ByVal Blue As Double) As Integer
        If dll Is Nothing Then
          Return Singletons.IntConstants.GetFlag(7204)
        Else
          Return dll.DebenuPDFLibrarySetTextColor(instanceID, Red, Green, Blue)
        End If
    End Function

    ''' <summary>
    ''' CMYK form of SetTextColor, with four Doubles in C, M, Y, K order.
    ''' </summary>
    Public Function SetTextColorCMYK(ByVal C As Double, ByVal M As Double, ByVal Y As Double, ByVal K As Double) As Integer
        If dll Is Nothing Then
          Return Singletons.IntConstants.GetFlag(7208)
        Else
          Return dll.DebenuPDFLibrarySetTextColorCMYK(instanceID, C, M, Y, K)
        End If
    End Function

    ''' <summary>
    ''' Sep variants take a colour name string plus a Tint Double instead of channel values;
    ''' ColorName is not looked up or validated here.
    ''' </summary>
    Public Function SetTextColorSep(ByVal ColorName As String, ByVal Tint As Double) As Integer
        If dll Is Nothing Then
          Return Singletons.IntConstants.GetFlag(7212)
        Else
          Return dll.DebenuPDFLibrarySetTextColorSep(instanceID, ColorName, Tint)
        End If
    End Function

    ''' <summary>
    ''' The area is described as Left, Top, Width, Height, not as two corners. For example, Left 10,
    ''' Top 20, Width 100, Height 50 is forwarded as those four numbers, leaving any conversion to
    ''' corners to the dll.
    ''' </summary>
    Public Function SetTextExtractionArea(ByVal Left As Double, ByVal Top As Double, ByVal Width As Double, ByVal Height As Double) As Integer
        If dll Is Nothing Then
          Return Singletons.IntConstants.GetFlag(7216)
        Else
          Return dll.DebenuPDFLibrarySetTextExtractionArea(instanceID, Left, Top, Width, Height)
        End If
    End Function

    ''' <summary>
    ''' A generic option and value pair: OptionID picks the setting and NewValue carries its
    ''' integer, both unchecked here.
    ''' </summary>
    Public Function SetTextExtractionOptions(ByVal OptionID As Integer, ByVal NewValue As Integer) As Integer
        If dll Is Nothing Then
          Return Singletons.IntConstants.GetFlag(7220)
        Else
          Return dll.DebenuPDFLibrarySetTextExtractionOptions(instanceID, OptionID, NewValue)
        End If
    End Function

    ''' <summary>
    ''' Options is followed by separate horizontal and vertical factors, so the two axes can be
    ''' scaled differently; neither is converted here.
    ''' </summary>
    Public Function SetTextExtractionScaling(ByVal Options As Integer, ByVal Horizontal As Double, ByVal Vertical As Double) As Integer
        If dll Is Nothing Then
          Return Singletons.IntConstants.GetFlag(7224)
        Else
          Return dll.DebenuPDFLibrarySetTextExtractionScaling(instanceID, Options, Horizontal, Vertical)
        End If
    End Function

    ''' <summary>
    ''' NewWordGap is a single Double passed as given.
    ''' </summary>
    Public Function SetTextExtractionWordGap(ByVal NewWordGap As Double) As Integer
        If dll Is Nothing Then
          Return Singletons.IntConstants.GetFlag(7228)
        Else
          Return dll.DebenuPDFLibrarySetTextExtractionWordGap(instanceID, NewWordGap)
        End If
    End Function

    ''' <summary>
    ''' Highlight is an integer code rather than a Boolean and is forwarded as is.
    ''' </summary>
    Public Function SetTextHighlight(ByVal Highlight As Integer) As Integer
        If dll Is Nothing Then
          Return Singletons.IntConstants.GetFlag(7232)
        Else
          Return dll.DebenuPDFLibrarySetTextHighlight(instanceID, Highlight)
        End If
    End Function

    ''' <summary>
    ''' RGB colour for the text highlight, with the same unclamped channel handling as SetTextColor.
    ''' </summary>
    Public Function SetTextHighlightColor(ByVal Red As Double, ByVal Green As Double, ByVal Blue As Double) As Integer
        If dll Is Nothing Then
          Return Singletons.IntConstants.GetFlag(7236)
        Else
          Return dll.DebenuPDFLibrarySetTextHighlightColor(instanceID, Red, Green, Blue)
        End If
    End Function

    ''' <summary>
    ''' CMYK highlight colour; argument order C, M, Y, K matters because the call is positional.
    ''' </summary>
    Public Function SetTextHighlightColorCMYK(ByVal C As Double, ByVal M As Double, ByVal Y As Double, ByVal K As Double) As Integer
        If dll Is Nothing Then
          Return Singletons.IntConstants.GetFlag(7240)
        Else
          Return dll.DebenuPDFLibrarySetTextHighlightColorCMYK(instanceID, C, M, Y, K)
        End If
    End Function

    ''' <summary>
    ''' Named colour plus tint for the highlight, following the same pattern as SetTextColorSep.
    ''' </summary>
    Public Function SetTextHighlightColorSep(ByVal ColorName As String, ByVal Tint As Double) As Integer
        If dll Is Nothing Then
          Return Singletons.IntConstants.GetFlag(7244)
        Else
          Return dll.DebenuPDFLibrarySetTextHighlightColorSep(instanceID, ColorName, Tint)
        End If
    End Function

    ''' <summary>
    ''' TextMode is an integer code sent without mapping.
    ''' </summary>
    Public Function SetTextMode(ByVal TextMode As Integer) As Integer
        If dll Is Nothing Then
          Return Singletons.IntConstants.GetFlag(7248)
        Else
          Return dll.DebenuPDFLibrarySetTextMode(instanceID, TextMode)
        End If
    End Function

    ''' <summary>
    ''' Rise is any Double; positive and negative values both pass unchanged.
    ''' </summary>
    Public Function SetTextRise(ByVal Rise As Double) As Integer
        If dll Is Nothing Then
          Return Singletons.IntConstants.GetFlag(7252)
        Else
          Return dll.DebenuPDFLibrarySetTextRise(instanceID, Rise)
        End If
    End Function

    ''' <summary>
    ''' ScalePercentage is passed with no conversion, so 100 and 1.0 reach the dll as different
    ''' values.
    ''' </summary>
    Public Function SetTextScaling(ByVal ScalePercentage As Double) As Integer
        If dll Is Nothing Then
          Return Singletons.IntConstants.GetFlag(7256)
        Else
          Return dll.DebenuPDFLibrarySetTextScaling(instanceID, ScalePercentage)
        End If
    End Function

    ''' <summary>
    ''' ShaderName is a string reference forwarded verbatim; no lookup of the name happens here.
    ''' </summary>
    Public Function SetTextShader(ByVal ShaderName As String) As Integer
        If dll Is Nothing Then
          Return Singletons.IntConstants.GetFlag(7260)
        Else
          Return dll.DebenuPDFLibrarySetTextShader(instanceID, ShaderName)
        End If
    End Function

    ''' <summary>
    ''' TextSize is not bounded at this level; zero or negative sizes go straight to the dll.
    ''' </summary>
    Public Function SetTextSize(ByVal TextSize As Double) As Integer
        If dll Is Nothing Then
          Return Singletons.IntConstants.GetFlag(7264)
        Else
          Return dll.DebenuPDFLibrarySetTextSize(instanceID, TextSize)
        End If
    End Function

    ''' <summary>
    ''' Spacing is one Double forwarded as given, alongside the separate character and word spacing
    ''' setters.
    ''' </summary>
    Public Function SetTextSpacing(ByVal Spacing As Double) As Integer
        If dll Is Nothing Then
          Return Singletons.IntConstants.GetFlag(7268)
        Else
          Return dll.DebenuPDFLibrarySetTextSpacing(instanceID, Spacing)
        End If
    End Function

    ''' <summary>
    ''' Underline is an integer code, like Highlight, passed without translation.
    ''' </summary>
    Public Function SetTextUnderline(ByVal Underline As Integer) As Integer
        If dll Is Nothing Then
          Return Singletons.IntConstants.GetFlag(7272)
        Else
          Return dll.DebenuPDFLibrarySetTextUnderline(instanceID, Underline)
        End If
    End Function

    ''' <summary>
    ''' RGB underline colour, using the same channel layout as SetTextColor.
    ''' </summary>
    Public Function SetTextUnderlineColor(ByVal Red As Double, ByVal Green As Double, ByVal Blue As Double) As Integer
        If dll Is Nothing Then
          Return Singletons.IntConstants.GetFlag(7276)
        Else
          Return dll.DebenuPDFLibrarySetTextUnderlineColor(instanceID, Red, Green, Blue)
        End If
    End Function

    ''' <summary>
    ''' CMYK underline colour in C, M, Y, K order.
    ''' </summary>
    Public Function SetTextUnderlineColorCMYK(ByVal C As Double, ByVal M As Double, ByVal Y As Double, ByVal K As Double) As Integer
        If dll Is Nothing Then
          Return Singletons.IntConstants.GetFlag(7280)
        Else
          Return dll.DebenuPDFLibrarySetTextUnderlineColorCMYK(instanceID, C, M, Y, K)
        End If
    End Function

    ''' <summary>
    ''' Named colour and tint for the underline, matching the other Sep setters.
    ''' </summary>
    Public Function SetTextUnderlineColorSep(ByVal ColorName As String, ByVal Tint As Double) As Integer
        If dll Is Nothing Then
          Return Singletons.IntConstants.GetFlag(7284)
        Else
          Return dll.DebenuPDFLibrarySetTextUnderlineColorSep(instanceID, ColorName, Tint)
        End If
    End Function

    ''' <summary>
    ''' DashPattern is a string and DashPhase a Double. The pattern text is not parsed here, so a
    ''' malformed pattern is only noticed, if at all, by the dll.
    ''' </summary>
    Public Function SetTextUnderlineCustomDash(ByVal DashPattern As String, ByVal DashPhase As Double) As Integer
        If dll Is Nothing Then
          Return Singletons.IntConstants.GetFlag(7288)
        Else
          Return dll.DebenuPDFLibrarySetTextUnderlineCustomDash(instanceID, DashPattern, DashPhase)
        End If
    End Function

    ''' <summary>
    ''' DashOn and DashOff give a simple two-value dash, offered alongside the string pattern of
    ''' SetTextUnderlineCustomDash.
    ''' </summary>
    Public Function SetTextUnderlineDash(ByVal DashOn As Double, ByVal DashOff As Double) As Integer
        If dll Is Nothing Then
          Return Singletons.IntConstants.GetFlag(7292)
        Else
          Return dll.DebenuPDFLibrarySetTextUnderlineDash(instanceID, DashOn, DashOff)
        End If
    End Function

    ''' <summary>
    ''' UnderlineDistance is forwarded as is, with no sign or range check.
    ''' </summary>
    Public Function SetTextUnderlineDistance(ByVal UnderlineDistance As Double) As Integer
        If dll Is Nothing Then
          Return Singletons.IntConstants.GetFlag(7296)
        Else
          Return dll.DebenuPDFLibrarySetTextUnderlineDistance(instanceID, UnderlineDistance)
        End If
    End Function

    ''' <summary>
    ''' UnderlineWidth is a Double passed unchanged; zero is not rejected here.
    ''' </summary>
    Public Function SetTextUnderlineWidth(ByVal UnderlineWidth As Double) As Integer
        If dll Is Nothing Then
          Return Singletons.IntConstants.GetFlag(7300)
        Else
          Return dll.DebenuPDFLibrarySetTextUnderlineWidth(instanceID, UnderlineWidth)
        End If
    End Function

    ''' <summary>
    ''' WordSpacing works like SetTextCharSpacing but for gaps between words, and accepts any Double
    ''' at this level.
    ''' </summary>
    Public Function SetTextWordSpacing(ByVal WordSpacing As Double) As Integer
        If dll Is Nothing Then
          Return Singletons.IntConstants.GetFlag(7304)
        Else
          Return dll.DebenuPDFLibrarySetTextWordSpacing(instanceID, WordSpacing)
        End If
    End Function

    ''' <summary>
    ''' Transparency is an Integer rather than a Double, so fractional values cannot be expressed
    ''' through this wrapper.
    ''' </summary>
    Public Function SetTransparency(ByVal Transparency As Integer) As Integer
        If dll Is Nothing Then
          Return Singletons.IntConstants.GetFlag(7308)
        Else
          Return dll.DebenuPDFLibrarySetTransparency(instanceID, Transparency)
        End If
    End Function

    ''' <summary>
    ''' NewUpdateMode is an integer code passed without mapping.
    ''' </summary>
    Public Function SetUpdateMode(ByVal NewUpdateMode As Integer) As Integer
        If dll Is Nothing Then
          Return Singletons.IntConstants.GetFlag(7312)
        Else
          Return dll.DebenuPDFLibrarySetUpdateMode(instanceID, NewUpdateMode)
        End If
    End Function

    ''' <summary>
    ''' The option parameter is named iOption here, unlike OptionID in SetTextExtractionOptions;
    ''' both are forwarded unchanged with their NewValue.
    ''' </summary>
    Public Function SetViewerPreferences(ByVal iOption As Integer, ByVal NewValue As Integer) As Integer
        If dll Is Nothing Then
          Return Singletons.IntConstants.GetFlag(7316)
        Else
          Return dll.DebenuPDFLibrarySetViewerPreferences(instanceID, iOption, NewValue)
        End If
    End Function

    ''' <summary>
    ''' XFA setters identify the field by a name string rather than a numeric ID; the name is not
    ''' resolved or validated here, and NewAccess is passed as an integer code.
    ''' </summary>
    Public Function SetXFAFormFieldAccess(ByVal XFAFieldName As String, ByVal NewAccess As Integer) As Integer
        If dll Is Nothing Then
          Return Singletons.IntConstants.GetFlag(7320)
        Else
          Return dll.DebenuPDFLibrarySetXFAFormFieldAccess(instanceID, XFAFieldName, NewAccess)
        End If
    End Function

    ''' <summary>
    ''' RGB border colour for a named XFA field; the channels go through unclamped.
    ''' </summary>
    Public Function SetXFAFormFieldBorderColor(ByVal XFAFieldName As String, ByVal Red As Double, ByVal Green As Double, ByVal Blue As Double) As Integer
        If dll Is Nothing Then
          Return Singletons.IntConstants.GetFlag(7324)
        Else
          Return dll.DebenuPDFLibrarySetXFAFormFieldBorderColor(instanceID, XFAFieldName, Red, Green, Blue)
        End If
    End Function

    ''' <summary>
    ''' NewPresence is an integer code forwarded with the field name.
    ''' </summary>
    Public Function SetXFAFormFieldBorderPresence(ByVal XFAFieldName As String, ByVal NewPresence As Integer) As Integer
        If dll Is Nothing Then
          Return Singletons.IntConstants.GetFlag(7328)
        Else
          Return dll.DebenuPDFLibrarySetXFAFormFieldBorderPresence(instanceID, XFAFieldName, NewPresence)
        End If
    End Function

    ''' <summary>
    ''' BorderWidth is a Double sent without range checks.
    ''' </summary>
    Public Function SetXFAFormFieldBorderWidth(ByVal XFAFieldName As String, ByVal BorderWidth As Double) As Integer
        If dll Is Nothing Then
          Return Singletons.IntConstants.GetFlag(7332)
        Else
          Return dll.DebenuPDFLibrarySetXFAFormFieldBorderWidth(instanceID, XFAFieldName, BorderWidth)
        End If
    End Function

    ''' <summary>
    ''' NewValue is a String here, unlike the Integer or Double values of the other XFA setters, and
    ''' is passed without escaping or conversion.
    ''' </summary>
    Public Function SetXFAFormFieldValue(ByVal XFAFieldName As String, ByVal NewValue As String) As Integer
        If dll Is Nothing Then
          Return Singletons.IntConstants.GetFlag(7336)
        Else
          Return dll.DebenuPDFLibrarySetXFAFormFieldValue(instanceID, XFAFieldName, NewValue)
        End If
    End Function

End Class
End Namespace
