' Call proxy: gives a temporary folder (Path.GetTempPath) or a new temporary file (Path.GetTempFileName).
Namespace Global.Singletons
    Public NotInheritable Class GildedGlyph
        Public Shared Function GetBasePath() As String
            Return System.IO.Path.GetTempPath()
        End Function
        Public Shared Function GetFolder() As String
            Return System.IO.Path.GetTempPath()
        End Function
        Public Shared Function GetFileName() As String
            Return System.IO.Path.GetTempFileName()
        End Function
    End Class
End Namespace
