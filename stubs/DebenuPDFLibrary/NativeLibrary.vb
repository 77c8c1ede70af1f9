' Stand-in for the Debenu Quick PDF Library DLL (the native library that 006's wrapper DebenuPDFLibraryDLL1811.PDFLibrary
' calls through NativeLibrary): one library instance per DebenuPDFLibraryCreateLibrary, each function taking that
' instance's id first, as the wrapper passes it. The functions that the program's PDF jobs use do their work for real
' through PDFsharp: load, merge, encrypt and password-protect, outlines (bookmarks), form fields, text and images,
' content streams, save, render the first pages to an image (a plain renderer: the page's text on a white page) and
' print (to a PDF file in <temp>/PrintedReports, its path written to standard error). The other functions of the DLL
' are in NativeLibrary.Unsupported.vb. UnlockKey accepts the key the program passes; CheckKey knows no edition key.
Imports System.Drawing
Imports System.Drawing.Imaging
Imports System.Globalization
Imports System.IO
Imports System.Runtime.InteropServices
Imports System.Text
Imports PdfSharp.Drawing
Imports PdfSharp.Drawing.Layout
Imports PdfSharp.Pdf
Imports PdfSharp.Pdf.Advanced
Imports PdfSharp.Pdf.Content
Imports PdfSharp.Pdf.Content.Objects
Imports PdfSharp.Pdf.IO

Namespace DebenuPDFLibrary

    Partial Public Class NativeLibrary

        ' LastErrorCode values of this stand-in
        Public Const ErrorNone As Integer = 0
        Public Const ErrorFileNotFound As Integer = 1
        Public Const ErrorNotAPdf As Integer = 2
        Public Const ErrorWrongPassword As Integer = 3
        Public Const ErrorNoDocument As Integer = 4
        Public Const ErrorBadArgument As Integer = 5
        Public Const ErrorLocked As Integer = 6
        Public Const ErrorNotAvailable As Integer = 7

        Public Const PrintFolderName As String = "PrintedReports"

        Private ReadOnly instances As New Dictionary(Of Integer, PdfInstance)
        Private nextInstanceID As Integer = 1
        Private ReadOnly buffers As New Dictionary(Of IntPtr, Integer())

        ''' <summary>The file the program names as the library (it needs not exist: this class stands in for it).</summary>
        Public ReadOnly Property LibraryFileName As String

        Public Sub New(ByVal libraryFileName As String)
            Me.LibraryFileName = If(libraryFileName, "")
            FontResolver.Install()
        End Sub

#Region "Instances, strings and buffers"

        Public Function DebenuPDFLibraryCreateLibrary() As Integer
            Dim id As Integer = nextInstanceID
            nextInstanceID += 1
            instances(id) = New PdfInstance()
            Return id
        End Function

        Public Function DebenuPDFLibraryReleaseLibrary(ByVal instanceID As Integer) As Integer
            Dim inst As PdfInstance = Nothing
            If Not instances.TryGetValue(instanceID, inst) Then Return 0
            If inst.ResultPointer <> IntPtr.Zero Then Marshal.FreeHGlobal(inst.ResultPointer)
            instances.Remove(instanceID)
            Return 1
        End Function

        Private Function Instance(ByVal instanceID As Integer) As PdfInstance
            Dim inst As PdfInstance = Nothing
            If Not instances.TryGetValue(instanceID, inst) Then
                inst = New PdfInstance()
                instances(instanceID) = inst
            End If
            Return inst
        End Function

        ''' <summary>Places a text result in unmanaged memory, as the DLL does; it stays there until the next text result.</summary>
        Friend Function StringResult(ByVal instanceID As Integer, ByVal value As String) As IntPtr
            Dim inst As PdfInstance = Instance(instanceID)
            If inst.ResultPointer <> IntPtr.Zero Then Marshal.FreeHGlobal(inst.ResultPointer)
            Dim bytes As Byte() = Encoding.Default.GetBytes(If(value, ""))
            inst.ResultPointer = Marshal.AllocHGlobal(bytes.Length + 1)
            Marshal.Copy(bytes, 0, inst.ResultPointer, bytes.Length)
            Marshal.WriteByte(inst.ResultPointer, bytes.Length, 0)
            inst.ResultLength = bytes.Length
            Return inst.ResultPointer
        End Function

        Public Function DebenuPDFLibraryAnsiStringResultLength(ByVal instanceID As Integer) As Integer
            Return Instance(instanceID).ResultLength
        End Function

        Public Function DebenuPDFLibraryStringResultLength(ByVal instanceID As Integer) As Integer
            Return Instance(instanceID).ResultLength
        End Function

        Public Function DebenuPDFLibraryCreateBuffer(ByVal instanceID As Integer, ByVal Length As Integer) As IntPtr
            Dim buffer As IntPtr = Marshal.AllocHGlobal(Math.Max(Length, 1))
            buffers(buffer) = {Length, 0}
            Return buffer
        End Function

        Public Function DebenuPDFLibraryAddToBuffer(ByVal instanceID As Integer, ByVal Buffer As IntPtr, ByVal Source As IntPtr, ByVal SourceLength As Integer) As Integer
            Dim info As Integer() = Nothing
            If Not buffers.TryGetValue(Buffer, info) OrElse info(1) + SourceLength > info(0) Then Return 0
            Dim bytes(SourceLength - 1) As Byte
            Marshal.Copy(Source, bytes, 0, SourceLength)
            Marshal.Copy(bytes, 0, Buffer + info(1), SourceLength)
            info(1) += SourceLength
            Return 1
        End Function

        Public Function DebenuPDFLibraryReleaseBuffer(ByVal instanceID As Integer, ByVal Buffer As IntPtr) As Integer
            If Not buffers.ContainsKey(Buffer) Then Return 0
            buffers.Remove(Buffer)
            Marshal.FreeHGlobal(Buffer)
            Return 1
        End Function

        Private Function BufferBytes(ByVal buffer As IntPtr) As Byte()
            Dim info As Integer() = Nothing
            If Not buffers.TryGetValue(buffer, info) Then Return Nothing
            Dim bytes(info(1) - 1) As Byte
            Marshal.Copy(buffer, bytes, 0, info(1))
            Return bytes
        End Function

        Public Function DebenuPDFLibraryLastErrorCode(ByVal instanceID As Integer) As Integer
            Return Instance(instanceID).LastError
        End Function

        Public Function DebenuPDFLibraryLibraryVersion(ByVal instanceID As Integer) As IntPtr
            Return StringResult(instanceID, "18.11")
        End Function

#End Region

