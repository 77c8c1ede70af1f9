Option Explicit On

#Region "jnINI"
Module jnINI
#Region "Local Module Level Declarations"

    ''' <summary>
    ''' Declare Unicode binds the W (wide-character) forms of the profile APIs.
    ''' </summary>
    Private Declare Unicode Function WritePrivateProfileString Lib "kernel32" _
        Alias "WritePrivateProfileStringW" _
        (ByVal lpApplicationName As String, ByVal lpKeyName As String, _
        ByVal lpString As String, ByVal lpFileName As String) As Integer
    Private Declare Unicode Function GetPrivateProfileString Lib "kernel32" _
        Alias "GetPrivateProfileStringW" _
        (ByVal lpApplicationName As String, ByVal lpKeyName As String, _
        ByVal lpDefault As String, ByVal lpReturnedString As String, _
        ByVal nSize As Integer, ByVal lpFileName As String) As Integer

#End Region
#Region "jnWriteINI"

    Public Sub jnWriteINI(ByVal iniFileName As String, ByVal Section As String, _
                           ByVal ParamName As String, ByVal ParamVal As String)

        'iniFileName = Path & FileName

        Dim i As Integer

        ' The API returns zero on failure. That result is ignored here, so a failed write goes
        ' unreported.
        i = WritePrivateProfileString(Section, ParamName, ParamVal, iniFileName)

    End Sub

#End Region
#Region "jnReadINI"

    Public Function jnReadINI(ByVal IniFileName As String, ByVal Section As String, _
                              ByVal ParamName As String, ByVal ParamDefault As String) As String

        'iniFileName = Path & FileName
        ' e.g. jnReadINI("C:\Winnt\WinSyspr.ini", "boot", "shell", "explorer.exe")


        Const cnMaxLength As Integer = 1024

        Dim strResult As String
        Dim lngRet As Integer

        ' The buffer is filled with 1024 spaces so the API has room to write into it. Longer
        ' values come back truncated.
        strResult = Space(cnMaxLength)

        ' ParamDefault is returned when the section or key is missing.
        lngRet = GetPrivateProfileString(Section, ParamName, ParamDefault, strResult, strResult.Length, IniFileName)
        'The function GetPrivateProfileString() returns the number of
        'characters copied to the string. This differs from the WIN16
        'version which returned the length of the string as if all the characters
        'requested were copied, not the actual length of the copied string
        jnReadINI = Left(strResult, lngRet)

    End Function

#End Region
End Module
#End Region ' End jnINI
