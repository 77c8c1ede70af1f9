' The settings-file helpers and key names that the viewer's INI readers (jnINIViewer.vb, jnINIViewer.MultiUserSettings.vb) call: the
' portable settings file and its reads, the program's config.ini beside the program with its Application section and
' keys, the per-user multi-user file, and the encryption of the IDs and passwords kept there (the program's own
' jnEncryptIt/jnDeCryptIt).
Imports System.IO

Partial Module jnINIViewer

#Region "The portable settings file (jnINIViewer.vb)"

    ''' <summary>The portable settings file beside the program that the viewer switches are read from.</summary>
    Private ReadOnly Property gblnPortableMode As String
        Get
            Return Path.Combine(My.Application.Info.DirectoryPath, "Portable.ini")
        End Get
    End Property

    ''' <summary>The same portable settings file, read by the checks of the reduced (free) edition.</summary>
    Private ReadOnly Property gblnPortableModeCrippled As String
        Get
            Return gblnPortableMode
        End Get
    End Property

    Private Function INIGetString(ByVal strFileName As String, ByVal strSection As String, ByVal strKey As String) As String
        Return IniFileAccess.ReadValue(strFileName, strSection, strKey, "")
    End Function

    ''' <summary>True for "1", "-1", "True" or "Yes"; any other text (also none) is False.</summary>
    Private Function cBoolCheck(ByVal strValue As String) As Boolean
        Select Case LCase(Trim(strValue))
            Case "1", "-1", "true", "yes"
                Return True
            Case Else
                Return False
        End Select
    End Function

    ''' <summary>A switch of the portable settings file: False when it is missing.</summary>
    Private Function Get_SettingsFromFile(ByVal strSection As String, ByVal strKey As String) As Boolean
        Return cBoolCheck(INIGetString(gblnPortableMode, strSection, strKey))
    End Function

    Private Sub AddToErrorLog(ByVal strFileName As String, ByVal strSection As String, ByVal ex As Exception)
        ReportRunner.jnJNRRLogFileUpdate(strFileName & " [" & strSection & "]: " & ex.Message)
    End Sub

#End Region

