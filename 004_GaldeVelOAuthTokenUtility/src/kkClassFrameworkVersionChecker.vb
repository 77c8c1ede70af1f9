' Looks up the Release number that a .NET Framework 4.x install writes to HKLM. It reports either
' whether that number reaches the 4.8 threshold or a version label for it. Each public function
' repeats the registry lookup on its own, and GetNetFrameworkVersion passes the number on to
' GetVersionFromRelease. A missing key, a missing value or any exception gives False or "Version
' Not Found" instead of an error.
Imports Microsoft.Win32

Public Class kkClassFrameworkVersionChecker
    Public Shared Function IsNet48OrLaterInstalled() As Boolean
        Try
            ' The 64-bit registry view is opened explicitly so a 32-bit process reads the real key
            ' rather than a redirected one.
            Using baseKey = Microsoft.Win32.RegistryKey.OpenBaseKey(Microsoft.Win32.RegistryHive.LocalMachine, Microsoft.Win32.RegistryView.Registry64)
                Using ndpKey As Microsoft.Win32.RegistryKey = baseKey.OpenSubKey("SOFTWARE\Microsoft\NET Framework Setup\NDP\v4\Full\") 'Short .NETFx form
                    If ndpKey IsNot Nothing Then
                        Dim release As Object = ndpKey.GetValue("Release")
                        If release IsNot Nothing Then
                            ' CInt throws if the value cannot be converted to an integer, and the
                            ' Catch below turns that into False.
                            Return CInt(release) >= 528040 ' Release number for .NET Framework 4.8 or higher
                        End If
                    End If
                End Using
            End Using
        Catch ex As Exception 'This function failed and do not know .NETFramework version
            Return False
        End Try
        Return False
    End Function

    Public Shared Function GetNetFrameworkVersion() As String
        Try
            Using baseKey = Microsoft.Win32.RegistryKey.OpenBaseKey(Microsoft.Win32.RegistryHive.LocalMachine, Microsoft.Win32.RegistryView.Registry64)
                Using ndpKey As Microsoft.Win32.RegistryKey = baseKey.OpenSubKey("SOFTWARE\Microsoft\NET Framework Setup\NDP\v4\Full\") 'Short .NETFx form
                    If ndpKey IsNot Nothing Then
                        Dim release As Object = ndpKey.GetValue("Release")
                        If release IsNot Nothing Then
                            Return GetVersionFromRelease(CInt(release))
                        End If
                    End If
                End Using
            End Using
        Catch ex As Exception 'This function failed and do not know .NETFramework version
            Return "Version Not Found"
        End Try
        Return "Version Not Found"
    End Function

    ''' <summary>
    ''' The cases are tested from the top down and the first threshold the number meets wins, so the
    ''' thresholds must stay in descending order. For example, 461810 fails &gt;= 528040, meets
    ''' &gt;= 461808 and returns "4.7.2".
    ''' </summary>
    Private Shared Function GetVersionFromRelease(release As Integer) As String
        Select Case release
            Case >= 528040
                Return "4.8 or later"
            Case >= 461808
                Return "4.7.2"
            Case >= 461308
                Return "4.7.1"
            Case >= 460798
                Return "4.7"
            Case >= 394802
                Return "4.6.2"
            Case >= 394254
                Return "4.6.1"
            Case >= 393295
                Return "4.6"
            Case >= 379893
                Return "4.5.2"
            Case >= 378675
                Return "4.5.1"
            Case >= 378389
                Return "4.5"
            Case Else
                ' Any number below the lowest threshold ends here, with the raw value embedded in
                ' the message.
                Return $"Unknown version for release {release}"
        End Select
    End Function
End Class
