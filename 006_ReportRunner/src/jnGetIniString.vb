' The batch's INI reads as their callers name them. jnGetIniString(file, section, key) reads a key of an INI file;
' jnGetIniString(settings, key, default) reads a "key=value" line of the job's settings text (what jnIniChk gives), the
' two told apart by whether the first argument names a file. jnGetIniString(value) gives the value as it is: the FTP
' upload compares its settings through it.
Imports System.IO

Partial Module jnFunctions
    Friend Function jnGetIniString(strSource As String, strKeyOrSection As String, strDefaultOrKey As String) As String
        If File.Exists(strSource) Then Return IniFileAccess.ReadValue(strSource, strKeyOrSection, strDefaultOrKey, "")
        For Each strLine As String In Split(strSource, vbLf)
            If strLine.Contains("=") AndAlso String.Equals(Split(strLine, "=")(0).Trim(), strKeyOrSection, StringComparison.OrdinalIgnoreCase) Then
                Return strLine.Substring(strLine.IndexOf("="c) + 1).Trim()
            End If
        Next
        Return strDefaultOrKey
    End Function

    Friend Function jnGetIniString(strValue As String) As String
        Return strValue
    End Function
End Module
