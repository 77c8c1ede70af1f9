' Reads and writes single key values in INI files through the Unicode Win32 profile functions in
' kernel32, with the file path, section and key given on each call.
Imports App.Holders

Namespace ReportRunner_Sharepoint_Utility
Module IniFile
  'INI Parameter Functions

  'Write to INI File.

  Private Declare Unicode Function WritePrivateProfileString Lib "kernel32" Alias "WritePrivateProfileStringW" (ByVal lpApplicationName As String, ByVal lpKeyName As String, ByVal lpString As String, ByVal lpFileName As String) As Integer

  'Read an INI File.

  Private Declare Unicode Function GetPrivateProfileString Lib "kernel32" Alias "GetPrivateProfileStringW" (ByVal lpApplicationName As String, ByVal lpKeyName As String, ByVal lpDefault As String, ByVal lpReturnedString As String, ByVal nSize As Integer, ByVal lpFileName As String) As Integer

  Public Sub jnWriteINI(ByVal iniFileName As String, ByVal Section As String, ByVal ParamName As String, ByVal ParamVal As String)
    Dim intReturn As Integer

    intReturn = WritePrivateProfileString(Section, ParamName, ParamVal, iniFileName)
  End Sub

  Public Function jnReadINI(ByVal IniFileName As String, ByVal Section As String, ByVal ParamName As String, ByVal ParamDefault As String) As String
    Dim Cnt As Integer
    Dim strTemp As String
    Dim strReturn As String
    ' The buffer is a string of spaces whose length, read from the constant table, caps how many
    ' characters a value can return. Longer values come back cut short.
    strReturn = Space(ConstantPool.ReadInt32(3604))

    Cnt = GetPrivateProfileString(Section, ParamName, ParamDefault, strReturn, strReturn.Length(), IniFileName)
    ' The API returns the number of characters it copied, so Substring drops the unused trailing
    ' spaces. A missing key copies ParamDefault instead.
    strTemp = strReturn.Substring(0, Cnt)
    jnReadINI = strTemp
  End Function
End Module
End Namespace
