Imports System.IO
Imports System.Text

''' <summary>
''' The file and INI helpers that kkClassChilkatTokens calls: its config INI (one group a provider) and
''' Tokens.INI (section JSONRadicalName: JSON file name = group).
''' </summary>
Partial Public Class kkClassChilkatTokens

    Private Function FileExists(ByVal strFileName As String) As Boolean
        Return File.Exists(strFileName)
    End Function

    Private Function FileParentDir(ByVal strFileName As String) As String
        Return Path.GetDirectoryName(strFileName)
    End Function

    ''' <summary>
    ''' The value of strKey in [strSection] of the INI file, or strDefault where the file, the section
    ''' or the key is missing. Section and key names are compared without case.
    ''' </summary>
    Private Function INIReadString(ByVal strINIFileName As String, ByVal strSection As String, ByVal strKey As String, ByVal strDefault As String) As String
        If Not File.Exists(strINIFileName) Then Return strDefault
        Dim strCurrentSection As String = ""
        For Each strLine As String In File.ReadAllLines(strINIFileName)
            Dim strText As String = strLine.Trim()
            If strText.StartsWith("[") AndAlso strText.EndsWith("]") Then
                strCurrentSection = strText.Substring(1, strText.Length - 2).Trim()
            ElseIf String.Equals(strCurrentSection, strSection, StringComparison.OrdinalIgnoreCase) AndAlso strText.Contains("=") Then
                If String.Equals(strText.Substring(0, strText.IndexOf("=")).Trim(), strKey, StringComparison.OrdinalIgnoreCase) Then
                    Return strText.Substring(strText.IndexOf("=") + 1).Trim()
                End If
            End If
        Next
        Return strDefault
    End Function

    ''' <summary>
    ''' Sets strKey = strValue in [strSection] of the INI file, adding the key, the section or the file
    ''' where it is missing.
    ''' </summary>
    Private Sub INICopySection(ByVal strINIFileName As String, ByVal strSection As String, ByVal strKey As String, ByVal strValue As String)
        Dim kkLines As New List(Of String)
        If File.Exists(strINIFileName) Then kkLines.AddRange(File.ReadAllLines(strINIFileName))
        Dim intSection As Integer = kkLines.FindIndex(Function(s) String.Equals(s.Trim(), "[" & strSection & "]", StringComparison.OrdinalIgnoreCase))
        If intSection < 0 Then
            kkLines.Add("[" & strSection & "]")
            kkLines.Add(strKey & "=" & strValue)
        Else
            Dim intLine As Integer = intSection + 1
            Do While intLine < kkLines.Count AndAlso Not kkLines(intLine).Trim().StartsWith("[")
                Dim strText As String = kkLines(intLine).Trim()
                If strText.Contains("=") AndAlso String.Equals(strText.Substring(0, strText.IndexOf("=")).Trim(), strKey, StringComparison.OrdinalIgnoreCase) Then
                    kkLines(intLine) = strKey & "=" & strValue
                    File.WriteAllLines(strINIFileName, kkLines)
                    Exit Sub
                End If
                intLine += 1
            Loop
            kkLines.Insert(intLine, strKey & "=" & strValue)
        End If
        File.WriteAllLines(strINIFileName, kkLines)
    End Sub

    ''' <summary>
    ''' The INI keeps the client secret base64-encoded; strCharset is the text encoding of the secret,
    ''' UTF-8 where blank.
    ''' </summary>
    Private Function Decode(ByVal strEncoded As String, ByVal strCharset As String) As String
        Return Encoding.GetEncoding(If(strCharset = "", "utf-8", strCharset)).GetString(Convert.FromBase64String(strEncoded))
    End Function

End Class
