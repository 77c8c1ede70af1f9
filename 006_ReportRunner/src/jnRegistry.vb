''' <summary>
''' Reads, writes and deletes string values under the local-machine and current-user registry hives,
''' and writes diagnostic listings of DSN names, ODBC drivers and installed programs to jnLog. Each
''' public listing routine first looks for a flag word inside the current-user value named after
''' jnApplication.Name. It then picks registry keys by vbOS64Bit and vbIsWOW6432ProcessOrService and
''' hands each key to a private walker that reads at most 99 subkeys; the driver and program walkers
''' go one level deeper through a per-entry helper. DSN names also go, trimmed and lowercased, into
''' the shared gArrayListDSNLookUp, which jnRefreshDSNsInDSNArrayOnly clears and refills without
''' logging. Errors are caught inside each routine and either logged or dropped, so one bad key does
''' not stop the calling routine.
''' </summary>
Module jnRegistry

    ''' <summary>
    ''' The hive name is prefixed because My.Computer.Registry.GetValue takes a full key path, so
    ''' "Software\" becomes "HKEY_LOCAL_MACHINE\Software\". With Nothing as the default, a missing
    ''' key or value gives Nothing, and CStr keeps it as Nothing.
    ''' </summary>
    Public Function jnGetRegistryLocalMachineKeyValue(ByVal strPath As String, ByVal strKey As String) As String
        strPath = String.Concat("HKEY_LOCAL_MACHINE\", strPath)
        Return CStr(My.Computer.Registry.GetValue(strPath, strKey, Nothing))
    End Function
    ''' <summary>
    ''' SetValue with a full path creates the key when it is absent and stores strValue as a string
    ''' value, replacing any value of the same name.
    ''' </summary>
    Public Sub jnSetRegistryLocalMachineKeyValue(ByVal strPath As String, ByVal strKey As String, ByVal strValue As String)
        strPath = String.Concat("HKEY_LOCAL_MACHINE\", strPath)
        My.Computer.Registry.SetValue(strPath, strKey, strValue)
    End Sub
    Public Sub jnDeleteRegistryLocalMachineKey(ByVal strPath As String, ByVal strKey As String)
        ' Unlike the get and set routines, strPath is opened as a subkey of LocalMachine, so it
        ' must not carry the hive name; concatenating vbNullString leaves it unchanged.
        strPath = String.Concat(strPath, vbNullString)
        ' The subkey must exist and be openable for writing. Passing False to DeleteValue makes a
        ' missing value name a no-op rather than an error.
        My.Computer.Registry.LocalMachine.OpenSubKey(strPath, True).DeleteValue(strKey, False)
    End Sub
    ''' <summary>
    ''' Same as the local-machine reader, but under HKEY_CURRENT_USER. The listing routines below
    ''' read their flag words through this.
    ''' </summary>
    Public Function jnGetRegistryCurrentUserKeyValue(ByVal strPath As String, ByVal strKey As String) As String
        strPath = String.Concat("HKEY_CURRENT_USER\", strPath)
        Return CStr(My.Computer.Registry.GetValue(strPath, strKey, Nothing))
    End Function
    Public Sub jnSetRegistryCurrentUserKeyValue(ByVal strPath As String, ByVal strKey As String, ByVal strValue As String)
        strPath = String.Concat("HKEY_CURRENT_USER\", strPath)
        My.Computer.Registry.SetValue(strPath, strKey, strValue)
    End Sub
    ''' <summary>
    ''' Counterpart of the local-machine delete for CurrentUser, with the same path form and the
    ''' same need for an existing subkey.
    ''' </summary>
    Public Sub jnDeleteRegistryCurrentUserKey(ByVal strPath As String, ByVal strKey As String)
        strPath = String.Concat(strPath, vbNullString)
        My.Computer.Registry.CurrentUser.OpenSubKey(strPath, True).DeleteValue(strKey, False)
    End Sub
    ''' <summary>
    ''' Appends the subkey names of pRegistryKey to the combo's items and keeps any items already
    ''' there. Every exception is swallowed, so a failure leaves whatever was added up to that
    ''' point.
    ''' </summary>
    Public Sub jnLoadRegistrySubKeysToComboBoxEx(ByRef pComboboxEx As DevComponents.DotNetBar.Controls.ComboBoxEx, ByVal pRegistryKey As Microsoft.Win32.RegistryKey)
        Try
            If (pRegistryKey Is Nothing) Then Exit Sub
            If pRegistryKey.GetSubKeyNames().Count < 1 Then
                Exit Sub                            'Array was empty so leave
            End If
            Dim i As Integer = 0
            'Loop through all of the Sub Keys, adding each subkey to the combo but no more than 100
            For Each s As String In pRegistryKey.GetSubKeyNames
                ' The counter rises before the test, so the loop stops when the 100th name comes
                ' up: a key with 150 subkeys adds 99 names.
                i = i + 1 : If i >= 100 Then Exit For
                Dim n As Integer = pComboboxEx.Items.Add(s)
            Next
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' The flag test and the key choice run inside the Try. The two full ODBC listings after it run
    ''' on every call, whether or not the flag is set and whether or not an error was logged.
    ''' </summary>
    Public Sub jnShowDSNsInLogFile()
        Try
            ' The flag is any occurrence of the text LogJNDSNs inside the current-user value named
            ' by jnApplication.Name under Software. The driver and app routines test the same
            ' value for their own words, so one value can carry several flags.
            If (InStr(jnGetRegistryCurrentUserKeyValue("Software\", jnApplication.Name), "LogJNDSNs") <> 0) Then
                If vbOS64Bit = True Then
                    'We need to get the values from the 32 and 64 bit SYSTEM REGISTRY
                    If vbIsWOW6432ProcessOrService = False Then
                        'We are running the 32 bit version of the application
                        Dim pRegistryKey32Bit As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.LocalMachine.OpenSubKey("_Software\", False)
                        jnLog.Add("System DSNs:")
                        ' Passing True both logs each name and adds it to gArrayListDSNLookUp.
                        ' This routine does not clear that list first, unlike
                        ' jnRefreshDSNsInDSNArrayOnly.
                        jnShowDSNsInLogFileByRegistryKey(pRegistryKey32Bit, True)
                        jnLog.Add("")
                        ' In this branch the second list is read from CurrentUser, while the other
                        ' 64-bit branch reads both of its lists from LocalMachine.
                        Dim pRegistryKey64Bit As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.CurrentUser.OpenSubKey("Software\", False)
                        jnLog.Add("User DSNs:")
                        jnShowDSNsInLogFileByRegistryKey(pRegistryKey64Bit, True)
                        jnLog.Add("")
                    Else
                        'We are running the 64 bit version of the application
                        Dim pRegistryKey64Bit As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.LocalMachine.OpenSubKey("_Software\", False)
                        jnLog.Add("System DSNs (64 Bit):")
                        jnShowDSNsInLogFileByRegistryKey(pRegistryKey64Bit, True)
                        jnLog.Add("")
                        Dim pRegistryKey32Bit As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.LocalMachine.OpenSubKey("Software\", False)
                        jnLog.Add("System DSNs (32 Bit):")
                        jnShowDSNsInLogFileByRegistryKey(pRegistryKey32Bit, True)
                        jnLog.Add("")
                    End If
                Else
                    'We need to list the 32 bit values as there is no '64 Bit Version or Environment Variable'
                    Dim pRegistryKey32Bit As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.LocalMachine.OpenSubKey("Software\", False)
                    jnLog.Add("System DSNs:")
                    jnShowDSNsInLogFileByRegistryKey(pRegistryKey32Bit, True)
                    jnLog.Add("")
                End If
            End If
        Catch ex As Exception
            jnLog.Add("Error getting the DSNs from registry.")
        End Try
        ' These calls sit after End Try, so a failure above does not skip them. Each one has its
        ' own Try.
        List_System_DSNAndDriverInfo()
        List_User_DSNAndDriverInfo()
    End Sub
    ''' <summary>
    ''' Logs one line per subkey found under the two LocalMachine ODBC keys in keys, with no count
    ''' limit, between a heading and an end marker.
    ''' </summary>
    Private Sub List_System_DSNAndDriverInfo()
        Try
            Dim keys As String() = New String() {
                "SYSTEM\CurrentControlSet\Control\ODBC\ODBCINST.INI\",
                "SYSTEM\CurrentControlSet\Control\ODBC\ODBC.INI\"}

            Dim subKeys As String() = New String() {
                "ODBC Drivers",
                "ODBC Data Sources"}

            Dim str32or64 As String = ""

            jnLog.Add("SYSTEM ENTRIES****************************************************************************************************")
            jnLog.Add("")
            For i As Integer = 0 To keys.Length - 1
                Dim regSoftware = Microsoft.Win32.Registry.LocalMachine.OpenSubKey(keys(i))
                If regSoftware IsNot Nothing Then
                    For Each subKey As String In regSoftware.GetSubKeyNames()
                        ' Reads a value on the parent key whose name equals the subkey name. When
                        ' no such value exists the description is Nothing and formats as empty
                        ' text.
                        Dim strDescription As String = CStr(regSoftware.GetValue(subKey))
                        Dim rs As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.LocalMachine.OpenSubKey(keys(i) & subKey)
                        Dim strValue As String = ""
                        If rs IsNot Nothing Then
                            ' The subkey's unnamed default value is taken as a file path. GetValue
                            ' with the default "" yields empty text when that value is absent.
                            str32or64 = CStr(rs.GetValue("", ""))
                            If (Not jnIsNullOrEmptyString(str32or64)) Then
                                Try
                                    ' FileVersionInfo throws when the file is missing, so the
                                    ' catch turns the error into text and the loop goes on to the
                                    ' next subkey.
                                    strValue = FileVersionInfo.GetVersionInfo(str32or64).FileVersion
                                Catch ex As Exception
                                    strValue = "Error reading " & ex.Message & " for unhandled exception."
                                End Try
                            Else
                                strValue = "No"
                            End If
                        Else
                            strValue = "No"
                        End If
                        ' The fields are subkey, description, path and version. For example,
                        ' subkey A with description B, path C:\x.dll and version 1.0 logs as "A,
                        ' B,C:\x.dll,1.0".
                        Dim line As String = "{0}, {1},{2},{3}"
                        jnLog.Add(String.Format(line, subKey, strDescription, str32or64, strValue))
                    Next
                End If
            Next
            jnLog.Add("")
            jnLog.Add("END OF SYSTEM ENTRIES")
        Catch ex As Exception
            ' An error outside the per-file Try ends the whole listing, so the end marker is not
            ' written.
            jnLog.Add("Error listing the ODBC Drivers in the registry.")
        End Try
    End Sub
    ''' <summary>
    ''' Same walk as the system listing, but repeated for each root in rs1, LocalMachine first and
    ''' then CurrentUser, so entries from both hives appear under the one heading.
    ''' </summary>
    Public Sub List_User_DSNAndDriverInfo()
        Try
            Dim rs1 As Microsoft.Win32.RegistryKey()
            ' ReDim rs1(1) gives two slots, indexes 0 and 1.
            ReDim rs1(1)
            rs1(0) = Microsoft.Win32.Registry.LocalMachine
            rs1(1) = Microsoft.Win32.Registry.CurrentUser

            Dim keys As String() = New String() {
                "SYSTEM\CurrentControlSet\Control\ODBC\ODBCINST.INI\",
                "SYSTEM\CurrentControlSet\Control\ODBC\ODBC.INI\"}

            Dim subKeys As String() = New String() {
                "ODBC Drivers",
                "ODBC Data Sources"}

            Dim str32or64 As String = ""

            jnLog.Add("USER ENTRIES*******************************************************************************************************")
            jnLog.Add("")

            For Each regKey As Microsoft.Win32.RegistryKey In rs1
                For i As Integer = 0 To keys.Length - 1
                    Dim regSoftware = regKey.OpenSubKey(keys(i))
                    If regSoftware IsNot Nothing Then
                        'List each value
                        For Each subKey As String In regSoftware.GetSubKeyNames()
                            Dim strDescription As String = CStr(regSoftware.GetValue(subKey))
                            ' The subkey is opened from the same root as its parent, so each
                            ' entry's data comes from one hive.
                            Dim rs As Microsoft.Win32.RegistryKey = regKey.OpenSubKey(keys(i) & subKey)
                            Dim strValue As String = ""
                            If rs IsNot Nothing Then
                                str32or64 = CStr(rs.GetValue("", ""))
                                If (Not jnIsNullOrEmptyString(str32or64)) Then
                                    Try
                                        strValue = FileVersionInfo.GetVersionInfo(str32or64).FileVersion
                                    Catch ex As Exception
                                        ' Unlike the system listing, the exception message is not
                                        ' added here.
                                        strValue = "Error reading "
                                    End Try
                                Else
                                    strValue = "No"
                                End If
                            Else
                                strValue = "No"
                            End If
                            Dim line As String = "{0}, {1},{2},{3}"
                            jnLog.Add(String.Format(line, subKey, strDescription, str32or64, strValue))
                        Next
                    End If
                Next
            Next
            jnLog.Add("")
            jnLog.Add("END OF USER ENTRIES")
        Catch ex As Exception
            jnLog.Add("Error listing the ODBC Drivers in the registry.")
        End Try
    End Sub
    ''' <summary>
    ''' Fills gArrayListDSNLookUp from the same keys that jnShowDSNsInLogFile reads, without writing
    ''' anything to the log.
    ''' </summary>
    Public Sub jnRefreshDSNsInDSNArrayOnly()
        'We have changed our global array lookup so on refresh we want to erase the previous results
        gArrayListDSNLookUp.Clear()
        ' The list is cleared before the Try, and any exception is dropped. A failure part way
        ' through therefore leaves only the names read up to that point.
        Try
            If (vbOS64Bit) Then
                If (Not vbIsWOW6432ProcessOrService) Then
                    ' Passing False suppresses every log line in the walker, including its error
                    ' messages.
                    jnShowDSNsInLogFileByRegistryKey(Microsoft.Win32.Registry.LocalMachine.OpenSubKey("_Software\", False), False)
                    jnShowDSNsInLogFileByRegistryKey(Microsoft.Win32.Registry.CurrentUser.OpenSubKey("Software\", False), False)
                Else
                    'This method will check the registry once to find all DSNs
                    jnShowDSNsInLogFileByRegistryKey(Microsoft.Win32.Registry.LocalMachine.OpenSubKey("_Software\", False), False)
                    jnShowDSNsInLogFileByRegistryKey(Microsoft.Win32.Registry.LocalMachine.OpenSubKey("Software\", False), False)
                End If
            Else
                jnShowDSNsInLogFileByRegistryKey(Microsoft.Win32.Registry.LocalMachine.OpenSubKey("Software\", False), False)
            End If
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Walks the subkey names of pRegistryKey. When bLogTheDSN is True it logs each name with its
    ''' position; in every case it adds the name to the shared lookup list.
    ''' </summary>
    Private Sub jnShowDSNsInLogFileByRegistryKey(ByVal pRegistryKey As Microsoft.Win32.RegistryKey, ByVal bLogTheDSN As Boolean)
        'Purpose is to show each DSN in the log file.
        Try
            If (pRegistryKey Is Nothing) Then
                If (bLogTheDSN) Then jnLog.Add("Registry Key had no DSNs")
                Exit Sub
            End If
            ' An empty key leaves without a log line, even when logging is on.
            If pRegistryKey.GetSubKeyNames().Count < 1 Then
                Exit Sub            'Array was empty so leave
            End If
            Dim iCounter As Integer = 0
            For Each s As String In pRegistryKey.GetSubKeyNames
                iCounter = iCounter + 1
                ' As in the combo loader, at most 99 names are read.
                If iCounter >= 100 Then Exit For
                ' For example, a first subkey named Sales logs as "DSN Sales = 1".
                If (bLogTheDSN) Then jnLog.Add("DSN " & s & " = " & iCounter.ToString)
                ' Names are stored trimmed and lowercased, so " Sales " becomes "sales".
                ' ArrayList.Add keeps duplicates, so filling twice without a clear stores each
                ' name twice.
                Dim iResult As Integer = gArrayListDSNLookUp.Add(s.Trim.ToLower)
            Next
        Catch ex As Exception
            If (bLogTheDSN) Then
                ' The match is case-insensitive because both sides are lowercased. With bLogTheDSN
                ' False, every error here is silent.
                If ex.Message.ToLower.Contains("No Registry Key or Value".ToLower) Then
                    jnLog.Add("Registry Key had no DSNs")
                Else
                    jnLog.Add("Unhandled error in listing the DSNs in the registry.  " & ex.Message)
                End If
            End If
        End Try
    End Sub
    ''' <summary>
    ''' Reads the Release value under the NDP v4 Full key and returns a label with the raw number in
    ''' brackets.
    ''' </summary>
    Public Function jnGetDotNet4Version() As String
        Dim sVersion As String = ""

        Try
            sVersion = jnGetRegistryLocalMachineKeyValue("SOFTWARE\Microsoft\NET Framework Setup\NDP\v4\Full\", "Release")
            If jnStringIsNumeric(sVersion) = True Then
                ' Select Case takes the first case that matches, testing from the top. 379893
                ' gives "4.5.2 or higher (379893)" and 378675 gives "4.5.1 (378675)". A number
                ' below 377389 matches no case, so the bare digits are returned.
                Select Case CInt(sVersion)
                    Case Is >= 379893
                        sVersion = "4.5.2 or higher (" & sVersion & ")"
                    Case Is >= 378675
                        sVersion = "4.5.1 (" & sVersion & ")"
                    Case Is >= 377389
                        sVersion = "4.5 (" & sVersion & ")"
                    Case Is >= 378258
                        sVersion = "4.5.1 pre-release (" & sVersion & ")"
                    Case Is >= 378389
                        sVersion = "4.5.2 pre-release (" & sVersion & ")"
                    Case Is >= 379697
                        sVersion = "4.5.2 pre-release (" & sVersion & ")"
                    Case Is >= 378675
                        sVersion = "4.5.1 pre-release (" & sVersion & ")"
                    Case Is >= 378389
                        sVersion = "4.5.2 pre-release (" & sVersion & ")"
                    Case Is >= 379697
                        sVersion = "4.6.2 pre-release (" & sVersion & ")"
                    Case Is >= 379893
                        sVersion = "4.5.2 release (" & sVersion & ")"
                End Select
            Else
                sVersion = "Unknown version (" & sVersion & ")"
            End If
        Catch ex As Exception
            ' The message is logged, but the caller still gets sVersion, holding whatever it had
            ' when the error occurred.
            jnLog.Add("Registry Error: You must have the Microsoft .NET Framework 4.5.2 or higher installed. " & ex.Message)
        End Try
        'Allow them to run it anyway
        Return sVersion
    End Function
    ''' <summary>
    ''' Logs the ODBC driver list when the current-user flag value contains LogODBCDrivers, choosing
    ''' keys the same way as jnShowDSNsInLogFile.
    ''' </summary>
    Public Sub jnShowDriversInLogFile()
        Try
            If (InStr(jnGetRegistryCurrentUserKeyValue("Software\", jnApplication.Name), "LogODBCDrivers") <> 0) Then
                If vbOS64Bit = True Then
                    'We need to get the values from the 32 and 64 bit SYSTEM REGISTRY
                    If vbIsWOW6432ProcessOrService = False Then
                        'We are running the 32 bit version of the application
                        Dim pRegistryKey64Bit As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.LocalMachine.OpenSubKey("_SYSTEM\CurrentControlSet\Control\ODBC\ODBCINST.INI\ODBC Drivers", False)
                        jnLog.Add("Drivers (64 Bit):")
                        ' The label passed here is what the walker uses to pick the key path for
                        ' each driver's details, separate from the heading logged just above.
                        jnShowDriversInLogFileByRegistryKey(pRegistryKey64Bit, "64 Bit")
                        jnLog.Add("")
                    Else
                        'We are running the 64 bit version of the application
                        Dim pRegistryKey64Bit As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.LocalMachine.OpenSubKey("_SYSTEM\CurrentControlSet\Control\ODBC\ODBCINST.INI\ODBC Drivers", False)
                        jnLog.Add("Drivers (64 Bit):")
                        jnShowDriversInLogFileByRegistryKey(pRegistryKey64Bit, "64 Bit")
                        jnLog.Add("")
                        Dim pRegistryKey32Bit As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.LocalMachine.OpenSubKey("SYSTEM\CurrentControlSet\Control\ODBC\ODBCINST.INI\ODBC Drivers", False)
                        jnLog.Add("Drivers (32 Bit):")
                        jnShowDriversInLogFileByRegistryKey(pRegistryKey32Bit, "32 Bit")
                        jnLog.Add("")
                    End If
                Else
                    'We need to list the 32 bit values as there is no '64 Bit Version or Environment Variable'
                    Dim pRegistryKey32Bit As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.LocalMachine.OpenSubKey("SYSTEM\CurrentControlSet\Control\ODBC\ODBCINST.INI\ODBC Drivers", False)
                    jnLog.Add("Drivers (32 Bit):")
                    jnShowDriversInLogFileByRegistryKey(pRegistryKey32Bit, "64 Bit")
                    jnLog.Add("")
                End If
            End If
        Catch ex As Exception
            jnLog.Add("Error getting the ODBC drivers from registry - check the log file for more info.")
        End Try
    End Sub
    ''' <summary>
    ''' For each driver name, up to 99, logs the name and then the details from a per-driver key
    ''' whose path depends on str32or64.
    ''' </summary>
    Private Sub jnShowDriversInLogFileByRegistryKey(ByVal pRegistryKey As Microsoft.Win32.RegistryKey, ByVal str32or64 As String)
        'Purpose is to show each driver in the log file.
        Try
            ' A Nothing key makes this call throw, and the catch below logs it together with the
            ' exception message.
            If pRegistryKey.GetSubKeyNames().Count < 1 Then
                Exit Sub            'Registry was empty leave
            End If
            Dim iCounter As Integer = 0
            For Each s As String In pRegistryKey.GetSubKeyNames
                iCounter = iCounter + 1
                If iCounter >= 100 Then Exit For
                jnLog.Add("Driver " & s)
                ' Only the exact text "64 Bit" selects the SOFTWARE\ODBC path; any other label
                ' selects the WoW6432Node path.
                If str32or64 = "64 Bit" Then
                    jnShowDriverINFOInLogFileForRegistryKey(Microsoft.Win32.Registry.LocalMachine.OpenSubKey("SOFTWARE\ODBC\ODBCINST.INI\" & s, False))
                Else
                    jnShowDriverINFOInLogFileForRegistryKey(Microsoft.Win32.Registry.LocalMachine.OpenSubKey("SOFTWARE\WoW6432Node\ODBC\ODBCINST.INI\" & s, False))
                End If
            Next
        Catch ex As Exception
            ' A message containing this phrase is logged as a note; every other error is logged
            ' with its message.
            If ex.Message.ToLower.Contains("No Registry Key or Value".ToLower) Then
                jnLog.Add("Note: No Legacy DSNs Registered. This is okay.")
            Else
                'Unknown Error Detection
                jnLog.Add("Error getting Driver List from Registry: " & ex.Message)
            End If
        End Try
    End Sub
    ''' <summary>
    ''' Logs one line for a value named Driver in the given driver key, looking at up to 99 value
    ''' names. Other value names are skipped.
    ''' </summary>
    Private Sub jnShowDriverINFOInLogFileForRegistryKey(ByVal pRegistryKeyInfo As Microsoft.Win32.RegistryKey)
        'Purpose is to show each driver in the log file.
        Try
            ' A Nothing key throws here and is logged by this method's catch, so the caller's loop
            ' goes on with the next driver.
            If pRegistryKeyInfo.GetValueNames().Count < 1 Then
                Exit Sub            'Registry was empty leave
            End If
            Dim iCounter As Integer = 0
            For Each s As String In pRegistryKeyInfo.GetValueNames
                iCounter = iCounter + 1
                If iCounter >= 100 Then Exit For
                If s = "Driver" Then
                    ' The value is read from this key itself by its full name.
                    Dim sDriverName As Object = My.Computer.Registry.GetValue(pRegistryKeyInfo.Name, "Driver", Nothing)
                    ' The Driver value itself is logged and is also passed to
                    ' jnReadRegistryKeyValue, whose result fills the Driver File part of the line.
                    jnLog.Add("Driver Installed: " & CStr(sDriverName) & ", Driver File: " & jnReadRegistryKeyValue(CStr(sDriverName)))
                End If
            Next
        Catch ex As Exception
            If ex.Message.ToLower.Contains("No Registry Key or Value".ToLower) Then
                jnLog.Add("Note: No Legacy DSNs Registered. This is okay.")
            Else
                'Unknown Error Detection
                jnLog.Add("Error getting Driver List from Registry: " & ex.Message)
            End If
        End Try
    End Sub
    ''' <summary>
    ''' Logs installed-program entries when the current-user flag value contains LogRegistryApps,
    ''' with the same key choice as the DSN and driver routines.
    ''' </summary>
    Public Sub jnShowAPPsInLogFile()
        Try
            If (InStr(jnGetRegistryCurrentUserKeyValue("Software\", jnApplication.Name), "LogRegistryApps") <> 0) Then
                If vbOS64Bit = True Then
                    'We need to get the values from the 32 and 64 bit SYSTEM REGISTRY
                    If vbIsWOW6432ProcessOrService = False Then
                        'We are running the 32 bit version of the application
                        Dim pRegistryKey64Bit As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.LocalMachine.OpenSubKey("_SOFTWARE\Microsoft\Windows\CurrentVersion\Uninstall", False)
                        jnLog.Add("Installed Apps:")
                        ' As with drivers, this label decides which Uninstall path the walker
                        ' reopens each entry from.
                        jnShowAppsInLogFileByRegistryKey(pRegistryKey64Bit, "64 Bit")
                        jnLog.Add("")
                    Else
                        'We are running the 64 bit version of the application
                        Dim pRegistryKey64Bit As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.LocalMachine.OpenSubKey("_SOFTWARE\Microsoft\Windows\CurrentVersion\Uninstall", False)
                        jnLog.Add("Installed Apps:")
                        jnShowAppsInLogFileByRegistryKey(pRegistryKey64Bit, "64 Bit")
                        jnLog.Add("")
                        Dim pRegistryKey32Bit As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.LocalMachine.OpenSubKey("SOFTWARE\Microsoft\Windows\CurrentVersion\Uninstall", False)
                        jnLog.Add("Installed Apps:")
                        jnShowAppsInLogFileByRegistryKey(pRegistryKey32Bit, "32 Bit")
                        jnLog.Add("")
                    End If
                Else
                    'We need to list the 32 bit values as there is no '64 Bit Version or Environment Variable'
                    Dim pRegistryKey32Bit As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.LocalMachine.OpenSubKey("SOFTWARE\Microsoft\Windows\CurrentVersion\Uninstall", False)
                    jnLog.Add("Installed Apps:")
                    jnShowAppsInLogFileByRegistryKey(pRegistryKey32Bit, "64 Bit")
                    jnLog.Add("")
                End If
            End If
        Catch ex As Exception
            jnLog.Add("Error getting contents of registry for apps.")
        End Try
    End Sub
    ''' <summary>
    ''' Walks up to 99 entry names under pRegistryKey. Each entry's key is reopened from
    ''' LocalMachine by full path and handed to the per-app logger.
    ''' </summary>
    Private Sub jnShowAppsInLogFileByRegistryKey(ByVal pRegistryKey As Microsoft.Win32.RegistryKey, ByVal str32or64 As String)
        'Purpose is to show each app in the log file.
        Try
            ' A Nothing key throws here and is logged by the catch below.
            If pRegistryKey.GetSubKeyNames().Count < 1 Then
                Exit Sub            'Registry was empty leave
            End If
            Dim iCounter As Integer = 0
            For Each s As String In pRegistryKey.GetSubKeyNames
                iCounter = iCounter + 1
                If iCounter >= 100 Then Exit For
                ' Only the exact text "64 Bit" selects the plain SOFTWARE path; any other label
                ' selects the WoW6432Node path.
                If str32or64 = "64 Bit" Then
                    jnShowAppINFOInLogFileForRegistryKey(Microsoft.Win32.Registry.LocalMachine.OpenSubKey("SOFTWARE\Microsoft\Windows\CurrentVersion\Uninstall\" & s, False))
                Else
                    jnShowAppINFOInLogFileForRegistryKey(Microsoft.Win32.Registry.LocalMachine.OpenSubKey("SOFTWARE\WoW6432Node\Microsoft\Windows\CurrentVersion\Uninstall\" & s, False))
                End If
            Next
        Catch ex As Exception
            If ex.Message.ToLower.Contains("No Registry Key or Value".ToLower) Then
                jnLog.Add("Note: No Legacy DSNs Registered. This is okay.")
            Else
                'Unknown Error Detection
                jnLog.Add("Error getting Driver List from Registry: " & ex.Message)
            End If
        End Try
    End Sub
    ''' <summary>
    ''' Logs one block per program entry: a DSN[...] line, then any of five further values, then a
    ''' blank separator line.
    ''' </summary>
    Private Sub jnShowAppINFOInLogFileForRegistryKey(ByVal pRegistryKeyInfo As Microsoft.Win32.RegistryKey)
        'Purpose is to show each app in the log file.
        Try
            ' An entry with no values leaves before any value is read, so nothing is logged for it.
            If pRegistryKeyInfo IsNot Nothing AndAlso pRegistryKeyInfo.GetValueNames().Count < 1 Then
                Exit Sub            'Registry was empty leave
            End If
            Dim InstallLocation As String = ""
            ' A Nothing key skips the whole body, so a missing entry logs nothing at all.
            If pRegistryKeyInfo IsNot Nothing Then
                ' InstallLocation defaults to empty text when absent. The Object from GetValue is
                ' assigned straight to a String.
                InstallLocation = pRegistryKeyInfo.GetValue("InstallLocation", "")
                If Not jnIsNullOrEmptyString(InstallLocation) Then
                    ' An entry whose InstallLocation matches any of the six listed fragments under
                    ' jnCompareStrings is left out before anything is logged.
                    If (jnCompareStrings(InstallLocation, "Revu") = True) _
                Or (jnCompareStrings(InstallLocation, "e-proof") = True) _
                Or (jnCompareStrings(InstallLocation, "Burke") = True) _
                Or (jnCompareStrings(InstallLocation, "LogicNP") = True) _
                Or (jnCompareStrings(InstallLocation, "AVG") = True) _
                Or (jnCompareStrings(InstallLocation, "HP") = True) Then
                        'Do not show these
                        Exit Sub
                    End If
                End If
                ' An entry without DisplayName, as judged by jnCheckRegistryKeyValue, is skipped
                ' entirely, including its blank separator line.
                If (jnCheckRegistryKeyValue(pRegistryKeyInfo, "DisplayName") = False) Then Exit Sub
                ' Each value is fetched through TelvevanGetRegistrySubKeyValueByRegKey and logged
                ' only when jnReadRegistryKeyValue of its text is not empty.
                Dim sName As Object = TelvevanGetRegistrySubKeyValueByRegKey(pRegistryKeyInfo, "DisplayName")
                If (Not sName Is Nothing) Then
                    ' For DisplayName the logged text is the jnReadRegistryKeyValue result. The
                    ' five values below log their raw text instead.
                    If (jnReadRegistryKeyValue(sName.ToString) = "") Then
                        'Then It is not a supported registry key
                    Else
                        'If we get here, it is not an empty string, so the key exists
                        jnLog.Add("DSN[" & jnReadRegistryKeyValue(sName.ToString) & "]")
                    End If
                End If
                ' sName is reused for each value, and a Nothing result skips only that one line.
                sName = TelvevanGetRegistrySubKeyValueByRegKey(pRegistryKeyInfo, "DisplaySubIcon")
                If sName IsNot Nothing Then
                    If (jnReadRegistryKeyValue(sName.ToString) = "") Then
                        'Then it's not a supported registry key
                    Else
                        'If we got here, then it's not an empty string, so the key exists
                        jnLog.Add("DisplaySubIcon: " & sName.ToString)
                    End If
                End If
                sName = TelvevanGetRegistrySubKeyValueByRegKey(pRegistryKeyInfo, "UninstallString")
                If sName IsNot Nothing Then
                    If (jnReadRegistryKeyValue(sName.ToString) = "") Then
                        'Then it's not a supported registry key
                    Else
                        'If we got here, then it's not an empty string, so the key exists
                        jnLog.Add("UninstallString: " & sName.ToString)
                    End If
                End If
                sName = TelvevanGetRegistrySubKeyValueByRegKey(pRegistryKeyInfo, "InstallLocation")
                If sName IsNot Nothing Then
                    If (jnReadRegistryKeyValue(sName.ToString) = "") Then
                        'Then it's not a supported registry key
                    Else
                        'If we got here, then it's not an empty string, so the key exists
                        jnLog.Add("InstallLocation: " & sName.ToString)
                    End If

                End If
                sName = TelvevanGetRegistrySubKeyValueByRegKey(pRegistryKeyInfo, "Publisher")
                If sName IsNot Nothing Then
                    If (jnReadRegistryKeyValue(sName.ToString) = "") Then
                        'Then its not a supported registry key
                    Else
                        jnLog.Add("Publisher: " & sName.ToString)
                    End If

                End If
                sName = TelvevanGetRegistrySubKeyValueByRegKey(pRegistryKeyInfo, "DisplayVersion")
                If sName IsNot Nothing Then
                    If (jnReadRegistryKeyValue(sName.ToString) = "") Then
                        'Then it's not a supported registry key
                    Else
                        'If we got here, then it's not an empty string, so the key exists
                        jnLog.Add("DisplayVersion: " & sName.ToString)
                    End If
                End If
                ' The blank line closes the block and is written even when none of the six values
                ' was logged.
                jnLog.Add("")
            End If
        Catch ex As Exception
            ' As in the other walkers, this phrase logs a note and any other error is logged with
            ' its message.
            If ex.Message.ToLower.Contains("No Registry Key or Value".ToLower) Then
                jnLog.Add("Note: No Legacy DSNs Registered. This is okay.")
            Else
                'Unknown Error Detection
                jnLog.Add("Error getting Driver List from Registry: " & ex.Message)
            End If
        End Try
    End Sub
End Module
