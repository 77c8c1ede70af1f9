' The project's INI file reader and writer (what GetPrivateProfileString/WritePrivateProfileString
' did on Windows): [section] headers and key=value lines, names matched without regard to case; writing Nothing
' deletes the key.
Imports System.IO

Friend Module IniFileAccess

    ''' <summary>
    ''' Returns the trimmed text after the first '=' of the first matching key, so a value may
    ''' itself contain '='. For example, with "[Main]" and " Path = C:\a=b ", ReadValue(f, "main",
    ''' "PATH", "d") gives "C:\a=b". A missing file or key gives defaultValue.
    ''' </summary>
    Friend Function ReadValue(fileName As String, section As String, key As String, defaultValue As String) As String
        If String.IsNullOrEmpty(fileName) OrElse Not File.Exists(fileName) Then Return defaultValue
        Dim inSection As Boolean = False
        For Each line As String In File.ReadAllLines(fileName)
            Dim text As String = line.Trim()
            If text.StartsWith("[") AndAlso text.EndsWith("]") Then
                ' Each header line resets inSection, so a section name that repeats later in the
                ' file is searched again.
                inSection = String.Equals(text.Substring(1, text.Length - 2).Trim(), section, StringComparison.OrdinalIgnoreCase)
            ElseIf inSection AndAlso text.Contains("=") Then
                Dim position As Integer = text.IndexOf("="c)
                If String.Equals(text.Substring(0, position).Trim(), key, StringComparison.OrdinalIgnoreCase) Then
                    Return text.Substring(position + 1).Trim()
                End If
            End If
        Next
        Return defaultValue
    End Function

    ''' <summary>
    ''' Edits only the first matching section, and the caller's casing replaces the old key line.
    ''' For "[A]","x=1","[B]", WriteValue(f, "A", "y", "2") inserts "y=2" at index 2, just before
    ''' "[B]".
    ''' </summary>
    Friend Sub WriteValue(fileName As String, section As String, key As String, value As String)
        Dim lines As New List(Of String)
        If File.Exists(fileName) Then lines.AddRange(File.ReadAllLines(fileName))
        Dim sectionStart As Integer = -1
        Dim sectionEnd As Integer = lines.Count
        For i As Integer = 0 To lines.Count - 1
            Dim text As String = lines(i).Trim()
            If text.StartsWith("[") AndAlso text.EndsWith("]") Then
                If sectionStart >= 0 Then
                    sectionEnd = i
                    Exit For
                End If
                If String.Equals(text.Substring(1, text.Length - 2).Trim(), section, StringComparison.OrdinalIgnoreCase) Then sectionStart = i
            ElseIf sectionStart >= 0 AndAlso text.Contains("=") AndAlso
                   String.Equals(text.Substring(0, text.IndexOf("="c)).Trim(), key, StringComparison.OrdinalIgnoreCase) Then
                ' The method returns right after this, so removing an item inside the For loop
                ' cannot shift an index still to be visited.
                If value Is Nothing Then lines.RemoveAt(i) Else lines(i) = key & "=" & value
                File.WriteAllLines(fileName, lines)
                Return
            End If
        Next
        ' Deleting a key that is not there leaves the file unwritten.
        If value Is Nothing Then Return
        ' A missing section is appended at the end of the file, with the new key under it.
        If sectionStart < 0 Then
            lines.Add("[" & section & "]")
            sectionEnd = lines.Count
        End If
        lines.Insert(sectionEnd, key & "=" & value)
        File.WriteAllLines(fileName, lines)
    End Sub

End Module
