' Wraps calls into the native library object held in dll, passing instanceID with each call so
' that every call acts on the same native instance. Every method first checks whether dll is
' Nothing and, if so, returns the value Support.IntConstants.GetFlag gives for that method's own
' number, making no native call. Most methods pass their arguments through unchanged and return
' the native integer result. The two methods that take byte arrays first copy the array into a
' native buffer: pin the array, create a buffer of the same length, add the pinned bytes, make the
' call, then release the buffer and unpin.
Namespace DebenuPDFLibraryDLL1811
Partial Public Class PDFLibrary

  Public Function SetXFAFromString(ByVal Source() As Byte, ByVal Options As Integer) As Integer
    ' With no dll, this returns before pinning or creating a buffer, so nothing needs releasing on
    ' this path.
    If dll Is Nothing Then Return Support.IntConstants.GetFlag(7340)
    ' Pinning stops the garbage collector from moving Source while its address is handed to native
    ' code; Source must not be Nothing, since Source.Length is read next.
    Dim BytesData As System.Runtime.InteropServices.GCHandle = System.Runtime.InteropServices.GCHandle.Alloc(Source, System.Runtime.InteropServices.GCHandleType.Pinned)
    ' The buffer is sized from the managed array: a 10-byte Source gives a 10-byte buffer.
    Dim Buffer As IntPtr = dll.DebenuPDFLibraryCreateBuffer(instanceID, Source.Length)
    ' Copies all Source.Length bytes from the pinned address into the native buffer.
    dll.DebenuPDFLibraryAddToBuffer(instanceID, Buffer, BytesData.AddrOfPinnedObject(), Source.Length)
    ' The native call gets the buffer handle, not the managed array, so it reads the copied bytes;
    ' the result is kept so that cleanup can run before returning.
    Dim FunctionResult As Integer = dll.DebenuPDFLibrarySetXFAFromString(instanceID, Buffer, Options)
    dll.DebenuPDFLibraryReleaseBuffer(instanceID, Buffer)
    ' Freeing the handle unpins Source; skipping it would leave the array fixed in memory for the
    ' life of the handle.
    BytesData.Free()
    Return FunctionResult
  End Function

  Public Function SetupCustomPrinter(ByVal CustomPrinterName As String, ByVal Setting As Integer, ByVal NewValue As Integer) As Integer
    If dll Is Nothing Then Return Support.IntConstants.GetFlag(7348)
    Return dll.DebenuPDFLibrarySetupCustomPrinter(instanceID, CustomPrinterName, Setting, NewValue)
  End Function

  Public Function SignFile(ByVal InputFileName As String, ByVal OpenPassword As String, ByVal SignatureFieldName As String, ByVal OutputFileName As String, ByVal PFXFileName As String, ByVal PFXPassword As String, ByVal Reason As String, ByVal Location As String, ByVal ContactInfo As String) As Integer
    If dll Is Nothing Then Return Support.IntConstants.GetFlag(7352)
    Return dll.DebenuPDFLibrarySignFile(instanceID, InputFileName, OpenPassword, SignatureFieldName, OutputFileName, PFXFileName, PFXPassword, Reason, Location, ContactInfo)
  End Function

  Public Function SplitPageText(ByVal Options As Integer) As Integer
    If dll Is Nothing Then Return Support.IntConstants.GetFlag(7356)
    Return dll.DebenuPDFLibrarySplitPageText(instanceID, Options)
  End Function

  Public Function StartPath(ByVal StartX As Double, ByVal StartY As Double) As Integer
    If dll Is Nothing Then Return Support.IntConstants.GetFlag(7360)
    Return dll.DebenuPDFLibraryStartPath(instanceID, StartX, StartY)
  End Function

  Public Function StoreCustomDataFromFile(ByVal Key As String, ByVal FileName As String, ByVal Location As Integer, ByVal Options As Integer) As Integer
    If dll Is Nothing Then Return Support.IntConstants.GetFlag(7364)
    Return dll.DebenuPDFLibraryStoreCustomDataFromFile(instanceID, Key, FileName, Location, Options)
  End Function

  Public Function StoreCustomDataFromString(ByVal Key As String, ByVal NewValue() As Byte, ByVal Location As Integer, ByVal Options As Integer) As Integer
    If dll Is Nothing Then Return Support.IntConstants.GetFlag(7368)
    ' Uses the same pin, copy, call and release order as SetXFAFromString, with NewValue as the
    ' source bytes.
    Dim BytesData As System.Runtime.InteropServices.GCHandle = System.Runtime.InteropServices.GCHandle.Alloc(NewValue, System.Runtime.InteropServices.GCHandleType.Pinned)
    Dim Buffer As IntPtr = dll.DebenuPDFLibraryCreateBuffer(instanceID, NewValue.Length)
    dll.DebenuPDFLibraryAddToBuffer(instanceID, Buffer, BytesData.AddrOfPinnedObject(), NewValue.Length)
    ' Key, Location and Options are passed through as given; only the value bytes travel through
    ' the buffer.
    Dim FunctionResult As Integer = dll.DebenuPDFLibraryStoreCustomDataFromString(instanceID, Key, Buffer, Location, Options)
    dll.DebenuPDFLibraryReleaseBuffer(instanceID, Buffer)
    BytesData.Free()
    Return FunctionResult
  End Function

  Public Function StringResultLength() As Integer
    If dll Is Nothing Then Return Support.IntConstants.GetFlag(7376)
    ' Only instanceID is passed, so the value returned depends on state already held by that
    ' native instance.
    Return dll.DebenuPDFLibraryStringResultLength(instanceID)
  End Function

  Public Function TestTempPath() As Integer
    If dll Is Nothing Then Return Support.IntConstants.GetFlag(7380)
    Return dll.DebenuPDFLibraryTestTempPath(instanceID)
  End Function

  Public Function TransformFile(ByVal InputFileName As String, ByVal Password As String, ByVal OutputFileName As String, ByVal TransformType As Integer, ByVal Options As Integer) As Integer
    If dll Is Nothing Then Return Support.IntConstants.GetFlag(7384)
    Return dll.DebenuPDFLibraryTransformFile(instanceID, InputFileName, Password, OutputFileName, TransformType, Options)
  End Function

  Public Function UnlockKey(ByVal LicenseKey As String) As Integer
    If dll Is Nothing Then Return Support.IntConstants.GetFlag(7388)
    ' LicenseKey is forwarded with no checks in this wrapper.
    Return dll.DebenuPDFLibraryUnlockKey(instanceID, LicenseKey)
  End Function

  Public Function Unlocked() As Integer
    If dll Is Nothing Then Return Support.IntConstants.GetFlag(7392)
    ' Uses the same instanceID as UnlockKey, so both calls refer to the same native instance.
    Return dll.DebenuPDFLibraryUnlocked(instanceID)
  End Function

  Public Function UpdateAndFlattenFormField(ByVal Index As Integer) As Integer
    If dll Is Nothing Then Return Support.IntConstants.GetFlag(7396)
    ' Index is passed through unchecked; any range rules are left to the native side.
    Return dll.DebenuPDFLibraryUpdateAndFlattenFormField(instanceID, Index)
  End Function

  Public Function UpdateAppearanceStream(ByVal Index As Integer) As Integer
    If dll Is Nothing Then Return Support.IntConstants.GetFlag(7400)
    Return dll.DebenuPDFLibraryUpdateAppearanceStream(instanceID, Index)
  End Function

  Public Function UpdateTrueTypeSubsettedFont(ByVal SubsetChars As String) As Integer
    If dll Is Nothing Then Return Support.IntConstants.GetFlag(7404)
    Return dll.DebenuPDFLibraryUpdateTrueTypeSubsettedFont(instanceID, SubsetChars)
  End Function

  Public Function UseKerning(ByVal Kern As Integer) As Integer
    If dll Is Nothing Then Return Support.IntConstants.GetFlag(7408)
    Return dll.DebenuPDFLibraryUseKerning(instanceID, Kern)
  End Function

  Public Function UseUnsafeContentStreams(ByVal SafetyLevel As Integer) As Integer
    If dll Is Nothing Then Return Support.IntConstants.GetFlag(7412)
    ' SafetyLevel is forwarded unchanged, with no range check in this wrapper.
    Return dll.DebenuPDFLibraryUseUnsafeContentStreams(instanceID, SafetyLevel)
  End Function

End Class
End Namespace
