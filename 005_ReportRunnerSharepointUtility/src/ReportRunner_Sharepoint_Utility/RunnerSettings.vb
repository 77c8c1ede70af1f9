' Reads and writes settings in one shared INI file under a named mutex, and refreshes a token file
' by running a child process under a second mutex. The custom INI path wins over str_JNRR_INI_Path
' whenever it is not empty, so one of the two must be set before any setting call. Both setting
' routines loop: each pass closes its mutex, and while the wait flag holds, the routine sleeps and
' builds a new mutex.
Imports App.Holders
Imports System.Security.Cryptography
Imports DevComponents.DotNetBar
Imports Newtonsoft.Json
Namespace ReportRunner_Sharepoint_Utility
Module RunnerSettings
  'JNRR_Common
  Friend str_JNRR_Custom_INI_Path As String = ""
  Friend str_JNRR_INI_Path As String = ""

  Friend Function jnGetJNRRSetting(ByVal strSection As String, ByVal strKey As String) As String

    ' value starts as the pool's default text, which is also passed as the INI default and
    ' returned on any exception.
    Dim value As String = StringPool.ReadString(1)

    Try
      ' After a pass that gets the lock, b_Wait keeps this table value, so the table, not the
      ' read, decides whether another pass follows.
      Dim b_Wait As Boolean = CBool(ConstantPool.ReadInt32(3608) And &HFF)
      Dim myJNMuxtex As jnClassMutex = New jnClassMutex()
      Do
        ' Name and timeout are set inside the loop because each retry works on a newly created
        ' jnClassMutex.
        myJNMuxtex._MutexName = StringPool.ReadString(9102)
        myJNMuxtex._WaitTimeInSeconds = ConstantPool.ReadInt32(3612)
        If myJNMuxtex.Wait_In_MS() Then
          If RunnerSettings.str_JNRR_Custom_INI_Path = String.Empty Then
            value = IniFile.jnReadINI(RunnerSettings.str_JNRR_INI_Path, strSection, strKey, StringPool.ReadString(1))
          Else
            value = IniFile.jnReadINI(RunnerSettings.str_JNRR_Custom_INI_Path, strSection, strKey, StringPool.ReadString(1))
          End If

          myJNMuxtex.jnReleaseLock(ConstantPool.ReadInt32(3620) <> 0)
        Else
          b_Wait = CBool(ConstantPool.ReadInt32(3624) And &HFF)
        End If

        ' The mutex is closed on every pass, whether or not the lock was taken.
        myJNMuxtex.jnClose()
        myJNMuxtex = Nothing
        If (b_Wait) Then
          jnSleepSeconds(ConstantPool.ReadSingle(3628))
          b_Wait = CBool(ConstantPool.ReadInt32(3632) And &HFF)
          myJNMuxtex = New jnClassMutex()
        Else

          Exit Do

        End If

      Loop While (b_Wait)

    Catch ex As Exception
      ' Any failure, including one inside the mutex class, is logged with the section and key and
      ' answered with the default text.
      LogLineWriter.Invoke(RunnerGlobals.Instance.strGlobalLogFilePath, StringPool.ReadString(22266) & strSection & StringPool.ReadString(1416) & strKey)
      value = StringPool.ReadString(1)

      Return value
    End Try

    Return value

  End Function

  ''' <summary>
  ''' Uses the same lock-and-retry loop as jnGetJNRRSetting with its own table offsets, but has no
  ''' Try, so errors reach the caller.
  ''' </summary>
  Friend Sub jnSetJNRRSetting(ByVal strSection As String, ByVal strKey As String, ByVal strValue As String)

    Dim b_Wait As Boolean = CBool(ConstantPool.ReadInt32(3636) And &HFF)
    Dim myJNMuxtex As jnClassMutex = New jnClassMutex()
    Do
      myJNMuxtex._MutexName = StringPool.ReadString(9102)
      myJNMuxtex._WaitTimeInSeconds = ConstantPool.ReadInt32(3640)
      If myJNMuxtex.Wait_In_MS() Then

        If RunnerSettings.str_JNRR_Custom_INI_Path = String.Empty Then
          IniFile.jnWriteINI(RunnerSettings.str_JNRR_INI_Path, strSection, strKey, strValue)
        Else
          IniFile.jnWriteINI(RunnerSettings.str_JNRR_Custom_INI_Path, strSection, strKey, strValue)
        End If

        myJNMuxtex.jnReleaseLock(ConstantPool.ReadInt32(3648) <> 0)
      Else
        b_Wait = CBool(ConstantPool.ReadInt32(3652) And &HFF)
      End If

      myJNMuxtex.jnClose()
      myJNMuxtex = Nothing
      If (b_Wait) Then
        jnSleepSeconds(ConstantPool.ReadSingle(3656))
        b_Wait = CBool(ConstantPool.ReadInt32(3660) And &HFF)
        myJNMuxtex = New jnClassMutex()
      Else

        Exit Do

      End If

    Loop While (b_Wait)

  End Sub

  ''' <summary>
  ''' A missing token file only causes a random sleep. Otherwise the file is stamped, and under the
  ''' second mutex a child process is started and waited on; its exit code chooses the log lines.
  ''' </summary>
  Friend Sub RenewTokenOrWait(ByVal strTokenFile As String)
    'Refresh Python Token

    If Not jnFileExists(strTokenFile) Then
      jnSleepSeconds(jnGetRandomSecondsOr5())

    Else

      jnAppendDateToFile(strTokenFile)

      Dim myJNMuxtex As jnClassMutex = New jnClassMutex()
      Try
      myJNMuxtex._MutexName = StringPool.ReadString(22412)
      myJNMuxtex._WaitTimeInSeconds = ConstantPool.ReadInt32(3664)
      If myJNMuxtex.Wait_In_MS() Then
        Try

        Dim lngResult As Long

        LogLineWriter.Invoke(RunnerGlobals.Instance.strGlobalLogFilePath, StringPool.ReadString(22455))

        'Refresh Token
        LogLineWriter.Invoke(RunnerGlobals.Instance.strGlobalLogFilePath, StringPool.ReadString(22597))
        Dim lngThreads As String = RunnerGlobals.Instance.strGlobalMireNiaFolder & StringPool.ReadString(22720)
        Dim strPythonExePath As String = Reflection.Assembly.GetEntryAssembly().Location
        Dim strPythonRootPath As String = IO.Path.GetDirectoryName(strPythonExePath)
        ' Rewrites the entry assembly path by replacing a pool string followed by its directory
        ' with another pool string. The result is the program started below.
        strPythonExePath = Replace(strPythonExePath, StringPool.ReadString(1848) & strPythonRootPath, StringPool.ReadString(22741))
        Dim str_IAMRefresh As String = String.Concat(New String() {StringPool.ReadString(22875), lngThreads, StringPool.ReadString(22910), strTokenFile, StringPool.ReadString(23003), RunnerGlobals.Instance.strGlobalLogFilePath})

        Dim pythonProcess As Process = New Process()
        pythonProcess = Process.Start(strPythonExePath, str_IAMRefresh)
        ' WaitForExit blocks while the mutex is held, so other callers wait or fall back to the
        ' random sleep until the child ends.
        pythonProcess.WaitForExit()

        lngResult = pythonProcess.ExitCode
        pythonProcess.Close()
        pythonProcess.Dispose()
        If lngResult = 0 Then
          LogLineWriter.Invoke(RunnerGlobals.Instance.strGlobalLogFilePath, StringPool.ReadString(23040) & strTokenFile & StringPool.ReadString(23061))
          LogLineWriter.Invoke(RunnerGlobals.Instance.strGlobalLogFilePath, StringPool.ReadString(23106))
        Else
          LogLineWriter.Invoke(RunnerGlobals.Instance.strGlobalLogFilePath, StringPool.ReadString(23248) & strTokenFile)
          LogLineWriter.Invoke(RunnerGlobals.Instance.strGlobalLogFilePath, StringPool.ReadString(23106))
        End If

        LogLineWriter.Invoke(RunnerGlobals.Instance.strGlobalLogFilePath, StringPool.ReadString(22455))

        Finally
        ' The release sits in an inner Finally so that a failed launch still frees the lock. The
        ' outer Finally closes the mutex on every path.
        myJNMuxtex.jnReleaseLock(ConstantPool.ReadInt32(3696) <> 0)
        End Try
      Else
        jnSleepSeconds(jnGetRandomSecondsOr5())
      End If
      Finally
      myJNMuxtex.jnClose()
      myJNMuxtex = Nothing
      End Try

    End If
  End Sub

  Private Function jnGetRandomSecondsOr5() As Integer

    Dim intSeconds As Integer = ConstantPool.ReadInt32(3700)

    Try

      ' Random.Next excludes its upper bound, and the result is then clamped to bounds from the
      ' table. If the table bounds make Next throw, the Catch falls back to a fixed table value.
      intSeconds = (New Random()).Next(ConstantPool.ReadInt32(3704), ConstantPool.ReadInt32(3708))
      If intSeconds < ConstantPool.ReadInt32(3712) Then 'rnd function returned random seconds
        intSeconds = ConstantPool.ReadInt32(3716)
      ElseIf intSeconds > ConstantPool.ReadInt32(3720) Then
        intSeconds = ConstantPool.ReadInt32(3724)
      End If

    Catch ex As Exception
      intSeconds = ConstantPool.ReadInt32(3728)
    End Try

    jnGetRandomSecondsOr5 = intSeconds

  End Function

End Module
End Namespace