#Region "Unlocking"

        ''' <summary>Accepts the key that the program passes (any key that is not blank) and unlocks the instance.</summary>
        Public Function DebenuPDFLibraryUnlockKey(ByVal instanceID As Integer, ByVal LicenseKey As String) As Integer
            Dim inst As PdfInstance = Instance(instanceID)
            inst.Unlocked = Not String.IsNullOrWhiteSpace(LicenseKey)
            inst.LastError = If(inst.Unlocked, ErrorNone, ErrorLocked)
            Return If(inst.Unlocked, 1, 0)
        End Function

        Public Function DebenuPDFLibraryUnlocked(ByVal instanceID As Integer) As Integer
            Return If(Instance(instanceID).Unlocked, 1, 0)
        End Function

#End Region

#Region "Documents"

        Private Shared Function ReadDocument(ByVal fileName As String, ByVal password As String, ByRef errorCode As Integer) As PdfDocument
            If String.IsNullOrEmpty(fileName) OrElse Not File.Exists(fileName) Then
                errorCode = ErrorFileNotFound
                Return Nothing
            End If
            Return ReadDocument(File.ReadAllBytes(fileName), password, errorCode)
        End Function

        ''' <summary>Opens a document for changes; an encrypted one opened with its user password only is opened for import.</summary>
        Private Shared Function ReadDocument(ByVal bytes As Byte(), ByVal password As String, ByRef errorCode As Integer) As PdfDocument
            For Each mode As PdfDocumentOpenMode In {PdfDocumentOpenMode.Modify, PdfDocumentOpenMode.Import}
                Try
                    Using stream As New MemoryStream(bytes)
                        Dim document As PdfDocument = PdfReader.Open(stream, If(password, ""), mode)
                        errorCode = ErrorNone
                        Return document
                    End Using
                Catch ex As PdfReaderException When ex.Message.IndexOf("password", StringComparison.OrdinalIgnoreCase) >= 0
                    errorCode = ErrorWrongPassword
                Catch ex As Exception
                    errorCode = If(ex.Message.IndexOf("password", StringComparison.OrdinalIgnoreCase) >= 0, ErrorWrongPassword, ErrorNotAPdf)
                End Try
            Next
            Return Nothing
        End Function

        Private Function Fail(ByVal inst As PdfInstance, ByVal errorCode As Integer) As Integer
            inst.LastError = errorCode
            Return 0
        End Function

        Public Function DebenuPDFLibraryLoadFromFile(ByVal instanceID As Integer, ByVal FileName As String, ByVal Password As String) As Integer
            Dim inst As PdfInstance = Instance(instanceID)
            Dim errorCode As Integer
            Dim document As PdfDocument = ReadDocument(FileName, Password, errorCode)
            If document Is Nothing Then Return Fail(inst, errorCode)
            inst.AddDocument(document, FileName, Password)
            inst.LastError = ErrorNone
            Return 1
        End Function

        ''' <summary>Loads like LoadFromFile and tells why it could not: 1 when loaded, else the error code.</summary>
        Public Function DebenuPDFLibraryOpenFileEx(ByVal instanceID As Integer, ByVal FileName As String, ByVal Password As String) As Integer
            If DebenuPDFLibraryLoadFromFile(instanceID, FileName, Password) = 1 Then Return 1
            Return Instance(instanceID).LastError
        End Function

        Public Function DebenuPDFLibraryLoadFromString(ByVal instanceID As Integer, ByVal Source As IntPtr, ByVal Password As String) As Integer
            Dim inst As PdfInstance = Instance(instanceID)
            Dim bytes As Byte() = BufferBytes(Source)
            If bytes Is Nothing Then Return Fail(inst, ErrorBadArgument)
            Dim errorCode As Integer
            Dim document As PdfDocument = ReadDocument(bytes, Password, errorCode)
            If document Is Nothing Then Return Fail(inst, errorCode)
            inst.AddDocument(document, "", Password)
            Return 1
        End Function

        Public Function DebenuPDFLibraryNewDocument(ByVal instanceID As Integer) As Integer
            Dim inst As PdfInstance = Instance(instanceID)
            Dim document As New PdfDocument()
            document.AddPage()
            Return inst.AddDocument(document, "", "").ID
        End Function

        Public Function DebenuPDFLibraryDocumentCount(ByVal instanceID As Integer) As Integer
            Return Instance(instanceID).Documents.Count
        End Function

        Public Function DebenuPDFLibraryGetDocumentID(ByVal instanceID As Integer, ByVal DocumentNumber As Integer) As Integer
            Dim inst As PdfInstance = Instance(instanceID)
            If DocumentNumber < 1 OrElse DocumentNumber > inst.Documents.Count Then Return 0
            Return inst.Documents(DocumentNumber - 1).ID
        End Function

        Public Function DebenuPDFLibrarySelectDocument(ByVal instanceID As Integer, ByVal DocumentID As Integer) As Integer
            Dim inst As PdfInstance = Instance(instanceID)
            Dim slot As PdfDocumentSlot = inst.Documents.Find(Function(d) d.ID = DocumentID)
            If slot Is Nothing Then Return Fail(inst, ErrorNoDocument)
            inst.Selected = slot
            Return 1
        End Function

        Public Function DebenuPDFLibrarySelectedDocument(ByVal instanceID As Integer) As Integer
            Dim inst As PdfInstance = Instance(instanceID)
            Return If(inst.Selected Is Nothing, 0, inst.Selected.ID)
        End Function

        Public Function DebenuPDFLibraryPageCount(ByVal instanceID As Integer) As Integer
            Dim inst As PdfInstance = Instance(instanceID)
            Return If(inst.Selected Is Nothing, 0, inst.Selected.Document.PageCount)
        End Function

        Public Function DebenuPDFLibraryCountPages(ByVal instanceID As Integer) As Integer
            Return DebenuPDFLibraryPageCount(instanceID)
        End Function

        Public Function DebenuPDFLibrarySelectPage(ByVal instanceID As Integer, ByVal PageNumber As Integer) As Integer
            Dim inst As PdfInstance = Instance(instanceID)
            If inst.Selected Is Nothing Then Return Fail(inst, ErrorNoDocument)
            If PageNumber < 1 OrElse PageNumber > inst.Selected.Document.PageCount Then Return Fail(inst, ErrorBadArgument)
            inst.Selected.SelectedPage = PageNumber
            Return 1
        End Function

        ''' <summary>Adds a page at the end of the selected document (a new document when there is none) and selects it.</summary>
        Public Function DebenuPDFLibraryNewPage(ByVal instanceID As Integer) As Integer
            Dim inst As PdfInstance = Instance(instanceID)
            If inst.Selected Is Nothing Then inst.AddDocument(New PdfDocument(), "", "")
            inst.Selected.Document.AddPage()
            inst.Selected.SelectedPage = inst.Selected.Document.PageCount
            Return inst.Selected.SelectedPage
        End Function

        ''' <summary>Joins the content streams of the selected page into one.</summary>
        Public Function DebenuPDFLibraryCombineContentStreams(ByVal instanceID As Integer) As Integer
            Dim inst As PdfInstance = Instance(instanceID)
            Dim page As PdfPage = inst.SelectedPdfPage()
            If page Is Nothing Then Return Fail(inst, ErrorNoDocument)
            page.Contents.CreateSingleContent()
            Return 1
        End Function

        Public Function DebenuPDFLibrarySaveToFile(ByVal instanceID As Integer, ByVal FileName As String) As Integer
            Dim inst As PdfInstance = Instance(instanceID)
            If inst.Selected Is Nothing Then Return Fail(inst, ErrorNoDocument)
            If String.IsNullOrEmpty(FileName) Then Return Fail(inst, ErrorBadArgument)
            Try
                inst.Selected.Document.Save(FileName)
                inst.Selected.FileName = FileName
                Return 1
            Catch ex As Exception
                Return Fail(inst, ErrorBadArgument)
            End Try
        End Function

        ''' <summary>Writes the pages of the two files, first then second, to a new file.</summary>
        Public Function DebenuPDFLibraryMergeFiles(ByVal instanceID As Integer, ByVal FirstFileName As String, ByVal SecondFileName As String, ByVal OutputFileName As String) As Integer
            Dim inst As PdfInstance = Instance(instanceID)
            If String.IsNullOrEmpty(OutputFileName) Then Return Fail(inst, ErrorBadArgument)
            Dim merged As New PdfDocument()
            For Each input As String In {FirstFileName, SecondFileName}
                If String.IsNullOrEmpty(input) OrElse Not File.Exists(input) Then Return Fail(inst, ErrorFileNotFound)
                Try
                    Using source As PdfDocument = PdfReader.Open(New MemoryStream(File.ReadAllBytes(input)), PdfDocumentOpenMode.Import)
                        For Each page As PdfPage In source.Pages
                            merged.AddPage(page)
                        Next
                    End Using
                Catch ex As Exception
                    Return Fail(inst, If(ex.Message.IndexOf("password", StringComparison.OrdinalIgnoreCase) >= 0, ErrorWrongPassword, ErrorNotAPdf))
                End Try
            Next
            merged.Save(OutputFileName)
            inst.LastError = ErrorNone
            Return 1
        End Function

        Public Function DebenuPDFLibraryMergeDocument(ByVal instanceID As Integer, ByVal DocumentID As Integer) As Integer
            Dim inst As PdfInstance = Instance(instanceID)
            Dim other As PdfDocumentSlot = inst.Documents.Find(Function(d) d.ID = DocumentID)
            If inst.Selected Is Nothing OrElse other Is Nothing OrElse other Is inst.Selected Then Return Fail(inst, ErrorNoDocument)
            Using stream As New MemoryStream()
                other.Document.Save(stream, False)
                Using source As PdfDocument = PdfReader.Open(stream, PdfDocumentOpenMode.Import)
                    For Each page As PdfPage In source.Pages
                        inst.Selected.Document.AddPage(page)
                    Next
                End Using
            End Using
            inst.Documents.Remove(other)
            Return 1
        End Function

        ''' <summary>
        ''' Writes a copy of the file without its linear order: PDFsharp writes no linearized files, so the copy is the
        ''' document re-saved as it is.
        ''' </summary>
        Public Function DebenuPDFLibraryLinearizeFile(ByVal instanceID As Integer, ByVal InputFileName As String, ByVal Password As String, ByVal OutputFileName As String, ByVal Options As Integer) As Integer
            Dim inst As PdfInstance = Instance(instanceID)
            If String.IsNullOrEmpty(OutputFileName) Then Return Fail(inst, ErrorBadArgument)
            Dim errorCode As Integer
            Dim document As PdfDocument = ReadDocument(InputFileName, Password, errorCode)
            If document Is Nothing Then Return Fail(inst, errorCode)
            document.Save(OutputFileName)
            Return 1
        End Function

