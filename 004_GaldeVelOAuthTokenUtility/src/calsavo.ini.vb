' Wraps the kernel32 private-profile functions so INI values can be read and written by file,
' section and key. Read and Write only reorder their arguments and forward to jnReadINI and
' jnWriteINI, which call the API directly, so the module keeps no state between calls.
Namespace Global.System.Configuration
' The INI module under the name that kkClassTokens_Create calls, System.Configuration.IniFileUtil.
Module IniFileUtil

    Private Declare Unicode Function WritePrivateProfileString Lib "kernel32" Alias "WritePrivateProfileStringW" (ByVal lpApplicationName As String, ByVal lpKeyName As String, ByVal lpString As String, ByVal lpFileName As String) As Integer
    Private Declare Unicode Function GetPrivateProfileString Lib "kernel32" Alias "GetPrivateProfileStringW" (ByVal lpApplicationName As String, ByVal lpKeyName As String, ByVal lpDefault As String, ByVal lpReturnedString As String, ByVal nSize As Integer, ByVal lpFileName As String) As Integer

    Public Sub jnWriteINI(iniFileName As String, Section As String, ParamName As String, ParamVal As String)
        WritePrivateProfileString(Section, ParamName, ParamVal, iniFileName)
    End Sub

    Public Function jnReadINI(IniFileName As String, Section As String, ParamName As String, ParamDefault As String) As String
        ' The API fills a buffer of 1024 characters, so a stored value too long to fit comes back
        ' truncated rather than failing.
        Dim sb As String = Space(1024)

        ' The return value is the number of characters copied, not counting the terminator. A
        ' missing key copies ParamDefault instead.
        Dim length As Integer = GetPrivateProfileString(Section, ParamName, ParamDefault, sb, Len(sb), IniFileName)

        ' Left keeps only the copied characters and drops the unused padding spaces. For example,
        ' a stored value "abc" gives length 3 and returns "abc", and a missing key read through
        ' Read gives length 0 and returns "".
        Return Left(sb, length)
    End Function

    ' Read(section, key, INI file): the value, or "" where it is missing.
    Public Function Read(Section As String, ParamName As String, IniFileName As String) As String
        Return jnReadINI(IniFileName, Section, ParamName, "")
    End Function

    Public Sub Write(iniFileName As String, Section As String, ParamName As String, ParamVal As String)
        jnWriteINI(iniFileName, Section, ParamName, ParamVal)
    End Sub


End Module
End Namespace
