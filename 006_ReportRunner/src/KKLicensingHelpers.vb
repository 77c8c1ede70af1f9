Imports System.IO
Imports System.Net.NetworkInformation
Imports Singletons

' The helpers that the licence load (My.Application.KK_Do_Licensing) and the licensing manager
' (jnClassKKLicensingManager2030) call and the program lacks, written from those callers.

''' <summary>This machine's licensing id: the address of its first network card that has one.</summary>
Friend NotInheritable Class frmLicenseWithoutShowingDialog
    Friend Shared Function GetMACAddress() As String
        Try
            For Each nic As NetworkInterface In NetworkInterface.GetAllNetworkInterfaces()
                Dim strAddress As String = nic.GetPhysicalAddress().ToString()
                If strAddress <> "" AndAlso strAddress.Trim("0"c) <> "" Then Return strAddress
            Next
        Catch ex As Exception
        End Try
        Return ""
    End Function
End Class

''' <summary>Writes a line of the licence load to the program's log.</summary>
Friend Module EventLogging
    Friend Function WriteApplicationLog(ByVal strMessage As String) As Boolean
        Return SelfReferenceHolder70.Log(strMessage)
    End Function
End Module

Friend Module ES2
    Friend Function Delete(ByVal strFileName As String) As Boolean
        File.Delete(strFileName)
        Return Not File.Exists(strFileName)
    End Function
End Module

Friend Module Funcs_jn_LicenseManagement
    ''' <summary>Loads the licence file into the manager and, for a good licence, its grants into the globals.</summary>
    Friend Sub LicenseFiles(ByVal objLicenseManager As jnClassKKLicensingManager2030)
        objLicenseManager.LoadLicenseSettingsFromFile()
        If objLicenseManager.GoodLicenseLoaded Then objLicenseManager.RefreshGLOBAL_MyApplication_LicensingVariables()
    End Sub

    ''' <summary>The manager keeps no open file or connection (each server call closes its own), so nothing is left to free.</summary>
    Friend Sub Dispose_License_Manager(ByVal objLicenseManager As jnClassKKLicensingManager2030)
    End Sub

    Friend Function GetMinimumVersionSupportedNumber(ByVal strMinimumVersionSupported As String) As String
        Return Trim(strMinimumVersionSupported)
    End Function
End Module

Friend Module Funcs_Str
    Friend Function CapitalizeFirstLetterOfEachWord(ByVal strText As String) As String
        Return StrConv(strText, VbStrConv.ProperCase)
    End Function
End Module

Friend Module Funcs_CommandLine
    Friend Sub CommandLine_Message(ByVal strMessage As String)
        Console.WriteLine(strMessage)
    End Sub
End Module

''' <summary>The licence key codes of the licence file, as the manager's local activation message reads them.</summary>
Friend NotInheritable Class modLicensing
    Friend Class LicenseKeyInfo
        Friend KeyCode As String = ""
    End Class

    ''' <summary>The licence file can't be read without its key material (see LoadLicenseSharedSettings): no key codes.</summary>
    Friend Shared Function GetLicenseKeyInfo() As List(Of LicenseKeyInfo)
        Return New List(Of LicenseKeyInfo)
    End Function

    Friend Shared Function DecryptString(ByVal strText As String, ByVal strKey As String, ByVal strSalt As String) As String
        Return My.Application.DecryptSettingsSimple(strText, strKey & strSalt)
    End Function
End Class

Friend Class enumOSLogging
    Friend Shared Function strDateToLog(ByVal datValue As Date, ByVal strPrefix As String, ByVal strSuffix As String, ByVal intDateFormat As Integer) As String
        Return strPrefix & FormatDateTime(datValue, CType(intDateFormat, DateFormat)) & strSuffix
    End Function
End Class

''' <summary>The INI reader the licensing manager names oClsIniIO (the program's IniFileAccess).</summary>
Friend NotInheritable Class oClsIniIO
    Friend Shared Function ReadString(ByVal strFileName As String, ByVal strSection As String, ByVal strKey As String, ByVal strDefault As String) As String
        Return IniFileAccess.ReadValue(strFileName, strSection, strKey, strDefault)
    End Function
End Class

Friend Module KKLicensingGlobals
    ' The licensing manager's names for My.Application.
    Friend ReadOnly Property MyApp As My.MyApplication
        Get
            Return My.Application
        End Get
    End Property
    Friend ReadOnly Property MyReportRunnerObject As My.MyApplication
        Get
            Return My.Application
        End Get
    End Property

    Friend gMyApplication_Prompt As String = ""
    Friend gb64BitRuntime As Boolean = Environment.Is64BitOperatingSystem
    Friend gbRunning64BitApplication As Boolean = Environment.Is64BitProcess

    Friend Function CharDate(ByVal datValue As Date) As String
        Return datValue.ToShortDateString()
    End Function

    Friend Function FormatDateLong(ByVal strDate As String) As String
        Return CDate(strDate).ToLongDateString()
    End Function

    Friend Function AppendToErrorLog(ByVal strMessage As String) As Boolean
        Return SelfReferenceHolder70.Log(strMessage)
    End Function

    Friend Sub LogAndShowError(ByVal strMessage As String)
        SelfReferenceHolder70.Log(strMessage)
        Console.WriteLine(strMessage)
    End Sub
End Module

Namespace My
    Partial Friend Class MyApplication

        ' The value the licensing manager's INI reads give back for a missing key.
        Friend ReadOnly _Warning_Not_Found As String = "_Warning_Not_Found"

        ''' <summary>
        ''' Settings the licensing manager keeps in files are encoded as "ENCODED" and the Base64 of their bytes
        ''' mixed with the key; a value without that mark is kept as it is.
        ''' </summary>
        Friend Function EncryptSettingsSimple(ByVal strValue As String, Optional ByVal strKey As String = "") As String
            Return "ENCODED" & Convert.ToBase64String(jnMixWithKey(Text.Encoding.UTF8.GetBytes(strValue), strKey))
        End Function

        Friend Function DecryptSettingsSimple(ByVal strValue As String, Optional ByVal strKey As String = "") As String
            If Not strValue.StartsWith("ENCODED") Then Return strValue
            Return Text.Encoding.UTF8.GetString(jnMixWithKey(Convert.FromBase64String(strValue.Substring(7)), strKey))
        End Function

        Private Function jnMixWithKey(ByVal bytValue As Byte(), ByVal strKey As String) As Byte()
            Dim bytKey As Byte() = Text.Encoding.UTF8.GetBytes(strKey)
            If bytKey.Length = 0 Then Return bytValue
            For i As Integer = 0 To bytValue.Length - 1
                bytValue(i) = bytValue(i) Xor bytKey(i Mod bytKey.Length)
            Next
            Return bytValue
        End Function

        Friend Function AppendToTextFile(ByVal strLine As String) As Boolean
            Return SelfReferenceHolder70.Log(strLine)
        End Function

        Friend Function IsFolder(ByVal strPath As String) As Boolean
            Return Directory.Exists(strPath)
        End Function

        ''' <summary>Stops the licence load (an activation licence overdue for its check-in).</summary>
        Friend Sub ThrowException()
            Throw New ApplicationException(gLicenseErrorMessage)
        End Sub

    End Class
End Namespace
