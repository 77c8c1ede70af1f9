Imports System.Management
Imports System.Security.Principal
Imports System.Security.AccessControl
Imports System.IO
Imports System.Diagnostics.Eventing.Reader

Partial Module jnINIViewer

    'CheckForOverrideDatabaseSchema.
    Public Function jnINI_CheckForOverrideDatabaseScheme() As String
        Dim strIniFile As String = ""
        ' The schema is read before the edition test. The free edition still returns "" even when
        ' a schema is configured.
        strIniFile = mNZ(GetIniValue(gAppFolder & GDataININame, sSECTION_APPLICATION, KEY_DEFAULT_DATABASE_SCHEMA, ""))
        If gbIsFreeEdition = True Then
            Return ""
        Else
            If mTRIM(strIniFile) <> "" Then
                'If the directory needed by the override schema does not exist then do not apply the override      chr(0) + 14jul2005
                'example: "ntracking.dbf" + CHR(0) + "ntracking.ini" + CHR(0) + "NTK_Schema"
                'The example file means: ntracking.dbf must have a table called ntracking.ini and be found under the folder called NTK_Schema
                'compare the last part of the file:
                If Not Directory.Exists(gAppFolder & Mid(strIniFile, InStrRev(strIniFile, COMMON_SEPARATOR) + 1)) Then
                    strIniFile = ""
                Else
                    Return strIniFile
                End If
            Else
                Return ""

            End If
        End If
    End Function

    'returns checked ShowLoginIDAndPasswordOnly in config.ini.
    Friend Function jnINI_ShowLoginIDAndPasswordOnly() As Boolean
        Dim bolTmp As Boolean

        ' Outside ClickOnce billing, the result comes from sVAR_LOGIN_ID_PASSWORD. Under ClickOnce
        ' it comes from KEY_SHOWLOGINIDANDPASSWORDONLY, and the free edition also reads that key.
        bolTmp = CBool(GetIniValue(gAppFolder & GDataININame, sSECTION_APPLICATION, sVAR_LOGIN_ID_PASSWORD, 0))
        If gbIsFreeEdition = True Then
            jnINI_ShowLoginIDAndPasswordOnly = CBool(GetIniValue(gAppFolder & GDataININame, sSECTION_APPLICATION, KEY_SHOWLOGINIDANDPASSWORDONLY, 0))
            Exit Function
        End If
        If gBillingEnabled = CLICKONCE Then
            ' Both branches read the same key, so the result is the same either way. A False value
            ' only decides whether the billing slip flag is also written, so calling this getter
            ' can change the config file.
            If CBool(GetIniValue(gAppFolder & GDataININame, sSECTION_APPLICATION, KEY_SHOWLOGINIDANDPASSWORD, 0)) = FALSE Then
                bolTmp = CBool(GetIniValue(gAppFolder & GDataININame, sSECTION_APPLICATION, KEY_SHOWLOGINIDANDPASSWORDONLY, 0))
                ' This is a side effect of a read. Each call with the key off writes "1" again.
                Call SetIniValue(gAppFolder & GDataININame, sSECTION_APPLICATION, KEY_BILLING_SHOW_SLIP_AT_EXIT, "1")
            Else
                bolTmp = CBool(GetIniValue(gAppFolder & GDataININame, sSECTION_APPLICATION, KEY_SHOWLOGINIDANDPASSWORDONLY, 0))
            End If
        End If

        jnINI_ShowLoginIDAndPasswordOnly = bolTmp
    End Function

    'returns checked jnINI_SaveMultipleIDs in config.ini.
    Friend Function jnINI_SaveMultipleIDs() As Boolean
        Dim bolTmp As Boolean

        bolTmp = CBool(GetIniValue(gAppFolder & GDataININame, sSECTION_APPLICATION, sVAR_LOGIN_ID, 0))
        If gbIsFreeEdition = True Then
            jnINI_SaveMultipleIDs = CBool(GetIniValue(gAppFolder & GDataININame, sSECTION_APPLICATION, sVAR_MULTIPLE_USER_LOGIN_ID, 0))
            Exit Function
        End If

        If gBillingEnabled = CLICKONCE Then
            ' As above, the result is read from the same key in both branches. Only the write of
            ' the billing flag depends on this test.
            If CBool(GetIniValue(gAppFolder & GDataININame, sSECTION_APPLICATION, sVAR_MULTIPLE_USER_LOGIN_ID, 0)) = FALSE Then
                ' This reads again the key just tested as False, so bolTmp is False here unless
                ' the file changes between the two reads.
                bolTmp = CBool(GetIniValue(gAppFolder & GDataININame, sSECTION_APPLICATION, sVAR_MULTIPLE_USER_LOGIN_ID, 0))
                Call SetIniValue(gAppFolder & GDataININame, sSECTION_APPLICATION, sVAR_BILLING_LOGIN_ID_TO_BE_SAVED, "1")
            Else
                bolTmp = CBool(GetIniValue(gAppFolder & GDataININame, sSECTION_APPLICATION, sVAR_MULTIPLE_USER_LOGIN_ID, 0))
            End If
        End If
        jnINI_SaveMultipleIDs = bolTmp
    End Function

    'returns checked .ini SaveMultiple(DSN)(Database & Paths  in config.ini.
    Friend Function jnINI_SaveMultipleDSNDatabaseAndPaths() As Boolean
        Dim bolTmp As Boolean

        ' Outside ClickOnce billing, this value from sVAR_MULTIPLE_DSN is returned. The free
        ' edition and ClickOnce read sVAR_SAVE_MULTIPLE_DSNDATABASEANDPATHS instead.
        bolTmp = CBool(GetIniValue(gAppFolder & GDataININame, sSECTION_APPLICATION, sVAR_MULTIPLE_DSN, 0))
        If gbIsFreeEdition = True Then
            jnINI_SaveMultipleDSNDatabaseAndPaths = CBool(GetIniValue(gAppFolder & GDataININame, sSECTION_APPLICATION, sVAR_SAVE_MULTIPLE_DSNDATABASEANDPATHS, 0))
            Exit Function
        End If

        If gBillingEnabled = CLICKONCE Then
            If CBool(GetIniValue(gAppFolder & GDataININame, sSECTION_APPLICATION, sVAR_SAVE_MULTIPLE_DSNDATABASEANDPATHS, 0)) = FALSE Then
                bolTmp = CBool(GetIniValue(gAppFolder & GDataININame, sSECTION_APPLICATION, sVAR_SAVE_MULTIPLE_DSNDATABASEANDPATHS, 0))
                Call SetIniValue(gAppFolder & GDataININame, sSECTION_APPLICATION, sVAR_BILLING_DSN_SAVED, "1")
            Else
                bolTmp = CBool(GetIniValue(gAppFolder & GDataININame, sSECTION_APPLICATION, sVAR_SAVE_MULTIPLE_DSNDATABASEANDPATHS, 0))
            End If
        End If
        jnINI_SaveMultipleDSNDatabaseAndPaths = bolTmp
    End Function

    'get IniValueMultiUser Config Path in config.ini.
    Friend Function jnINI_GetMultiUserConfigPath_CheckForSaveMultipleConfigFileInUsersMyDocuments() As String
        Dim strTemp As String = ""
        Dim strPrototype As String

        ' When neither multi-user option is on, strTemp stays empty and the function returns "".
        If gbSaveMultipleIDs = True OrElse jnCrystal.bSaveMultipleDSNDatabaseAndPaths = True Then
            ' A missing key counts as 0, which puts the per-user file under MyDocuments. Only a
            ' true value moves it into the application folder.
            If CBool(GetIniValue(gAppFolder & GDataININame, sSECTION_APPLICATION, sVAR_CONFIG_SAVE_MULTIPLE_ID_IN_USERS_DOCUMENTS_FOLDER, 0)) = False Then
                strTemp = GetSpecialFolderPath(Environment.SpecialFolder.MyDocuments) & SEPARATOR_BACKWARD &
                GetSpecialFolderName(Environment.SpecialFolder.MyDocuments) & "_" & System.Environment.UserName & ".ini"
                'Scenario: some users login using their window login name and others login by their windows login name with domain. The second group is pulling the Common-My-Documents-ID-Database.
                ' so their windows domain name and user name is recorded to config.ini. on this computer. later the group login with their windows user name is then 
                'pulling the common MyDocuments and paths database by said user name which is not their id. so the wrong database information is set. so we add the windows domain name
            Else
                ' The file name is <MyDocuments folder name>_<Environment.UserName>.ini in both
                ' locations, so users with the same user name on this computer share one file.
                strTemp = gAppFolder & SEPARATOR_BACKWARD &
                GetSpecialFolderName(Environment.SpecialFolder.MyDocuments) & "_" & System.Environment.UserName & ".ini"
            End If
            If Not FileIO.FileSystem.FileExists(strTemp) Then

                'NO MyDocuments FILE: Start fresh MyDocuments config file.
                strPrototype = gAppFolder & "\" & GetSpecialFolderName(Environment.SpecialFolder.MyDocuments) & "_" & "DefaultPrototype" & ".ini"
                ' If the prototype is missing, no file is created, but the path is still returned.
                ' Readers then get their defaults from a file that does not exist yet.
                If FileIO.FileSystem.FileExists(strPrototype) Then
                    ' The target was just found missing, so overwriting only matters if another
                    ' process creates it in between.
                    FileIO.FileSystem.CopyFile(strPrototype, strTemp, VARIABLE_FILES_OVERWRITE_YES)
                End If
            Else
                'File already exists.
            End If
        End If
        If strTemp = "" Then
            jnINI_GetMultiUserConfigPath_CheckForSaveMultipleConfigFileInUsersMyDocuments = ""
        Else
            jnINI_GetMultiUserConfigPath_CheckForSaveMultipleConfigFileInUsersMyDocuments = strTemp
        End If
        Exit Function
    End Function

    'get Permit for solution explorer (config.ini)
    Friend Function jnINI_GetNoSecurityChecked() As String
        If gbIsFreeEdition = True Then
            jnINI_GetNoSecurityChecked = ""
            Exit Function
        End If
        ' A missing key defaults to aidCHECKED, so access to all IDs counts as checked until a
        ' value is saved.
        jnINI_GetNoSecurityChecked = GetIniString(strMultiUserConfigFileLocation, sSECTION_APPLICATION, sVAR_CONFIG_ACCESS_TO_ALL_ID, CStr(sVAR_ACCESS_TO_ALL_ID_STATES.aidCHECKED))

    End Function

    'get MultiUser ID (config.ini)
    Friend Function jnINI_GetMultiUserID() As String
        If gbIsFreeEdition = True Then
            jnINI_GetMultiUserID = ""
            Exit Function
        End If
        ' The stored value is written through mEncrypt by jnINI_SetMultiUserID. A value put into
        ' the file by hand would go through mDecrypt here without being encrypted first.
        jnINI_GetMultiUserID = mDecrypt(GetIniString(strMultiUserConfigFileLocation, sSECTION_APPLICATION, sVAR_CONFIG_ID, ""), "")
    End Function

    'get jnINI_GetMultiUserPassword (config.ini)
    Friend Function jnINI_GetMultiUserPassword() As String

        If gbIsFreeEdition = True Then
            jnINI_GetMultiUserPassword = ""
            Exit Function
        End If
        jnINI_GetMultiUserPassword = mDecrypt(GetIniString(strMultiUserConfigFileLocation, sSECTION_APPLICATION, sVAR_CONFIG_PASSWORD, ""), "")
    End Function

    'get TempExportsOnly (config.ini)
    Friend Function jnINI_GetMultiTempExportsOnly() As Boolean
        Dim boTmp As Boolean

        ' Without the per-user override, the value comes from the shared file. This is also the
        ' fallback when the per-user temp-export check is off.
        boTmp = CBool(GetIniValue(gAppFolder & GDataININame, sSECTION_APPLICATION, sVAR_TEMP_EXPORTS_ONLY))
        If gbIsFreeEdition = True Then
            jnINI_GetMultiTempExportsOnly = CBool(GetIniValue(gAppFolder & GDataININame, sSECTION_APPLICATION, sVAR_TEMP_EXPORTS_ONLY))
            Exit Function
        End If
        If jnCrystal.bSaveMultipleIDs = True OrElse jnCrystal.bSaveMultipleDSNDatabaseAndPaths = True Then
            ' The per-user value replaces the shared one only when its own check key is set in the
            ' per-user file.
            If CBool(GetIniValue(strMultiUserConfigFileLocation, sSECTION_APPLICATION, sVAR_SAVE_MULTIPLE_TEMPEXPORTCHECK, 0)) = TRUE Then
                boTmp = CBool(GetIniValue(strMultiUserConfigFileLocation, sSECTION_APPLICATION, sVAR_TEMP_EXPORTS_ONLY))
            End If
        End If

        jnINI_GetMultiTempExportsOnly = boTmp
    End Function

    'get MultiUser IDChecked or DSNChecked (config.ini)
    Friend Function jnINI_GetMultiUserDSNChecked() As String
        If gbIsFreeEdition = True Then
            jnINI_GetMultiUserDSNChecked = ""
            Exit Function
        End If
        ' A missing key returns COMMON_ZERO_VALUE, while the free edition returns "". Callers can
        ' see either one as "not set".
        jnINI_GetMultiUserDSNChecked = GetIniString(strMultiUserConfigFileLocation, sSECTION_APPLICATION, sVAR_MULTIUSER_DSN_CHECKED, COMMON_ZERO_VALUE)
    End Function

    'get MultiUserDSNChecked or DSN (config.ini)
    Friend Function jnINI_GetMultiUserDSN() As String
        If gbIsFreeEdition = True Then
            jnINI_GetMultiUserDSN = ""
            Exit Function
        End If
        jnINI_GetMultiUserDSN = GetIniString(strMultiUserConfigFileLocation, sSECTION_APPLICATION, sVAR_MULTIUSER_DSN, COMMON_ZERO_VALUE)
    End Function

    'get MultiUserDatabaseChecked (config.ini)
    Friend Function jnINI_GetMultiUserDatabaseChecked() As String
        If gbIsFreeEdition = True Then
            jnINI_GetMultiUserDatabaseChecked = ""
            Exit Function
        End If
        jnINI_GetMultiUserDatabaseChecked = GetIniString(strMultiUserConfigFileLocation, sSECTION_APPLICATION, sVAR_MULTIUSER_DATABASE_CHECKED, COMMON_ZERO_VALUE)
    End Function

    'get jnINI_GetMultiUserDatabase (config.ini)
    Friend Function jnINI_GetMultiUserDatabase() As String
        If gbIsFreeEdition = True Then
            jnINI_GetMultiUserDatabase = ""
            Exit Function
        End If
        jnINI_GetMultiUserDatabase = GetIniString(strMultiUserConfigFileLocation, sSECTION_APPLICATION, sVAR_MULTIUSER_DATABASE, COMMON_ZERO_VALUE)
    End Function

    'get Multi User LastPath (config.ini)
    Friend Function jnINI_GetMultiUserLastPath() As String
        If gbIsFreeEdition = True Then
            'Hide LastPath in Free edition.
            jnINI_GetMultiUserLastPath = ""
            Exit Function
        End If
        jnINI_GetMultiUserLastPath = GetIniString(strMultiUserConfigFileLocation, sSECTION_APPLICATION, sVAR_MULTIUSER_LASTPATH, COMMON_ZERO_VALUE)
    End Function

    'get Multi User LastHighPath (config.ini)
    Friend Function jnINI_GetMultiUserHighPath() As String
        If gbIsFreeEdition = True Then
            'Hide LastHighPath in Free edition.
            jnINI_GetMultiUserHighPath = ""
            Exit Function
        End If
        jnINI_GetMultiUserHighPath = GetIniString(strMultiUserConfigFileLocation, sSECTION_APPLICATION, sVAR_MULTIUSER_LASTHIGHPATH, COMMON_ZERO_VALUE)
    End Function

    'get Multi User DefaultPath (config.ini)
    Friend Function jnINI_GetMultiUserDefaultPath() As String
        If gbIsFreeEdition = True Then
            'Hide DefaultPath in Free edition.
            jnINI_GetMultiUserDefaultPath = ""
            Exit Function
        End If
        jnINI_GetMultiUserDefaultPath = GetIniString(strMultiUserConfigFileLocation, sSECTION_APPLICATION, sVAR_MULTIUSER_DEFAULTPATH, COMMON_ZERO_VALUE)
    End Function

    'set NoSecurityChecked (config.ini)
    Friend Sub jnINI_SetMultiUserNoSecurityChecked(ByVal strValue As String)
        ' Setters do nothing in the free edition, so its per-user file is never written by this
        ' module.
        If gbIsFreeEdition = True Then Exit Sub
        Call SetIniValue(strMultiUserConfigFileLocation, sSECTION_APPLICATION, sVAR_CONFIG_ACCESS_TO_ALL_ID, strValue)

    End Sub

    'set ID (config.ini)
    Friend Sub jnINI_SetMultiUserID(ByVal strID As String)
        ';added mEncrypt                                    28apr2020
        If gbIsFreeEdition = True Then Exit Sub
        ' The ID is saved encrypted, and jnINI_GetMultiUserID decrypts it with the same second
        ' argument. Both must change together.
        Call SetIniValue(strMultiUserConfigFileLocation, sSECTION_APPLICATION, sVAR_CONFIG_ID, mEncrypt(strID, ""))
    End Sub

    'set password in config.ini file
    Friend Sub jnINI_SetMultiUserPassword(ByVal strPassword As String)
        ';added mEncrypt                                    28apr2020
        If gbIsFreeEdition = True Then Exit Sub
        ' The password is also stored encrypted, to match jnINI_GetMultiUserPassword.
        Call SetIniValue(strMultiUserConfigFileLocation, sSECTION_APPLICATION, sVAR_CONFIG_PASSWORD, mEncrypt(strPassword, ""))

    End Sub

    'set Multi User DSNChecked (config.ini)
    Friend Sub jnINI_SetMultiUserDSNChecked(ByVal strDSNChecked As String)
        If gbIsFreeEdition = True Then Exit Sub
        Call SetIniValue(strMultiUserConfigFileLocation, sSECTION_APPLICATION, sVAR_MULTIUSER_DSN_CHECKED, strDSNChecked)

    End Sub

    'set Multi User DSN (config.ini)
    Friend Sub jnINI_SetMultiUserDSN(ByVal strDSN As String)
        If gbIsFreeEdition = True Then Exit Sub
        Call SetIniValue(strMultiUserConfigFileLocation, sSECTION_APPLICATION, sVAR_MULTIUSER_DSN, strDSN)
    End Sub

    'set MultiUserDatabaseChecked (config.ini)
    Friend Sub jnINI_SetMultiUserDatabaseChecked(ByVal strDatabaseChecked As String)
        If gbIsFreeEdition = True Then Exit Sub
        Call SetIniValue(strMultiUserConfigFileLocation, sSECTION_APPLICATION, sVAR_MULTIUSER_DATABASE_CHECKED, strDatabaseChecked)
    End Sub

    'set Multi User Database (config.ini)
    Friend Sub jnINI_SetMultiUserDatabase(ByVal strDatabase As String)
        If gbIsFreeEdition = True Then Exit Sub
        Call SetIniValue(strMultiUserConfigFileLocation, sSECTION_APPLICATION, sVAR_MULTIUSER_DATABASE, strDatabase)
    End Sub

End Module