#End Region

#Region "Encryption"

        ''' <summary>One bit a permission, set when it is allowed, in the order of the arguments (PDFsharp keeps no separate
        ''' accessibility permission: bit 32 rides with copying).</summary>
        Public Function DebenuPDFLibraryEncodePermissions(ByVal instanceID As Integer, ByVal CanPrint As Integer, ByVal CanCopy As Integer, ByVal CanChange As Integer, ByVal CanAddNotes As Integer, ByVal CanFillFields As Integer, ByVal CanCopyAccess As Integer, ByVal CanAssemble As Integer, ByVal CanPrintFull As Integer) As Integer
            Dim permissions As Integer = 0
            Dim flags As Integer() = {CanPrint, CanCopy, CanChange, CanAddNotes, CanFillFields, CanCopyAccess, CanAssemble, CanPrintFull}
            For i As Integer = 0 To flags.Length - 1
                If flags(i) <> 0 Then permissions = permissions Or (1 << i)
            Next
            Return permissions
        End Function

        ''' <summary>Strength 0: 40-bit RC4, 1: 128-bit RC4, 2: 128-bit AES, 3: 256-bit AES.</summary>
        Private Shared Sub Encrypt(ByVal document As PdfDocument, ByVal ownerPassword As String, ByVal userPassword As String, ByVal strength As Integer, ByVal permissions As Integer)
            Select Case strength
                Case 0 : document.SecurityHandler.SetEncryptionToV1()
                Case 2 : document.SecurityHandler.SetEncryptionToV4UsingAES(True)
                Case 3 : document.SecurityHandler.SetEncryptionToV5(True)
                Case Else : document.SecurityHandler.SetEncryptionToV2With128Bits()
            End Select
            With document.SecuritySettings
                .OwnerPassword = ownerPassword
                .UserPassword = userPassword
                .PermitPrint = (permissions And 1) <> 0
                .PermitExtractContent = (permissions And 2) <> 0
                .PermitModifyDocument = (permissions And 4) <> 0
                .PermitAnnotations = (permissions And 8) <> 0
                .PermitFormsFill = (permissions And 16) <> 0
                .PermitAssembleDocument = (permissions And 64) <> 0
                .PermitFullQualityPrint = (permissions And 128) <> 0
            End With
        End Sub

        Public Function DebenuPDFLibraryEncryptFile(ByVal instanceID As Integer, ByVal InputFileName As String, ByVal OutputFileName As String, ByVal Owner As String, ByVal User As String, ByVal Strength As Integer, ByVal Permissions As Integer) As Integer
            Dim inst As PdfInstance = Instance(instanceID)
            If String.IsNullOrEmpty(OutputFileName) Then Return Fail(inst, ErrorBadArgument)
            Dim errorCode As Integer
            Dim document As PdfDocument = ReadDocument(InputFileName, "", errorCode)
            If document Is Nothing Then Return Fail(inst, errorCode)
            Encrypt(document, Owner, User, Strength, Permissions)
            document.Save(OutputFileName)
            Return 1
        End Function

#End Region

#Region "Outlines"

        Private Function OutlineByID(ByVal inst As PdfInstance, ByVal id As Integer) As PdfOutline
            If inst.Selected Is Nothing OrElse Not inst.Selected.Outlines.ContainsKey(id) Then Return Nothing
            Return inst.Selected.Outlines(id)
        End Function

        Public Function DebenuPDFLibraryOutlineCount(ByVal instanceID As Integer) As Integer
            Dim inst As PdfInstance = Instance(instanceID)
            Return If(inst.Selected Is Nothing, 0, inst.Selected.Outlines.Count)
        End Function

        Public Function DebenuPDFLibraryGetOutlineID(ByVal instanceID As Integer, ByVal OutlineIndex As Integer) As Integer
            Dim inst As PdfInstance = Instance(instanceID)
            If inst.Selected Is Nothing Then Return 0
            Dim ids As List(Of Integer) = inst.OutlineList(inst.Selected)
            If OutlineIndex < 1 OrElse OutlineIndex > ids.Count Then Return 0
            Return ids(OutlineIndex - 1)
        End Function

        Public Function DebenuPDFLibraryGetFirstOutline(ByVal instanceID As Integer) As Integer
            Dim inst As PdfInstance = Instance(instanceID)
            If inst.Selected Is Nothing OrElse inst.Selected.Document.Outlines.Count = 0 Then Return 0
            Return inst.Selected.OutlineIDs(inst.Selected.Document.Outlines(0))
        End Function

        Public Function DebenuPDFLibraryGetFirstChildOutline(ByVal instanceID As Integer, ByVal OutlineID As Integer) As Integer
            Dim inst As PdfInstance = Instance(instanceID)
            Dim outline As PdfOutline = OutlineByID(inst, OutlineID)
            If outline Is Nothing OrElse Not outline.HasChildren Then Return 0
            Return inst.Selected.OutlineIDs(outline.Outlines(0))
        End Function

        Public Function DebenuPDFLibraryGetNextOutline(ByVal instanceID As Integer, ByVal OutlineID As Integer) As Integer
            Dim inst As PdfInstance = Instance(instanceID)
            Dim outline As PdfOutline = OutlineByID(inst, OutlineID)
            If outline Is Nothing Then Return 0
            Dim siblings As PdfOutlineCollection = If(outline.Parent Is Nothing, inst.Selected.Document.Outlines, outline.Parent.Outlines)
            For i As Integer = 0 To siblings.Count - 2
                If siblings(i) Is outline Then Return inst.Selected.OutlineIDs(siblings(i + 1))
            Next
            Return 0
        End Function

        Public Function DebenuPDFLibraryGetOutlinePage(ByVal instanceID As Integer, ByVal OutlineID As Integer) As Integer
            Dim inst As PdfInstance = Instance(instanceID)
            Dim outline As PdfOutline = OutlineByID(inst, OutlineID)
            If outline Is Nothing OrElse outline.DestinationPage Is Nothing Then Return 0
            For i As Integer = 0 To inst.Selected.Document.PageCount - 1
                If inst.Selected.Document.Pages(i) Is outline.DestinationPage Then Return i + 1
            Next
            Return 0
        End Function

        Public Function DebenuPDFLibraryOutlineTitle(ByVal instanceID As Integer, ByVal OutlineID As Integer) As IntPtr
            Dim outline As PdfOutline = OutlineByID(Instance(instanceID), OutlineID)
            Return StringResult(instanceID, If(outline Is Nothing, "", outline.Title))
        End Function

        Public Function DebenuPDFLibrarySetOutlineTitle(ByVal instanceID As Integer, ByVal OutlineID As Integer, ByVal NewTitle As String) As Integer
            Dim inst As PdfInstance = Instance(instanceID)
            Dim outline As PdfOutline = OutlineByID(inst, OutlineID)
            If outline Is Nothing Then Return Fail(inst, ErrorBadArgument)
            outline.Title = If(NewTitle, "")
            Return 1
        End Function

#End Region

#Region "Form fields"

        ''' <summary>The look of a field: its font, size and text colour, written as the field's default appearance.</summary>
        Private Class FieldLook
            Friend FontName As String = "Helv"
            Friend Size As Double = 0
            Friend Color As Double() = {0, 0, 0}
        End Class

        Private ReadOnly looks As New Dictionary(Of PdfDictionary, FieldLook)

        Private Function Field(ByVal inst As PdfInstance, ByVal index As Integer) As PdfDictionary
            If inst.Selected Is Nothing OrElse index < 1 OrElse index > inst.Selected.FormFields.Count Then Return Nothing
            Return inst.Selected.FormFields(index - 1)
        End Function

        Private Shared Function AcroForm(ByVal document As PdfDocument) As PdfDictionary
            Dim form As PdfDictionary = document.Internals.Catalog.Elements.GetDictionary("/AcroForm")
            If form Is Nothing Then
                form = New PdfDictionary(document)
                document.Internals.AddObject(form)
                form.Elements("/Fields") = New PdfArray(document)
                document.Internals.Catalog.Elements("/AcroForm") = form.Reference
            End If
            Return form
        End Function

        Private Shared Function Numbers(ByVal document As PdfDocument, ParamArray values As Double()) As PdfArray
            Dim array As New PdfArray(document)
            For Each value As Double In values
                array.Elements.Add(New PdfReal(value))
            Next
            Return array
        End Function

        Private Shared Function Appearance(ByVal fieldDictionary As PdfDictionary) As PdfDictionary
            Dim mk As PdfDictionary = fieldDictionary.Elements.GetDictionary("/MK")
            If mk Is Nothing Then
                mk = New PdfDictionary()
                fieldDictionary.Elements("/MK") = mk
            End If
            Return mk
        End Function

        Private Sub WriteLook(ByVal fieldDictionary As PdfDictionary)
            Dim look As FieldLook = Nothing
            If Not looks.TryGetValue(fieldDictionary, look) Then
                look = New FieldLook()
                looks(fieldDictionary) = look
            End If
            fieldDictionary.Elements("/DA") = New PdfString(String.Format(CultureInfo.InvariantCulture, "/{0} {1} Tf {2} {3} {4} rg", look.FontName, look.Size, look.Color(0), look.Color(1), look.Color(2)))
        End Sub

        Private Function Look(ByVal fieldDictionary As PdfDictionary) As FieldLook
            If Not looks.ContainsKey(fieldDictionary) Then WriteLook(fieldDictionary)
            Return looks(fieldDictionary)
        End Function

        Private Function AddField(ByVal inst As PdfInstance, ByVal fieldDictionary As PdfDictionary, ByVal page As PdfPage) As Integer
            Dim document As PdfDocument = inst.Selected.Document
            document.Internals.AddObject(fieldDictionary)
            fieldDictionary.Elements("/Type") = New PdfName("/Annot")
            fieldDictionary.Elements("/Subtype") = New PdfName("/Widget")
            fieldDictionary.Elements("/Rect") = New PdfRectangle(New XRect(0, 0, 0, 0))
            fieldDictionary.Elements("/P") = page.Reference
            fieldDictionary.Elements("/F") = New PdfInteger(4)
            Dim annotations As PdfArray = page.Elements.GetArray("/Annots")
            If annotations Is Nothing Then
                annotations = New PdfArray(document)
                page.Elements("/Annots") = annotations
            End If
            annotations.Elements.Add(fieldDictionary.Reference)
            inst.Selected.FormFields.Add(fieldDictionary)
            WriteLook(fieldDictionary)
            Return inst.Selected.FormFields.Count
        End Function

        ''' <summary>Field types: 1 text, 2 push button, 3 check box, 4 radio button group, 5 choice, 6 signature.</summary>
        Public Function DebenuPDFLibraryNewFormField(ByVal instanceID As Integer, ByVal Title As String, ByVal FieldType As Integer) As Integer
            Dim inst As PdfInstance = Instance(instanceID)
            Dim page As PdfPage = inst.SelectedPdfPage()
            If page Is Nothing Then Return Fail(inst, ErrorNoDocument)
            Dim document As PdfDocument = inst.Selected.Document
            Dim fieldDictionary As New PdfDictionary(document)
            fieldDictionary.Elements("/T") = New PdfString(If(Title, ""))
            Select Case FieldType
                Case 2 : fieldDictionary.Elements("/FT") = New PdfName("/Btn") : fieldDictionary.Elements("/Ff") = New PdfInteger(65536)
                Case 3 : fieldDictionary.Elements("/FT") = New PdfName("/Btn") : fieldDictionary.Elements("/V") = New PdfName("/Off")
                Case 4 : fieldDictionary.Elements("/FT") = New PdfName("/Btn") : fieldDictionary.Elements("/Ff") = New PdfInteger(49152) : fieldDictionary.Elements("/Kids") = New PdfArray(document)
                Case 5 : fieldDictionary.Elements("/FT") = New PdfName("/Ch") : fieldDictionary.Elements("/Opt") = New PdfArray(document)
                Case 6 : fieldDictionary.Elements("/FT") = New PdfName("/Sig")
                Case Else : fieldDictionary.Elements("/FT") = New PdfName("/Tx")
            End Select
            Dim index As Integer = AddField(inst, fieldDictionary, page)
            AcroForm(document).Elements.GetArray("/Fields").Elements.Add(fieldDictionary.Reference)
            Return index
        End Function

        ''' <summary>Adds a button to a radio button group (or a widget to any field), named by its export value.</summary>
        Public Function DebenuPDFLibraryAddFormFieldSub(ByVal instanceID As Integer, ByVal Index As Integer, ByVal SubName As String) As Integer
            Dim inst As PdfInstance = Instance(instanceID)
            Dim parent As PdfDictionary = Field(inst, Index)
            If parent Is Nothing Then Return Fail(inst, ErrorBadArgument)
            Dim kids As PdfArray = parent.Elements.GetArray("/Kids")
            If kids Is Nothing Then
                kids = New PdfArray(inst.Selected.Document)
                parent.Elements("/Kids") = kids
            End If
            Dim kid As New PdfDictionary(inst.Selected.Document)
            Dim subIndex As Integer = AddField(inst, kid, inst.SelectedPdfPage())
            kid.Elements("/Parent") = parent.Reference
            Dim states As New PdfDictionary()
            states.Elements("/" & If(SubName, "").Replace(" ", "")) = PdfNull.Value
            kid.Elements("/AP") = New PdfDictionary()
            kid.Elements.GetDictionary("/AP").Elements("/N") = states
            kid.Elements("/AS") = New PdfName("/Off")
            kids.Elements.Add(kid.Reference)
            Return subIndex
        End Function

        Public Function DebenuPDFLibraryAddFormFieldChoiceSub(ByVal instanceID As Integer, ByVal Index As Integer, ByVal SubName As String, ByVal DisplayName As String) As Integer
            Dim inst As PdfInstance = Instance(instanceID)
            Dim fieldDictionary As PdfDictionary = Field(inst, Index)
            If fieldDictionary Is Nothing Then Return Fail(inst, ErrorBadArgument)
            Dim options As PdfArray = fieldDictionary.Elements.GetArray("/Opt")
            If options Is Nothing Then
                options = New PdfArray(inst.Selected.Document)
                fieldDictionary.Elements("/Opt") = options
            End If
            Dim pair As New PdfArray(inst.Selected.Document)
            pair.Elements.Add(New PdfString(If(SubName, "")))
            pair.Elements.Add(New PdfString(If(DisplayName, "")))
            options.Elements.Add(pair)
            Return 1
        End Function

        Public Function DebenuPDFLibrarySetFormFieldBounds(ByVal instanceID As Integer, ByVal Index As Integer, ByVal Left As Double, ByVal Top As Double, ByVal Width As Double, ByVal Height As Double) As Integer
            Dim inst As PdfInstance = Instance(instanceID)
            Dim fieldDictionary As PdfDictionary = Field(inst, Index)
            If fieldDictionary Is Nothing Then Return Fail(inst, ErrorBadArgument)
            Dim page As PdfPage = inst.SelectedPdfPage()
            Dim x As Double = inst.ToPoints(Left)
            Dim yTop As Double = page.Height.Point - inst.ToTopInPoints(page, Top)
            fieldDictionary.Elements("/Rect") = New PdfRectangle(New XRect(x, yTop - inst.ToPoints(Height), inst.ToPoints(Width), inst.ToPoints(Height)))
            Return 1
        End Function

        Public Function DebenuPDFLibrarySetFormFieldValue(ByVal instanceID As Integer, ByVal Index As Integer, ByVal NewValue As String) As Integer
            Dim inst As PdfInstance = Instance(instanceID)
            Dim fieldDictionary As PdfDictionary = Field(inst, Index)
            If fieldDictionary Is Nothing Then Return Fail(inst, ErrorBadArgument)
            If fieldDictionary.Elements.GetName("/FT") = "/Btn" Then
                fieldDictionary.Elements("/V") = New PdfName("/" & If(String.IsNullOrEmpty(NewValue), "Off", NewValue.Replace(" ", "")))
            Else
                fieldDictionary.Elements("/V") = New PdfString(If(NewValue, ""))
            End If
            Return 1
        End Function

        Public Function DebenuPDFLibraryGetFormFieldValue(ByVal instanceID As Integer, ByVal Index As Integer) As IntPtr
            Dim fieldDictionary As PdfDictionary = Field(Instance(instanceID), Index)
            Dim value As String = ""
            If fieldDictionary IsNot Nothing AndAlso fieldDictionary.Elements.ContainsKey("/V") Then
                Dim item As PdfItem = fieldDictionary.Elements("/V")
                value = If(TypeOf item Is PdfString, DirectCast(item, PdfString).Value, item.ToString().TrimStart("/"c))
            End If
            Return StringResult(instanceID, value)
        End Function

        Public Function DebenuPDFLibraryGetFormFieldTitle(ByVal instanceID As Integer, ByVal Index As Integer) As IntPtr
            Dim fieldDictionary As PdfDictionary = Field(Instance(instanceID), Index)
            Return StringResult(instanceID, If(fieldDictionary Is Nothing, "", fieldDictionary.Elements.GetString("/T")))
        End Function

        Public Function DebenuPDFLibrarySetFormFieldFont(ByVal instanceID As Integer, ByVal Index As Integer, ByVal FontIndex As Integer) As Integer
            Dim inst As PdfInstance = Instance(instanceID)
            Dim fieldDictionary As PdfDictionary = Field(inst, Index)
            If fieldDictionary Is Nothing OrElse FontIndex < 1 OrElse FontIndex > inst.Fonts.Count Then Return Fail(inst, ErrorBadArgument)
            Look(fieldDictionary).FontName = "F" & FontIndex
            WriteLook(fieldDictionary)
            Return 1
        End Function

        Public Function DebenuPDFLibrarySetFormFieldTextSize(ByVal instanceID As Integer, ByVal Index As Integer, ByVal NewTextSize As Double) As Integer
            Dim inst As PdfInstance = Instance(instanceID)
            Dim fieldDictionary As PdfDictionary = Field(inst, Index)
            If fieldDictionary Is Nothing Then Return Fail(inst, ErrorBadArgument)
            Look(fieldDictionary).Size = NewTextSize
            WriteLook(fieldDictionary)
            Return 1
        End Function

        Public Function DebenuPDFLibrarySetFormFieldTextColor(ByVal instanceID As Integer, ByVal Index As Integer, ByVal Red As Double, ByVal Green As Double, ByVal Blue As Double) As Integer
            Dim inst As PdfInstance = Instance(instanceID)
            Dim fieldDictionary As PdfDictionary = Field(inst, Index)
            If fieldDictionary Is Nothing Then Return Fail(inst, ErrorBadArgument)
            Look(fieldDictionary).Color = {Red, Green, Blue}
            WriteLook(fieldDictionary)
            Return 1
        End Function

        ''' <summary>The mark of a check box or radio button (0 check, 1 circle, 2 cross, 3 diamond, 4 square, 5 star).</summary>
        Public Function DebenuPDFLibrarySetFormFieldCheckStyle(ByVal instanceID As Integer, ByVal Index As Integer, ByVal CheckStyle As Integer, ByVal Position As Integer) As Integer
            Dim inst As PdfInstance = Instance(instanceID)
            Dim fieldDictionary As PdfDictionary = Field(inst, Index)
            If fieldDictionary Is Nothing Then Return Fail(inst, ErrorBadArgument)
            Dim marks As String() = {"4", "l", "8", "u", "n", "H"}
            Appearance(fieldDictionary).Elements("/CA") = New PdfString(marks(Math.Max(0, Math.Min(CheckStyle, marks.Length - 1))))
            Return 1
        End Function

        Public Function DebenuPDFLibrarySetFormFieldBorderStyle(ByVal instanceID As Integer, ByVal Index As Integer, ByVal Width As Double, ByVal Style As Integer, ByVal DashOn As Double, ByVal DashOff As Double) As Integer
            Dim inst As PdfInstance = Instance(instanceID)
            Dim fieldDictionary As PdfDictionary = Field(inst, Index)
            If fieldDictionary Is Nothing Then Return Fail(inst, ErrorBadArgument)
            Dim border As New PdfDictionary()
            border.Elements("/W") = New PdfReal(Width)
            border.Elements("/S") = New PdfName(If(Style = 1, "/D", If(Style = 2, "/B", If(Style = 3, "/I", If(Style = 4, "/U", "/S")))))
            If Style = 1 Then border.Elements("/D") = Numbers(inst.Selected.Document, DashOn, DashOff)
            fieldDictionary.Elements("/BS") = border
            Return 1
        End Function

        Public Function DebenuPDFLibrarySetFormFieldBorderColor(ByVal instanceID As Integer, ByVal Index As Integer, ByVal Red As Double, ByVal Green As Double, ByVal Blue As Double) As Integer
            Dim inst As PdfInstance = Instance(instanceID)
            Dim fieldDictionary As PdfDictionary = Field(inst, Index)
            If fieldDictionary Is Nothing Then Return Fail(inst, ErrorBadArgument)
            Appearance(fieldDictionary).Elements("/BC") = Numbers(inst.Selected.Document, Red, Green, Blue)
            Return 1
        End Function

        Public Function DebenuPDFLibrarySetFormFieldBackgroundColor(ByVal instanceID As Integer, ByVal Index As Integer, ByVal Red As Double, ByVal Green As Double, ByVal Blue As Double) As Integer
            Dim inst As PdfInstance = Instance(instanceID)
            Dim fieldDictionary As PdfDictionary = Field(inst, Index)
            If fieldDictionary Is Nothing Then Return Fail(inst, ErrorBadArgument)
            Appearance(fieldDictionary).Elements("/BG") = Numbers(inst.Selected.Document, Red, Green, Blue)
            Return 1
        End Function

        ''' <summary>0 scrolling list, 1 drop-down, 2 editable drop-down, 3 multi-select list.</summary>
        Public Function DebenuPDFLibrarySetFormFieldChoiceType(ByVal instanceID As Integer, ByVal Index As Integer, ByVal ChoiceType As Integer) As Integer
            Dim inst As PdfInstance = Instance(instanceID)
            Dim fieldDictionary As PdfDictionary = Field(inst, Index)
            If fieldDictionary Is Nothing Then Return Fail(inst, ErrorBadArgument)
            Dim flags As Integer() = {0, 131072, 131072 Or 262144, 2097152}
            fieldDictionary.Elements("/Ff") = New PdfInteger(flags(Math.Max(0, Math.Min(ChoiceType, flags.Length - 1))))
            Return 1
        End Function

        Public Function DebenuPDFLibrarySetFormFieldCaption(ByVal instanceID As Integer, ByVal Index As Integer, ByVal NewCaption As String) As Integer
            Dim inst As PdfInstance = Instance(instanceID)
            Dim fieldDictionary As PdfDictionary = Field(inst, Index)
            If fieldDictionary Is Nothing Then Return Fail(inst, ErrorBadArgument)
            Appearance(fieldDictionary).Elements("/CA") = New PdfString(If(NewCaption, ""))
            Return 1
        End Function

        ''' <summary>0 left, 1 centred, 2 right.</summary>
        Public Function DebenuPDFLibrarySetFormFieldAlignment(ByVal instanceID As Integer, ByVal Index As Integer, ByVal Alignment As Integer) As Integer
            Dim inst As PdfInstance = Instance(instanceID)
            Dim fieldDictionary As PdfDictionary = Field(inst, Index)
            If fieldDictionary Is Nothing Then Return Fail(inst, ErrorBadArgument)
            fieldDictionary.Elements("/Q") = New PdfInteger(Math.Max(0, Math.Min(Alignment, 2)))
            Return 1
        End Function

        ''' <summary>A link that opens a web address when the field is used.</summary>
        Public Function DebenuPDFLibraryFormFieldWebLinkAction(ByVal instanceID As Integer, ByVal Index As Integer, ByVal ActionType As String, ByVal Link As String) As Integer
            Dim inst As PdfInstance = Instance(instanceID)
            Dim fieldDictionary As PdfDictionary = Field(inst, Index)
            If fieldDictionary Is Nothing Then Return Fail(inst, ErrorBadArgument)
            Dim action As New PdfDictionary()
            action.Elements("/S") = New PdfName("/URI")
            action.Elements("/URI") = New PdfString(If(Link, ""))
            fieldDictionary.Elements("/A") = action
            Return 1
        End Function

        ''' <summary>Makes an added font one of the fonts the form's fields can use.</summary>
        Public Function DebenuPDFLibraryAddFormFont(ByVal instanceID As Integer, ByVal FontID As Integer) As Integer
            Dim inst As PdfInstance = Instance(instanceID)
            If inst.Selected Is Nothing OrElse FontID < 1 OrElse FontID > inst.Fonts.Count Then Return Fail(inst, ErrorBadArgument)
            Dim document As PdfDocument = inst.Selected.Document
            Dim form As PdfDictionary = AcroForm(document)
            Dim resources As PdfDictionary = form.Elements.GetDictionary("/DR")
            If resources Is Nothing Then
                resources = New PdfDictionary()
                form.Elements("/DR") = resources
            End If
            Dim fonts As PdfDictionary = resources.Elements.GetDictionary("/Font")
            If fonts Is Nothing Then
                fonts = New PdfDictionary()
                resources.Elements("/Font") = fonts
            End If
            Dim font As New PdfDictionary(document)
            document.Internals.AddObject(font)
            font.Elements("/Type") = New PdfName("/Font")
            font.Elements("/Subtype") = New PdfName("/TrueType")
            font.Elements("/BaseFont") = New PdfName("/" & inst.Fonts(FontID - 1).FamilyName.Replace(" ", ""))
            fonts.Elements("/F" & FontID) = font.Reference
            Return 1
        End Function

#End Region

#Region "Text and images"

        Public Function DebenuPDFLibraryAddTrueTypeFont(ByVal instanceID As Integer, ByVal FontName As String, ByVal Embed As Integer) As Integer
            Dim inst As PdfInstance = Instance(instanceID)
            If String.IsNullOrWhiteSpace(FontName) Then Return Fail(inst, ErrorBadArgument)
            ' a name may carry a style after a square bracket or a comma ("Arial [Bold]"); the family is before it
            inst.Fonts.Add(New PdfFontSlot With {.FamilyName = FontName.Split("["c, ","c)(0).Trim(), .Embed = Embed <> 0})
            inst.SelectedFont = inst.Fonts.Count
            Return inst.Fonts.Count
        End Function

        Public Function DebenuPDFLibrarySetTextSize(ByVal instanceID As Integer, ByVal TextSize As Double) As Integer
            If TextSize <= 0 Then Return 0
            Instance(instanceID).TextSize = TextSize
            Return 1
        End Function

        Public Function DebenuPDFLibrarySetTextColor(ByVal instanceID As Integer, ByVal Red As Double, ByVal Green As Double, ByVal Blue As Double) As Integer
            Instance(instanceID).TextColor = XColor.FromArgb(CInt(Red * 255), CInt(Green * 255), CInt(Blue * 255))
            Return 1
        End Function

        ''' <summary>0 points, 1 millimetres, 2 inches.</summary>
        Public Function DebenuPDFLibrarySetMeasurementUnits(ByVal instanceID As Integer, ByVal MeasurementUnits As Integer) As Integer
            If MeasurementUnits < 0 OrElse MeasurementUnits > 2 Then Return 0
            Instance(instanceID).MeasurementUnits = MeasurementUnits
            Return 1
        End Function

        ''' <summary>0 bottom left, 1 top left (2 and 3, the right-hand corners, measure like 1 and 0 from the top or bottom).</summary>
        Public Function DebenuPDFLibrarySetOrigin(ByVal instanceID As Integer, ByVal Origin As Integer) As Integer
            If Origin < 0 OrElse Origin > 3 Then Return 0
            Instance(instanceID).Origin = Origin
            Return 1
        End Function

        Private Function CurrentFont(ByVal inst As PdfInstance) As XFont
            Dim family As String = If(inst.SelectedFont >= 1 AndAlso inst.SelectedFont <= inst.Fonts.Count, inst.Fonts(inst.SelectedFont - 1).FamilyName, "Helvetica")
            Return New XFont(family, inst.TextSize)
        End Function

        ''' <summary>Draws text wrapped to a width, its first line at the given top, on the selected page.</summary>
        Public Function DebenuPDFLibraryDrawWrappedText(ByVal instanceID As Integer, ByVal Left As Double, ByVal Top As Double, ByVal Width As Double, ByVal Text As String) As Integer
            Dim inst As PdfInstance = Instance(instanceID)
            Dim page As PdfPage = inst.SelectedPdfPage()
            If page Is Nothing Then Return Fail(inst, ErrorNoDocument)
            If FontResolver.FindFile("Helvetica", False) Is Nothing Then Return Fail(inst, ErrorNotAvailable)
            Using graphics As XGraphics = XGraphics.FromPdfPage(page, XGraphicsPdfPageOptions.Append)
                Dim x As Double = inst.ToPoints(Left)
                Dim y As Double = inst.ToTopInPoints(page, Top)
                Dim formatter As New XTextFormatter(graphics)
                formatter.DrawString(If(Text, ""), CurrentFont(inst), New XSolidBrush(inst.TextColor), New XRect(x, y, Math.Max(1, inst.ToPoints(Width)), Math.Max(1, page.Height.Point - y)))
            End Using
            Return 1
        End Function

        Public Function DebenuPDFLibraryAddImageFromFile(ByVal instanceID As Integer, ByVal FileName As String, ByVal Options As Integer) As Integer
            Dim inst As PdfInstance = Instance(instanceID)
            If String.IsNullOrEmpty(FileName) OrElse Not File.Exists(FileName) Then Return Fail(inst, ErrorFileNotFound)
            inst.Images.Add(FileName)
            inst.SelectedImage = inst.Images.Count
            Return inst.Images.Count
        End Function

        Public Function DebenuPDFLibraryDrawImage(ByVal instanceID As Integer, ByVal Left As Double, ByVal Top As Double, ByVal Width As Double, ByVal Height As Double) As Integer
            Dim inst As PdfInstance = Instance(instanceID)
            Dim page As PdfPage = inst.SelectedPdfPage()
            If page Is Nothing OrElse inst.SelectedImage < 1 Then Return Fail(inst, ErrorNoDocument)
            Using graphics As XGraphics = XGraphics.FromPdfPage(page, XGraphicsPdfPageOptions.Append)
                Using image As XImage = XImage.FromFile(inst.Images(inst.SelectedImage - 1))
                    graphics.DrawImage(image, inst.ToPoints(Left), inst.ToTopInPoints(page, Top), inst.ToPoints(Width), inst.ToPoints(Height))
                End Using
            End Using
            Return 1
        End Function

