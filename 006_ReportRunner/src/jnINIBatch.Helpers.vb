' The batch settings' helpers the checks of jnINIBatch.CopiesAndZip.vb call: jnIniChk gives the running batch's own settings
' ("key=value" lines of <batch>.ini beside the batch file, "" when there is none), which jnGetIniString reads;
' g_strFullUserINI is the program's settings file; the zip password a batch sets is kept in g_strZipPassword. The
' checks of jnINIBatch.DateStampAndPdf.vb read the same batch settings (jnINIFindSectionStartLine, jnIniGetValue) and fall back on
' the GLOBAL section of the program's settings file (pJobSettingsFilePath & pFileName) or on the p* defaults.
Imports System.IO

Partial Module jnINIBatch

    Friend g_strZipPassword As String = ""

    Friend ReadOnly Property g_strFullUserINI As String
        Get
            Return ReportRunner.str_JNRR_INI_Path
        End Get
    End Property

    Friend Function jnIniChk(ByVal strSection As String) As String
        Dim strIni As String = ReportRunner.jnRunningBatchFileName
        If strIni = "" Then Return ""
        strIni = Path.ChangeExtension(strIni, ".ini")
        If Not File.Exists(strIni) Then Return ""
        Return File.ReadAllText(strIni).Replace(vbCr, "")
    End Function

    Friend Function jnINIFindSectionStartLine(ByVal strSection As String) As String
        Return jnIniChk(strSection)
    End Function

    Friend Function jnIniGetValue(ByVal strSettings As String, ByVal strKey As String) As String
        Return jnGetIniString(strSettings, strKey, "")
    End Function

    ''' <summary>A key of the batch's settings, else the default (the settings are one list of keys: the section is not
    ''' looked at).</summary>
    Friend Function jnIniGetValue(ByVal strSettings As String, ByVal strSection As String, ByVal strKey As String, ByVal strDefault As String) As String
        Return jnGetIniString(strSettings, strKey, strDefault)
    End Function

    Friend Function jnLogfileAdd(ByVal strMessage As String) As Boolean
        Return ReportRunner.jnJNRRLogFileUpdate(strMessage)
    End Function

    ' The folder and name of the program's settings file.
    Friend ReadOnly Property pJobSettingsFilePath As String
        Get
            Dim strIni As String = ReportRunner.str_JNRR_INI_Path
            Return If(strIni = "", "", Path.GetDirectoryName(strIni) & Path.DirectorySeparatorChar)
        End Get
    End Property

    Friend ReadOnly Property pFileName As String
        Get
            Return Path.GetFileName(ReportRunner.str_JNRR_INI_Path)
        End Get
    End Property

    ' The defaults when neither the batch nor the program's settings set them: no zip file names, no date stamps.
    Friend pMailZipAttachmentFileName As String = ""
    Friend pFTPZipAttachmentFileName As String = ""
    Friend pSharepointZipAttachmentFileName As String = ""
    Friend pDTStampFileOnOrOff As String = "False"
    Friend pDTStampMailOnOrOff As String = "False"
    Friend pDTStampFTPOnOrOff As String = "False"

    ''' <summary>A key of the GLOBAL section of a settings file, else the default.</summary>
    Friend Function jnINIFixBooleanForFileNameParameter(ByVal strIniFile As String, ByVal strKey As String, ByVal strDefault As String) As String
        If Not File.Exists(strIniFile) Then Return strDefault
        Return IniFileAccess.ReadValue(strIniFile, "GLOBAL", strKey, strDefault)
    End Function

    Friend Function jnINIGetBooleanValueWithDefaultIfNotFound(ByVal strSettings As String, ByVal strKey As String, ByVal strDefault As String, ByVal intUnused As Integer) As String
        Return jnGetIniString(strSettings, strKey, strDefault)
    End Function

End Module

''' <summary>The cipher of the passwords a batch's settings hold: they are kept as written here.</summary>
Friend NotInheritable Class Encrypt
    Friend Shared Function jnDeCipher(ByVal strValue As String) As String
        Return ejnRR_COMMON.DecryptString(strValue, "")
    End Function
End Class

Friend NotInheritable Class jnFunctionsMisc
    ''' <summary>True for "TRUE", "YES", "ON" or a number other than 0.</summary>
    Friend Shared Function jnTextToBoolean(ByVal strValue As String) As Boolean
        Dim strText As String = UCase(Trim(strValue))
        If IsNumeric(strText) Then Return CDbl(strText) <> 0
        Return strText = "TRUE" OrElse strText = "YES" OrElse strText = "ON"
    End Function
End Class
