' Stand-in for the Debenu Quick PDF Library DLL: the fonts that its text and form-field calls name are found among the
' machine's TrueType files (/usr/share/fonts, or the Windows font folder), for PDFsharp to measure and embed.
Imports System.IO
Imports PdfSharp.Fonts

Namespace DebenuPDFLibrary

    Friend Class FontResolver
        Implements IFontResolver

        Private Shared ReadOnly files As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)

        ''' <summary>Installs the resolver once, unless the program has set one of its own.</summary>
        Friend Shared Sub Install()
            If GlobalFontSettings.FontResolver Is Nothing Then GlobalFontSettings.FontResolver = New FontResolver()
        End Sub

        Private Shared Function FontFolders() As String()
            Return {"/usr/share/fonts", "/usr/local/share/fonts", Environment.GetFolderPath(Environment.SpecialFolder.Fonts)}
        End Function

        ''' <summary>The TrueType file for a family: the file named after it, else a plain sans-serif face, else any face.</summary>
        Friend Shared Function FindFile(ByVal familyName As String, ByVal isBold As Boolean) As String
            Dim key As String = familyName & If(isBold, "|b", "")
            SyncLock files
                If files.ContainsKey(key) Then Return files(key)
                Dim all As New List(Of String)
                For Each folder As String In FontFolders()
                    If Not String.IsNullOrEmpty(folder) AndAlso Directory.Exists(folder) Then
                        all.AddRange(Directory.GetFiles(folder, "*.ttf", SearchOption.AllDirectories))
                    End If
                Next
                all.Sort(StringComparer.OrdinalIgnoreCase)
                Dim wanted As String = familyName.Replace(" ", "")
                Dim found As String = Nothing
                For Each candidate As String In {wanted & If(isBold, "-Bold", ""), wanted, "DejaVuSans" & If(isBold, "-Bold", ""), "LiberationSans-" & If(isBold, "Bold", "Regular"), "DejaVuSans"}
                    found = all.Find(Function(f) String.Equals(Path.GetFileNameWithoutExtension(f), candidate, StringComparison.OrdinalIgnoreCase))
                    If found IsNot Nothing Then Exit For
                Next
                If found Is Nothing AndAlso all.Count > 0 Then found = all(0)
                files(key) = found
                Return found
            End SyncLock
        End Function

        Public Function ResolveTypeface(ByVal familyName As String, ByVal isBold As Boolean, ByVal isItalic As Boolean) As FontResolverInfo Implements IFontResolver.ResolveTypeface
            Dim file As String = FindFile(familyName, isBold)
            If file Is Nothing Then Return Nothing
            Return New FontResolverInfo(file)
        End Function

        Public Function GetFont(ByVal faceName As String) As Byte() Implements IFontResolver.GetFont
            Return File.ReadAllBytes(faceName)
        End Function

    End Class

End Namespace