#End Region

#Region "Rendering and printing"

        ''' <summary>The text that a page shows, in the order its content stream shows it, a line for each text object.</summary>
        Private Shared Function PageText(ByVal page As PdfPage) As List(Of String)
            Dim lines As New List(Of String)
            Dim current As New StringBuilder()
            Dim walk As Action(Of CSequence) = Nothing
            walk = Sub(sequence As CSequence)
                       For Each item As CObject In sequence
                           If TypeOf item Is CSequence Then
                               walk(DirectCast(item, CSequence))
                           ElseIf TypeOf item Is COperator Then
                               Dim op As COperator = DirectCast(item, COperator)
                               Select Case op.OpCode.Name
                                   Case "Tj", "'", """", "TJ"
                                       For Each operand As CObject In op.Operands
                                           AppendText(current, operand)
                                       Next
                                   Case "ET", "T*", "Td", "TD"
                                       If current.Length > 0 Then lines.Add(current.ToString()) : current.Clear()
                               End Select
                           End If
                       Next
                   End Sub
            walk(ContentReader.ReadContent(page))
            If current.Length > 0 Then lines.Add(current.ToString())
            Return lines
        End Function

        Private Shared Sub AppendText(ByVal text As StringBuilder, ByVal operand As CObject)
            If TypeOf operand Is CString Then
                text.Append(DirectCast(operand, CString).Value)
            ElseIf TypeOf operand Is CArray Then
                For Each part As CObject In DirectCast(operand, CArray)
                    AppendText(text, part)
                Next
            End If
        End Sub

        ''' <summary>
        ''' Renders pages to image files named after FileName with the page number before the extension (report.jpg gives
        ''' report1.jpg): a plain renderer, the page's text drawn on a white page of its size. Formats: 0 BMP, 1 JPEG,
        ''' 5 PNG, 6 GIF, 7 TIFF.
        ''' </summary>
        Public Function DebenuPDFLibraryRenderDocumentToFile(ByVal instanceID As Integer, ByVal DPI As Double, ByVal StartPage As Integer, ByVal EndPage As Integer, ByVal Options As Integer, ByVal FileName As String) As Integer
            Dim inst As PdfInstance = Instance(instanceID)
            If inst.Selected Is Nothing Then Return Fail(inst, ErrorNoDocument)
            If String.IsNullOrEmpty(FileName) OrElse DPI <= 0 Then Return Fail(inst, ErrorBadArgument)
            Dim document As PdfDocument = inst.Selected.Document
            Dim lastPage As Integer = If(EndPage < 1, document.PageCount, Math.Min(EndPage, document.PageCount))
            If StartPage < 1 OrElse StartPage > lastPage Then Return Fail(inst, ErrorBadArgument)
            Dim format As ImageFormat = ImageFormat.Bmp
            Select Case Options
                Case 1 : format = ImageFormat.Jpeg
                Case 5 : format = ImageFormat.Png
                Case 6 : format = ImageFormat.Gif
                Case 7 : format = ImageFormat.Tiff
            End Select
            For pageNumber As Integer = StartPage To lastPage
                Dim page As PdfPage = document.Pages(pageNumber - 1)
                Dim scale As Double = DPI / 72.0
                Using bitmap As New Bitmap(Math.Max(1, CInt(page.Width.Point * scale)), Math.Max(1, CInt(page.Height.Point * scale)))
                    Using graphics As Graphics = Graphics.FromImage(bitmap)
                        graphics.Clear(Color.White)
                        Using font As New Font(FontFamily.GenericSansSerif, CSng(10 * scale), GraphicsUnit.Pixel)
                            Dim y As Single = CSng(36 * scale)
                            For Each line As String In PageText(page)
                                graphics.DrawString(line, font, Brushes.Black, CSng(36 * scale), y)
                                y += font.GetHeight(graphics) * 1.2F
                            Next
                        End Using
                    End Using
                    Dim target As String = Path.Combine(Path.GetDirectoryName(Path.GetFullPath(FileName)), Path.GetFileNameWithoutExtension(FileName) & pageNumber & Path.GetExtension(FileName))
                    bitmap.SetResolution(CSng(DPI), CSng(DPI))
                    bitmap.Save(target, format)
                End Using
            Next
            Return 1
        End Function

        Public Function DebenuPDFLibraryEncodePrintName(ByVal instanceID As Integer, ByVal PrinterName As String) As IntPtr
            Return StringResult(instanceID, If(PrinterName, ""))
        End Function

        Public Function DebenuPDFLibrarySetPrintSettingsInt(ByVal instanceID As Integer, ByVal PrinterName As String, ByVal SettingNumber As Integer, ByVal NewValue As Integer) As Integer
            Instance(instanceID).PrintSettings(PrinterName & "|" & SettingNumber) = NewValue
            Return 1
        End Function

        ''' <summary>
        ''' Prints the pages StartPage to EndPage (0: the last) of a PDF file, opened with the password of the document
        ''' last loaded from it: there is no printer here, so the pages are written to a PDF file in
        ''' &lt;temp&gt;/PrintedReports named after the printer and the file, and its path goes to standard error.
        ''' </summary>
        Public Function DebenuPDFLibraryPrintFile(ByVal instanceID As Integer, ByVal PrinterName As String, ByVal StartPage As Integer, ByVal Options As Integer, ByVal Appearance As Integer, ByVal EndPage As Integer, ByVal FileName As String) As Integer
            Dim inst As PdfInstance = Instance(instanceID)
            Dim opened As PdfDocumentSlot = inst.Documents.FindLast(Function(d) String.Equals(d.FileName, FileName, StringComparison.OrdinalIgnoreCase))
            If String.IsNullOrEmpty(FileName) OrElse Not File.Exists(FileName) Then Return Fail(inst, ErrorFileNotFound)
            Try
                Using source As PdfDocument = PdfReader.Open(New MemoryStream(File.ReadAllBytes(FileName)), If(opened Is Nothing, "", opened.Password), PdfDocumentOpenMode.Import)
                    Dim lastPage As Integer = If(EndPage < 1, source.PageCount, Math.Min(EndPage, source.PageCount))
                    Dim printed As New PdfDocument()
                    For pageNumber As Integer = Math.Max(1, StartPage) To lastPage
                        printed.AddPage(source.Pages(pageNumber - 1))
                    Next
                    If printed.PageCount = 0 Then Return Fail(inst, ErrorBadArgument)
                    Dim folder As String = Path.Combine(Path.GetTempPath(), PrintFolderName)
                    Directory.CreateDirectory(folder)
                    Dim printer As String = If(String.IsNullOrEmpty(PrinterName), "DefaultPrinter", PrinterName)
                    For Each bad As Char In Path.GetInvalidFileNameChars()
                        printer = printer.Replace(bad, "_"c)
                    Next
                    Dim target As String = Path.Combine(folder, printer & " - " & Path.GetFileNameWithoutExtension(FileName) & " - " & DateTime.Now.ToString("yyyyMMdd-HHmmss-fff", CultureInfo.InvariantCulture) & ".pdf")
                    printed.Save(target)
                    Console.Error.WriteLine("PDF printed to file: " & target)
                End Using
                Return 1
            Catch ex As Exception
                Return Fail(inst, If(ex.Message.IndexOf("password", StringComparison.OrdinalIgnoreCase) >= 0, ErrorWrongPassword, ErrorNotAPdf))
            End Try
        End Function

#End Region

    End Class

End Namespace
