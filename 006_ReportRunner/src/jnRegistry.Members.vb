' The helpers the registry module's listings call: the program's name, the system's and the process's bitness, and
' the reads of a key's values.
Partial Module jnRegistry

    Private NotInheritable Class jnApplication
        Friend Shared ReadOnly Property Name As String
            Get
                Return My.Application.Info.AssemblyName
            End Get
        End Property
    End Class

    Private ReadOnly Property vbOS64Bit As Boolean
        Get
            Return Environment.Is64BitOperatingSystem
        End Get
    End Property

    ''' <summary>True for a 32-bit process on a 64-bit system (the one that reads the Wow6432Node keys).</summary>
    Private ReadOnly Property vbIsWOW6432ProcessOrService As Boolean
        Get
            Return Environment.Is64BitOperatingSystem AndAlso Not Environment.Is64BitProcess
        End Get
    End Property

    Private Function jnIsNullOrEmptyString(ByVal strValue As String) As Boolean
        Return String.IsNullOrEmpty(strValue)
    End Function

    Private Function jnStringIsNumeric(ByVal strValue As String) As Boolean
        Return IsNumeric(strValue)
    End Function

    ''' <summary>True when the text holds the other text, without regard to case.</summary>
    Private Function jnCompareStrings(ByVal strText As String, ByVal strFind As String) As Boolean
        Return InStr(strText, strFind, CompareMethod.Text) > 0
    End Function

    ''' <summary>The default value of a key given by its full name ("" when the key or the value is not there).</summary>
    Private Function jnReadRegistryKeyValue(ByVal strKeyName As String) As String
        Try
            Return If(CStr(My.Computer.Registry.GetValue(strKeyName, "", Nothing)), "")
        Catch ex As Exception
            Return ""
        End Try
    End Function

    Private Function jnCheckRegistryKeyValue(ByVal oKey As Microsoft.Win32.RegistryKey, ByVal strValueName As String) As Boolean
        Return oKey.GetValueNames().Contains(strValueName)
    End Function

    Private Function TelvevanGetRegistrySubKeyValueByRegKey(ByVal oKey As Microsoft.Win32.RegistryKey, ByVal strValueName As String) As Object
        Return oKey.GetValue(strValueName)
    End Function

End Module
