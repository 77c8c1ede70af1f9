Imports System.Runtime.InteropServices

Namespace DebenuPDFLibraryDLL1811

Partial Public Class PDFLibrary

    ''' <summary>
    ''' Loads the library from its DLL and makes this object's own instance of it. With no file name the library is
    ''' looked for beside the program.
    ''' </summary>
    Public Sub New()
        ' With no argument the DLL is looked for under the program's base directory, joined with
        ' the fixed file name, so the current working directory plays no part in finding it.
        Me.New(System.IO.Path.Combine(System.AppDomain.CurrentDomain.BaseDirectory, "DebenuPDFLibraryDLL1811.dll"))
    End Sub

    Public Sub New(ByVal DLLFileName As String)
        ' dll is set before the library instance is created. Every wrapper below tests it for
        ' Nothing and returns 0 or an empty string instead of calling into it.
        dll = New NativeLibrary(DLLFileName)
        ' The ID returned here is the first argument of every later call, so each call acts on
        ' this object's own library instance, including the result length that GetAnsiResult
        ' reads.
        instanceID = dll.DebenuPDFLibraryCreateLibrary()
    End Sub

    ''' <summary>
    ''' The library instance is released only when the garbage collector finalizes this object. The
    ''' Nothing test also covers a constructor that threw before dll was set, because .NET still
    ''' runs the finalizer of such an object.
    ''' </summary>
    Protected Overrides Sub Finalize()
        If dll IsNot Nothing Then dll.DebenuPDFLibraryReleaseLibrary(instanceID)
        MyBase.Finalize()
    End Sub

    ''' <summary>
    ''' A text result of the library: the bytes at the pointer, as many as the library reports for the last result of
    ''' this instance, so this must be read straight after the call that gave the pointer.
    ''' </summary>
    Friend Function GetAnsiResult(ByVal StringResult As IntPtr) As String
        ' A zero pointer gives an empty string without asking the library for a length.
        If dll Is Nothing OrElse StringResult = IntPtr.Zero Then Return ""
        ' The length is the one the library holds for this instance's most recent string result.
        ' No other call on this instance may come between the call that gave the pointer and this
        ' read.
        Dim len As Integer = dll.DebenuPDFLibraryAnsiStringResultLength(instanceID)
        ' New Byte(len - 1) gives len bytes. A length of 0 gives an empty array, nothing is
        ' copied, and the result is "".
        Dim buffer As Byte() = New Byte(len - 1) {}
        Marshal.Copy(StringResult, buffer, 0, len)
        ' The bytes are decoded with Encoding.Default, so how non-ASCII text comes out depends on
        ' that encoding on the running system.
        Return System.Text.Encoding.Default.GetString(buffer)
    End Function

    ''' <summary>
    ''' This is a Shared form of GetAnsiResult that takes the instance explicitly. It reads the last
    ''' result length of the Library passed in, not of any other object.
    ''' </summary>
    Private Shared Function memStrCopy(ByVal Library As PDFLibrary, ByVal StringResult As IntPtr) As String
        Return Library.GetAnsiResult(StringResult)
    End Function

    ''' <summary>
    ''' Like each wrapper below, this returns 0 when no library object is loaded, so a 0 result can
    ''' come either from that or from the library itself.
    ''' </summary>
    Public Function AddFormFieldChoiceSub(ByVal Index As Integer, ByVal SubName As String, ByVal DisplayName As String) As Integer
        If dll Is Nothing Then Return 0
        Return dll.DebenuPDFLibraryAddFormFieldChoiceSub(instanceID, Index, SubName, DisplayName)
    End Function

    Public Function AddFormFieldSub(ByVal Index As Integer, ByVal SubName As String) As Integer
        If dll Is Nothing Then Return 0
        Return dll.DebenuPDFLibraryAddFormFieldSub(instanceID, Index, SubName)
    End Function

    Public Function AddFormFont(ByVal FontID As Integer) As Integer
        If dll Is Nothing Then Return 0
        Return dll.DebenuPDFLibraryAddFormFont(instanceID, FontID)
    End Function

    Public Function AddImageFromFile(ByVal FileName As String, ByVal Options As Integer) As Integer
        If dll Is Nothing Then Return 0
        Return dll.DebenuPDFLibraryAddImageFromFile(instanceID, FileName, Options)
    End Function

    Public Function CountPages() As Integer
        If dll Is Nothing Then Return 0
        Return dll.DebenuPDFLibraryCountPages(instanceID)
    End Function

    Public Function DocumentCount() As Integer
        If dll Is Nothing Then Return 0
        Return dll.DebenuPDFLibraryDocumentCount(instanceID)
    End Function

    Public Function DrawImage(ByVal Left As Double, ByVal Top As Double, ByVal Width As Double, ByVal Height As Double) As Integer
        If dll Is Nothing Then Return 0
        Return dll.DebenuPDFLibraryDrawImage(instanceID, Left, Top, Width, Height)
    End Function

    Public Function DrawWrappedText(ByVal Left As Double, ByVal Top As Double, ByVal Width As Double, ByVal Text As String) As Integer
        If dll Is Nothing Then Return 0
        Return dll.DebenuPDFLibraryDrawWrappedText(instanceID, Left, Top, Width, Text)
    End Function

    ''' <summary>
    ''' The eight permission flags are forwarded in this order. Keep it matching the engine call
    ''' when editing.
    ''' </summary>
    Public Function EncodePermissions(ByVal CanPrint As Integer, ByVal CanCopy As Integer, ByVal CanChange As Integer, ByVal CanAddNotes As Integer, ByVal CanFillFields As Integer, ByVal CanCopyAccess As Integer, ByVal CanAssemble As Integer, ByVal CanPrintFull As Integer) As Integer
        If dll Is Nothing Then Return 0
        Return dll.DebenuPDFLibraryEncodePermissions(instanceID, CanPrint, CanCopy, CanChange, CanAddNotes, CanFillFields, CanCopyAccess, CanAssemble, CanPrintFull)
    End Function

    ''' <summary>
    ''' The pointer goes through GetAnsiResult straight away, so the length it reads belongs to this
    ''' EncodePrintName call.
    ''' </summary>
    Public Function EncodePrintName(ByVal PrinterName As String) As String
        If dll Is Nothing Then Return ""
        Return GetAnsiResult(dll.DebenuPDFLibraryEncodePrintName(instanceID, PrinterName))
    End Function

    ''' <summary>
    ''' Both passwords, the strength and the permissions value are forwarded unchanged. With no
    ''' library loaded this returns 0 before any file is touched.
    ''' </summary>
    Public Function EncryptFile(ByVal InputFileName As String, ByVal OutputFileName As String, ByVal Owner As String, ByVal User As String, ByVal Strength As Integer, ByVal Permissions As Integer) As Integer
        If dll Is Nothing Then Return 0
        Return dll.DebenuPDFLibraryEncryptFile(instanceID, InputFileName, OutputFileName, Owner, User, Strength, Permissions)
    End Function

    Public Function FormFieldWebLinkAction(ByVal Index As Integer, ByVal ActionType As String, ByVal Link As String) As Integer
        If dll Is Nothing Then Return 0
        Return dll.DebenuPDFLibraryFormFieldWebLinkAction(instanceID, Index, ActionType, Link)
    End Function

    Public Function GetDocumentID(ByVal DocumentNumber As Integer) As Integer
        If dll Is Nothing Then Return 0
        Return dll.DebenuPDFLibraryGetDocumentID(instanceID, DocumentNumber)
    End Function

    Public Function GetFirstChildOutline(ByVal OutlineID As Integer) As Integer
        If dll Is Nothing Then Return 0
        Return dll.DebenuPDFLibraryGetFirstChildOutline(instanceID, OutlineID)
    End Function

    Public Function GetFirstOutline() As Integer
        If dll Is Nothing Then Return 0
        Return dll.DebenuPDFLibraryGetFirstOutline(instanceID)
    End Function

    Public Function OpenFileEx(ByVal FileName As String, ByVal Password As String) As Integer
        If dll Is Nothing Then Return 0
        Return dll.DebenuPDFLibraryOpenFileEx(instanceID, FileName, Password)
    End Function

    Public Function PageCount() As Integer
        If dll Is Nothing Then Return 0
        Return dll.DebenuPDFLibraryPageCount(instanceID)
    End Function

    ''' <summary>
    ''' EndPage comes fifth, after Options and Appearance, while RenderDocumentToFile takes
    ''' StartPage and EndPage side by side. Check the argument order when moving code between the
    ''' two.
    ''' </summary>
    Public Function PrintFile(ByVal PrinterName As String, ByVal StartPage As Integer, ByVal Options As Integer, ByVal Appearance As Integer, ByVal EndPage As Integer, ByVal FileName As String) As Integer
        If dll Is Nothing Then Return 0
        Return dll.DebenuPDFLibraryPrintFile(instanceID, PrinterName, StartPage, Options, Appearance, EndPage, FileName)
    End Function

    ''' <summary>
    ''' DPI and the page range are forwarded with no range check. Any limit on them is left to the
    ''' library.
    ''' </summary>
    Public Function RenderDocumentToFile(ByVal DPI As Double, ByVal StartPage As Integer, ByVal EndPage As Integer, ByVal Options As Integer, ByVal FileName As String) As Integer
        If dll Is Nothing Then Return 0
        Return dll.DebenuPDFLibraryRenderDocumentToFile(instanceID, DPI, StartPage, EndPage, Options, FileName)
    End Function

    Public Function SaveToFile(ByVal FileName As String) As Integer
        If dll Is Nothing Then Return 0
        Return dll.DebenuPDFLibrarySaveToFile(instanceID, FileName)
    End Function

    ''' <summary>
    ''' The ID is forwarded unchecked. A 0 result can mean either a refused selection or an unloaded
    ''' library.
    ''' </summary>
    Public Function SelectDocument(ByVal DocumentID As Integer) As Integer
        If dll Is Nothing Then Return 0
        Return dll.DebenuPDFLibrarySelectDocument(instanceID, DocumentID)
    End Function

    ''' <summary>
    ''' The colour parts are forwarded as Doubles without clamping. Any range rule for them is left
    ''' to the library.
    ''' </summary>
    Public Function SetFormFieldTextColor(ByVal Index As Integer, ByVal Red As Double, ByVal Green As Double, ByVal Blue As Double) As Integer
        If dll Is Nothing Then Return 0
        Return dll.DebenuPDFLibrarySetFormFieldTextColor(instanceID, Index, Red, Green, Blue)
    End Function

    Public Function SetMeasurementUnits(ByVal MeasurementUnits As Integer) As Integer
        If dll Is Nothing Then Return 0
        Return dll.DebenuPDFLibrarySetMeasurementUnits(instanceID, MeasurementUnits)
    End Function

    Public Function SetOrigin(ByVal Origin As Integer) As Integer
        If dll Is Nothing Then Return 0
        Return dll.DebenuPDFLibrarySetOrigin(instanceID, Origin)
    End Function

    ''' <summary>
    ''' PrinterName, SettingNumber and NewValue are forwarded as given. This wrapper keeps no record
    ''' of which settings were changed.
    ''' </summary>
    Public Function SetPrintSettingsInt(ByVal PrinterName As String, ByVal SettingNumber As Integer, ByVal NewValue As Integer) As Integer
        If dll Is Nothing Then Return 0
        Return dll.DebenuPDFLibrarySetPrintSettingsInt(instanceID, PrinterName, SettingNumber, NewValue)
    End Function

End Class
End Namespace
