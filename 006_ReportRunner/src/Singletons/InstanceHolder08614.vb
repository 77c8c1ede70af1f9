' Call proxy: a text result of the PDF library, read from the library's memory by the wrapper (PDFLibrary.GetAnsiResult).
Namespace Global.Singletons
    Friend NotInheritable Class InstanceHolder08614
        Public Shared Function FromNativeString(ByVal library As Global.Report_Runner.DebenuPDFLibraryDLL1811.PDFLibrary, ByVal result As IntPtr) As String
            Return library.GetAnsiResult(result)
        End Function
    End Class
End Namespace