#Region "The program's config.ini and the per-user file (jnINIViewer.MultiUserSettings.vb)"

    Private Const GDataININame As String = "\config.ini"
    Private Const sSECTION_APPLICATION As String = "Application"
    ' The parts of an override schema entry ("file" + Chr(0) + "table" + Chr(0) + "folder") are separated by Chr(0).
    Private ReadOnly COMMON_SEPARATOR As String = Chr(0)
    Private Const COMMON_ZERO_VALUE As String = "0"
    Private Const SEPARATOR_BACKWARD As String = "\"
    Private Const VARIABLE_FILES_OVERWRITE_YES As Boolean = True

    Private Const KEY_DEFAULT_DATABASE_SCHEMA As String = "DefaultDatabaseSchema"
    Private Const KEY_SHOWLOGINIDANDPASSWORD As String = "ShowLoginIDAndPassword"
    Private Const KEY_SHOWLOGINIDANDPASSWORDONLY As String = "ShowLoginIDAndPasswordOnly"
    Private Const KEY_BILLING_SHOW_SLIP_AT_EXIT As String = "BillingShowSlipAtExit"
    Private Const sVAR_LOGIN_ID_PASSWORD As String = "LoginIDPassword"
    Private Const sVAR_LOGIN_ID As String = "LoginID"
    Private Const sVAR_MULTIPLE_USER_LOGIN_ID As String = "MultipleUserLoginID"
    Private Const sVAR_BILLING_LOGIN_ID_TO_BE_SAVED As String = "BillingLoginIDToBeSaved"
    Private Const sVAR_MULTIPLE_DSN As String = "MultipleDSN"
    Private Const sVAR_SAVE_MULTIPLE_DSNDATABASEANDPATHS As String = "SaveMultipleDSNDatabaseAndPaths"
    Private Const sVAR_BILLING_DSN_SAVED As String = "BillingDSNSaved"
    Private Const sVAR_CONFIG_SAVE_MULTIPLE_ID_IN_USERS_DOCUMENTS_FOLDER As String = "ConfigSaveMultipleIDInApplicationFolder"
    Private Const sVAR_CONFIG_ACCESS_TO_ALL_ID As String = "ConfigAccessToAllID"
    Private Const sVAR_CONFIG_ID As String = "ConfigID"
    Private Const sVAR_CONFIG_PASSWORD As String = "ConfigPassword"
    Private Const sVAR_TEMP_EXPORTS_ONLY As String = "TempExportsOnly"
    Private Const sVAR_SAVE_MULTIPLE_TEMPEXPORTCHECK As String = "SaveMultipleTempExportCheck"
    Private Const sVAR_MULTIUSER_DSN_CHECKED As String = "MultiUserDSNChecked"
    Private Const sVAR_MULTIUSER_DSN As String = "MultiUserDSN"
    Private Const sVAR_MULTIUSER_DATABASE_CHECKED As String = "MultiUserDatabaseChecked"
    Private Const sVAR_MULTIUSER_DATABASE As String = "MultiUserDatabase"
    Private Const sVAR_MULTIUSER_LASTPATH As String = "MultiUserLastPath"
    Private Const sVAR_MULTIUSER_LASTHIGHPATH As String = "MultiUserLastHighPath"
    Private Const sVAR_MULTIUSER_DEFAULTPATH As String = "MultiUserDefaultPath"

    ''' <summary>The states of the access-to-all-IDs switch of the per-user file.</summary>
    Private Enum sVAR_ACCESS_TO_ALL_ID_STATES
        aidUNCHECKED = 0
        aidCHECKED = 1
    End Enum

    ' The billing mode of a ClickOnce installation; this program is not installed by ClickOnce.
    Private Const CLICKONCE As String = "CLICKONCE"
    Private ReadOnly gBillingEnabled As String = ""

    Private ReadOnly Property gbSaveMultipleIDs As Boolean
        Get
            Return jnCrystal.bSaveMultipleIDs
        End Get
    End Property

    Private Function GetIniValue(ByVal strFileName As String, ByVal strSection As String, ByVal strKey As String, Optional ByVal oDefault As Object = 0) As String
        Return IniFileAccess.ReadValue(strFileName, strSection, strKey, Convert.ToString(oDefault))
    End Function

    Private Function GetIniString(ByVal strFileName As String, ByVal strSection As String, ByVal strKey As String, ByVal strDefault As String) As String
        Return IniFileAccess.ReadValue(strFileName, strSection, strKey, strDefault)
    End Function

    Private Sub SetIniValue(ByVal strFileName As String, ByVal strSection As String, ByVal strKey As String, ByVal strValue As String)
        Directory.CreateDirectory(Path.GetDirectoryName(strFileName))
        IniFileAccess.WriteValue(strFileName, strSection, strKey, strValue)
    End Sub

    Private Function mNZ(ByVal oValue As Object) As String
        If oValue Is Nothing OrElse IsDBNull(oValue) Then Return ""
        Return Convert.ToString(oValue)
    End Function

    Private Function mTRIM(ByVal strValue As String) As String
        Return Trim(strValue)
    End Function

    Private Function mEncrypt(ByVal strValue As String, ByVal strSalt As String) As String
        Return jnFunctions.jnEncryptIt(strValue, strSalt)
    End Function

    Private Function mDecrypt(ByVal strValue As String, ByVal strSalt As String) As String
        If strValue = "" Then Return ""
        Return jnFunctions.jnDeCryptIt(strValue, strSalt)
    End Function

    Private Function GetSpecialFolderPath(ByVal oFolder As Environment.SpecialFolder) As String
        Return Environment.GetFolderPath(oFolder)
    End Function

    ''' <summary>The name (last part) of a special folder's path.</summary>
    Private Function GetSpecialFolderName(ByVal oFolder As Environment.SpecialFolder) As String
        Return Path.GetFileName(Environment.GetFolderPath(oFolder).TrimEnd(Path.DirectorySeparatorChar))
    End Function

#End Region

End Module
