Imports System.Security.Cryptography
Imports Microsoft.Win32

' The members of the licensing manager that its callers use and its other files lack: the licensing server's
' answers, the tasks the licensing windows send, the licence file load and the licence markers.
Partial Public Class jnClassKKLicensingManager2030

    ''' <summary>The licensing server's answer to a licence check (JSON).</summary>
    Public Class RRLicensingResponse
        Public Property Account_ID As String = ""
        Public Property ShortName As String = ""
        Public Property ExpirationDate As String = ""
        Public Property BatchEdition As String = ""
        Public Property BatchActivated As String = ""
        Public Property EventServerActivated As String = ""
        Public Property ViewerDesktopActivated As String = ""
        Public Property ViewerTerminalServerActivated As String = ""
        Public Property InfinityActivated As String = ""
        Public Property CheckInWithLicensingServer As String = ""
    End Class

    ''' <summary>One activation of the licence, as the licensing server lists them (JSON).</summary>
    Public Class RRGetAllActivationsResponseToApp
        Public Property Computer_Name As String = ""
        Public Property RequestDateTime As String = ""
        Public Property RequestHasBatch As String = ""
    End Class

    Public oRRResponseException As Exception
    Public oRRResponseFinanceAdminStartDate As Date
    Public oRRResponseFinanceAdminEndDate As Date
    Public gbLicenseKeyFileMayBeReadOnly As Boolean = False
    Public TCPIPPortNumber As String = ""

    ' The licence types and edition markers that the licence file's fields hold.
    Private Const Status_Activation As String = "Activation"
    Private Const Status_LTM As String = "LTM"
    Private Const Status_Network As String = "Network"
    Private Const Status_Batch As String = "Batch"
    Private Const Status_Batch_HV As String = "Batch_HV"
    Private Const Status_Batch_ISO As String = "Batch_ISO"
    Private Const Status_Viewer As String = "Viewer"
    Private Const Status_Viewer_Server As String = "Viewer_Server"
    Private Const Status_Enterprise As String = "Enterprise"
    Private Const Status_Enterprise_Server As String = "Enterprise_Server"
    Private Const NumberOfHoursLicenseCanBeNotCheckedIn As Integer = 72
    Private Const INSTALLER_NAME As String = "\Setup.exe"
    Private Const SECTION_SITEINFO As String = "SiteInfo"
    Private Const KEY_LICENSINGFILE As String = "LicensingFile"

    ''' <summary>
    ''' Reads the licence file into the SpareText fields. The file is encrypted with the licence's own key material,
    ''' which is not part of this code (the API key and CRC id are blanks here), so no file reads as a good licence:
    ''' GoodLicenseLoaded stays False, and an existing file is reported as not valid.
    ''' </summary>
    Private Sub LoadLicenseSharedSettings(ByVal strLicenseFileName As String)
        GoodLicenseLoaded = False
        If fExists(strLicenseFileName) Then
            LicenseErrorMessage = Message_License_Corrupted_Or_Invalid
            LogKKLicensing(Message_License_Corrupted_Or_Invalid & " " & strLicenseFileName)
        End If
    End Sub

    ''' <summary>Loads the licence file (the licensing window's refresh reads GoodLicenseLoaded after it).</summary>
    Public Sub EncryptAndDecryptLicenseFile()
        LoadLicenseSettingsFromFile()
    End Sub

    ''' <summary>Sends a deactivation task (DEACTIVATE_MACHINE, DEACTIVATE) to the licensing server.</summary>
    Public Sub DoTask()
        ActivateOrDeactivateLicensing("Deactivated")
    End Sub

    ''' <summary>Sends a licence request (the emergency licence) and keeps what went wrong for the caller.</summary>
    Public Sub ExecuteLicensingFunctions()
        Try
            CheckLicensingOnServer_AndLoad_oRRLicensingResponse()
            If oRRResponseCode <> Net.HttpStatusCode.OK Then oRRResponseException = New Exception(oRRResponseCode & " " & oRRResponseMessage)
        Catch ex As Exception
            oRRResponseException = ex
        End Try
    End Sub

    ''' <summary>Lists the activations of the licence (the history window).</summary>
    Public Sub RR_GetUserLicensingHistoryAndUserAccounts()
        CheckAllLicenseActivationOnServer_AndLoad_oRRGetAllActivationsResponseToApp()
    End Sub

    Private Sub STATUSPROGRESSADD(ByVal strStep As String)
        LogKKLicensing(strStep)
    End Sub

    Private Sub WriteToScreenAndLogFile(ByVal strMessage As String)
        Console.WriteLine(strMessage)
        LogKKLicensing(strMessage)
    End Sub

    Private Sub ErrorHandler(ByVal strMessage As String)
        WriteToScreenAndLogFile(strMessage)
    End Sub

    Private Function StringContainsNumericValuesOnly(ByVal strValue As String) As Boolean
        Return strValue <> "" AndAlso strValue.All(AddressOf Char.IsDigit)
    End Function

    Private Function fExists(ByVal strFileName As String) As Boolean
        Return System.IO.File.Exists(strFileName)
    End Function

    ''' <summary>A value of this program's registry key (HKEY_CURRENT_USER\Software\the program).</summary>
    Private Function GGNETREG(ByVal strValueName As String, ByVal strType As String, ByVal strDefault As String) As String
        Return CStr(Registry.GetValue("HKEY_CURRENT_USER\Software\" & My.Application.Info.AssemblyName, strValueName, strDefault))
    End Function

    ''' <summary>This machine's id (My.Application.gMachineIDUnencrypted, the network address) as a number.</summary>
    Private Function GetTargetMachineIDBytes() As ULong
        Dim ulMachineID As ULong
        ULong.TryParse(My.Application.gMachineIDUnencrypted, Globalization.NumberStyles.HexNumber, Nothing, ulMachineID)
        Return ulMachineID
    End Function

    Private Function CalcSHA256FromString(ByVal strText As String) As String
        Using sha As SHA256 = SHA256.Create()
            Return BitConverter.ToString(sha.ComputeHash(Text.Encoding.UTF8.GetBytes(strText))).Replace("-", "")
        End Using
    End Function

    Private Function AppendStringsNoNewLineIfNeeded(ByVal strFirst As String, ByVal strSeparator As String, ByVal strSecond As String) As String
        Return strFirst & strSeparator & strSecond
    End Function

End Class
