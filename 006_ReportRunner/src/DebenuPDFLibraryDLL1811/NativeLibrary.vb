Namespace DebenuPDFLibraryDLL1811

    ''' <summary>
    ''' The wrapper's loader of the Quick PDF library DLL named by its file: here the library is the stand-in in
    ''' stubs/DebenuPDFLibrary, which needs no file.
    ''' </summary>
    Public Class NativeLibrary
        Inherits Global.DebenuPDFLibrary.NativeLibrary

        Public Sub New(ByVal dllFileName As String)
            MyBase.New(dllFileName)
        End Sub

    End Class

End Namespace
