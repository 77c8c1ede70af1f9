' What the FTP options dialog reads and writes: its settings, kept per FTP server in the FTP section of the program's
' settings file (InisysIO), the program's folder (gCommon) and the Cancel button's name.
Partial Class frmJobFTPOptions
    Private Const cgblnCancel As String = "Cancel"
End Class

Friend NotInheritable Class InisysIO
    Friend Shared Function ReadINI(ByVal strSection As String, ByVal strKey As String) As String
        Return ReportRunner.jnGetJNRRSetting(strSection, strKey).Replace("~", "")
    End Function

    Friend Shared Sub WriteINI(ByVal strSection As String, ByVal strKey As String, ByVal strValue As String)
        ReportRunner.jnSetJNRRSetting(strSection, strKey, strValue)
    End Sub

    Friend Shared Function ReadINIEncrypted(ByVal strSection As String, ByVal strKey As String) As String
        Return ReportRunner.jnGetJNRRSettingDECRYPTED(strSection, strKey).Replace("~", "")
    End Function

    Friend Shared Sub WriteINIEncrypted(ByVal strSection As String, ByVal strKey As String, ByVal strValue As String, ByVal bSkipFreeEditionCheck As Boolean)
        ReportRunner.jnSetJNRRSettingENCRYPTED(strSection, strKey, strValue, bSkipFreeEditionCheck)
    End Sub
End Class

Friend NotInheritable Class gCommon
    Friend Shared ReadOnly Property gAppFolder As String
        Get
            Return My.Application.gAppFolder
        End Get
    End Property
End Class
