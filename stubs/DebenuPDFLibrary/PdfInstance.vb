' Stand-in for the Debenu Quick PDF Library DLL: the state that one library instance (DebenuPDFLibraryCreateLibrary)
' keeps between calls: its documents, the selected document, page, font and image, the form fields and outlines by id,
' the measurement settings and the print settings. The PDF work itself is done by PDFsharp.
Imports PdfSharp.Drawing
Imports PdfSharp.Pdf

Namespace DebenuPDFLibrary

    ''' <summary>One loaded or new document of an instance, with the ids the library hands out for its parts.</summary>
    Friend Class PdfDocumentSlot
        Friend ID As Integer
        Friend Document As PdfDocument
        Friend FileName As String = ""
        Friend Password As String = ""
        Friend SelectedPage As Integer = 1
        Friend ReadOnly Outlines As New Dictionary(Of Integer, PdfOutline)
        Friend ReadOnly OutlineIDs As New Dictionary(Of PdfOutline, Integer)
        Friend ReadOnly FormFields As New List(Of PdfDictionary)
    End Class

    ''' <summary>A font added to an instance (AddTrueTypeFont, AddStandardFont): its family, and whether to embed it.</summary>
    Friend Class PdfFontSlot
        Friend FamilyName As String
        Friend Embed As Boolean
    End Class

    Friend Class PdfInstance
        Friend Unlocked As Boolean
        Friend LastError As Integer
        Friend ReadOnly Documents As New List(Of PdfDocumentSlot)
        Friend Selected As PdfDocumentSlot
        Friend NextDocumentID As Integer = 1
        Friend NextOutlineID As Integer = 1
        Friend ReadOnly Fonts As New List(Of PdfFontSlot)
        Friend SelectedFont As Integer
        Friend TextSize As Double = 12
        Friend TextColor As XColor = XColors.Black
        Friend ReadOnly Images As New List(Of String)
        Friend SelectedImage As Integer
        ' 0 points, 1 millimetres, 2 inches (SetMeasurementUnits); 0 bottom left, 1 top left (SetOrigin)
        Friend MeasurementUnits As Integer
        Friend Origin As Integer
        Friend ReadOnly PrintSettings As New Dictionary(Of String, Integer)
        ' the string result of the last call that returned text, read back through AnsiStringResultLength
        Friend ResultPointer As IntPtr = IntPtr.Zero
        Friend ResultLength As Integer

        Friend Function AddDocument(ByVal document As PdfDocument, ByVal fileName As String, ByVal password As String) As PdfDocumentSlot
            Dim slot As New PdfDocumentSlot With {.ID = NextDocumentID, .Document = document, .FileName = fileName, .Password = password}
            NextDocumentID += 1
            Documents.Add(slot)
            Selected = slot
            IndexOutlines(slot)
            Return slot
        End Function

        ''' <summary>Gives every outline of the document an id, depth first, in document order.</summary>
        Friend Sub IndexOutlines(ByVal slot As PdfDocumentSlot)
            slot.Outlines.Clear()
            slot.OutlineIDs.Clear()
            IndexOutlineCollection(slot, slot.Document.Outlines)
        End Sub

        Private Sub IndexOutlineCollection(ByVal slot As PdfDocumentSlot, ByVal outlines As PdfOutlineCollection)
            For Each outline As PdfOutline In outlines
                Dim id As Integer = NextOutlineID
                NextOutlineID += 1
                slot.Outlines(id) = outline
                slot.OutlineIDs(outline) = id
                If outline.HasChildren Then IndexOutlineCollection(slot, outline.Outlines)
            Next
        End Sub

        ''' <summary>The outlines in document order: the order of their ids.</summary>
        Friend Function OutlineList(ByVal slot As PdfDocumentSlot) As List(Of Integer)
            Dim ids As New List(Of Integer)(slot.Outlines.Keys)
            ids.Sort()
            Return ids
        End Function

        ''' <summary>A length in the instance's units, in points.</summary>
        Friend Function ToPoints(ByVal value As Double) As Double
            Select Case MeasurementUnits
                Case 1 : Return value * 72.0 / 25.4
                Case 2 : Return value * 72.0
                Case Else : Return value
            End Select
        End Function

        ''' <summary>A vertical position in the instance's units and origin, as a distance in points from the top of the page.</summary>
        Friend Function ToTopInPoints(ByVal page As PdfPage, ByVal top As Double) As Double
            If Origin = 1 OrElse Origin = 2 Then Return ToPoints(top)
            Return page.Height.Point - ToPoints(top)
        End Function

        Friend Function SelectedPdfPage() As PdfPage
            If Selected Is Nothing Then Return Nothing
            If Selected.SelectedPage < 1 OrElse Selected.SelectedPage > Selected.Document.PageCount Then Return Nothing
            Return Selected.Document.Pages(Selected.SelectedPage - 1)
        End Function

    End Class

End Namespace
