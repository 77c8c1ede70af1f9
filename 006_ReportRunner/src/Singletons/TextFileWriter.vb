' Call proxy: writes text or lines to a file (the flag appends).
Namespace Global.Singletons
    ''' <summary>
    ''' The five methods come in two shapes under several names: one string (WriteText, Write) or an
    ''' array of lines (Save, WriteFile, Invoke).
    ''' </summary>
    Public NotInheritable Class TextFileWriter
        Public Shared Function WriteText(path As String, text As String, append As Boolean) As Boolean
            ' Append creates the file when it is missing and adds no line break between texts;
            ' otherwise any existing content is replaced.
            If append Then System.IO.File.AppendAllText(path, text) Else System.IO.File.WriteAllText(path, text)
            ' True is returned whenever the write returns; a failed write throws rather than
            ' giving False.
            Return True
        End Function
        Public Shared Function Write(path As String, text As String, append As Boolean) As Boolean
            If append Then System.IO.File.AppendAllText(path, text) Else System.IO.File.WriteAllText(path, text)
            Return True
        End Function
        Public Shared Function Save(path As String, lines As String(), append As Boolean) As Boolean
            ' Each line, the last included, is written with a newline after it, unlike the
            ' single-string variants.
            If append Then System.IO.File.AppendAllLines(path, lines) Else System.IO.File.WriteAllLines(path, lines)
            Return True
        End Function
        Public Shared Function WriteFile(path As String, lines As String(), append As Boolean) As Boolean
            If append Then System.IO.File.AppendAllLines(path, lines) Else System.IO.File.WriteAllLines(path, lines)
            Return True
        End Function
        Public Shared Function Invoke(path As String, lines As String(), append As Boolean) As Boolean
            If append Then System.IO.File.AppendAllLines(path, lines) Else System.IO.File.WriteAllLines(path, lines)
            Return True
        End Function
    End Class
End Namespace
