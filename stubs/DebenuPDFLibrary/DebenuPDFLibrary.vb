' Stand-in for the Debenu Quick PDF native library behind the wrapper in 006_ReportRunner/src/DebenuPDFLibraryDLL1811.
Namespace DebenuPDFLibrary
End Namespace
