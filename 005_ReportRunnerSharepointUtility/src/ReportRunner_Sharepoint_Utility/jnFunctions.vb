Imports System.IO
Imports System.Threading

Namespace ReportRunner_Sharepoint_Utility
' The helpers that RunnerSettings and jnClassMutex call: waiting, the token file and the lock tracking lines of the
' Report Runner INI (through IniFile).
Module jnFunctions

    Friend Sub jnSleepSeconds(ByVal sngSeconds As Single)
        If sngSeconds > 0 Then Thread.Sleep(CInt(sngSeconds * 1000))
    End Sub

    Friend Function jnFileExists(ByVal strFileName As String) As Boolean
        Return strFileName <> "" AndAlso File.Exists(strFileName)
    End Function

    ' Keeps a copy of the file under its name with the date and time appended, e.g. "tokens.json.20240131-0915".
    Friend Sub jnAppendDateToFile(ByVal strFileName As String)
        File.Copy(strFileName, strFileName & "." & Now.ToString("yyyyMMdd-HHmmss"), True)
    End Sub

    ' The lock tracking lines are kept in the Report Runner INI: the custom one where it is set, as RunnerSettings does.
    Friend Sub jnSetINIString(ByVal strSection As String, ByVal strKey As String, ByVal strValue As String)
        IniFile.jnWriteINI(If(RunnerSettings.str_JNRR_Custom_INI_Path = "", RunnerSettings.str_JNRR_INI_Path, RunnerSettings.str_JNRR_Custom_INI_Path), strSection, strKey, strValue)
    End Sub

    ' "-" where the key is missing, the marker that jnGetLockMessage and jnGetLockID test for.
    Friend Function jnGetINIString(ByVal strSection As String, ByVal strKey As String) As String
        Return IniFile.jnReadINI(If(RunnerSettings.str_JNRR_Custom_INI_Path = "", RunnerSettings.str_JNRR_INI_Path, RunnerSettings.str_JNRR_Custom_INI_Path), strSection, strKey, "-")
    End Function

    Friend Function jnGetDeviceANDUserString() As String
        Return Environment.MachineName & "\" & Environment.UserName
    End Function

End Module

' The settings that RunnerSettings logs to and renews the token in (SingletonHolder1292): the log file and the
' MireNia folder.
Friend NotInheritable Class RunnerGlobals
    Friend Shared ReadOnly Instance As New RunnerGlobals()
    Friend strGlobalLogFilePath As String = ""
    Friend strGlobalMireNiaFolder As String = ""
End Class
End Namespace
