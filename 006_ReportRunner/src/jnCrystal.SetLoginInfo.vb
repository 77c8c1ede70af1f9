' Logs a Crystal report on to its data sources, one table at a time. For each table it reads the
' table's database driver name and stored connection properties, then replaces the credentials
' according to intLoginType and strFromWhat. The sources are the job form, the batch DataRow, the
' module's pCrystal values or saved settings. It then calls the logon helper for that driver
' (jnLoginSQL, jnLoginOLEDB, jnLoginAccessMDB, jnLoginExcelXLS or jnLoginADONetXML). Module state
' is shared with other code: strjnLoginMessages, bDSNNotFound, pbCrystalCommandTableLocated,
' My.Application.gArrayListDSNLookUp and ReportRunner.bSchedulerDataGenerated. The loop stops at
' the first failed logon or unresolved DSN and leaves the reason in strRunCrystalReportMessage.
Option Strict Off
Option Explicit On
Imports CrystalDecisions.CrystalReports.Engine
Imports Report_Runner.ComponentRegistry
Imports Singletons

Partial Module jnCrystal

    ''' <summary>
    ''' Returns bReturnValue, which starts from a setting and is overwritten only on a failure path
    ''' just before the loop exits. intTableCounter_ByRef is ByRef, so the running table count goes
    ''' back to the caller and continues from whatever value it came in with; the batch path uses
    ''' that count to pick per-table columns. strRunCrystalReportMessage is cleared on entry and set
    ''' only when the loop stops early. cryRpt_ByRef is refreshed and its tables' logons are changed
    ''' in place.
    ''' </summary>
    Private Function jnSetLoginInfo(ByRef cryRpt_ByRef As CrystalDecisions.CrystalReports.Engine.ReportDocument, ByVal intLoginType As Integer, ByVal strFromWhat As String, ByRef strRunCrystalReportMessage As String, ByRef intTableCounter_ByRef As Integer, ByVal drBatchRecord As DataRow) As Boolean

        ' strjnLoginMessages is module-level and rebuilt on every call, so messages from an
        ' earlier report do not carry over into this one.
        strjnLoginMessages = ""
        ' A DSN miss from an earlier call sets bDSNNotFound. The cached DSN lookup list is then
        ' dropped so the next check below consults it afresh, and the flag is reset from settings.
        If bDSNNotFound Then
            My.Application.gArrayListDSNLookUp.Clear()
            bDSNNotFound = SettingsReader.GetFlag(136252) <> 0
        End If
        ' The report document is refreshed before any table logon is applied below.
        cryRpt_ByRef.Refresh()

        Dim bReturnValue As Boolean
        Dim CrystalDataNewID As String
        Dim CrystalDataNewPassword As String
        Dim CrystalCRXUserID As String
        Dim CrystalCRXPassword As String
        Dim CrystalCRXDSN As String
        Dim CrystalCRXDatabase As String
        Dim bXMLType As Boolean
        Dim cryRptTables1 As CrystalDecisions.CrystalReports.Engine.Tables
        Dim cryRptTable1 As CrystalDecisions.CrystalReports.Engine.Table
        Dim strDatabaseDllName As String
        Dim strTableCount As String
        Dim intTableIndex As Integer
        Dim strDllType As String
        Dim strDsnCheck As String

        ' Only writes a log line naming the login mode; the same intLoginType value drives the
        ' credential Select Case inside the loop.
        Select Case intLoginType
            Case 0
                ReportRunner.jnJNRRLogFileUpdate(ResourceStrings.GetString(552611))
            Case 1
                ReportRunner.jnJNRRLogFileUpdate(ResourceStrings.GetString(552668))
            Case 2
                ReportRunner.jnJNRRLogFileUpdate(ResourceStrings.GetString(552737))
            Case 3
                ReportRunner.jnJNRRLogFileUpdate(ResourceStrings.GetString(552818))
            Case Else
                ReportRunner.jnJNRRLogFileUpdate(ResourceStrings.GetString(552897))
        End Select

        ' This initial value is what the caller receives if every table logs on without hitting a
        ' failure path.
        bReturnValue = SettingsReader.GetFlag(136256) <> 0
        CrystalDataNewID = ""
        CrystalDataNewPassword = ""
        strRunCrystalReportMessage = ""

        ' Saved-settings credentials are loaded only when intLoginType equals the configured
        ' value. The password comes through the decrypting getter. These two values are used only
        ' by Case 2 further down.
        If intLoginType = SettingsReader.GetFlag(136260) Then
            CrystalDataNewID = ReportRunner.jnGetJNRRSetting(ResourceStrings.GetString(7014), ResourceStrings.GetString(500486))
            CrystalDataNewPassword = ReportRunner.jnGetJNRRSettingDECRYPTED(ResourceStrings.GetString(7014), ResourceStrings.GetString(500511))
        End If

        CrystalCRXUserID = ""
        CrystalCRXPassword = ""
        CrystalCRXDSN = ""
        CrystalCRXDatabase = ""
        ' bXMLType and strDatabaseDllName get starting values here. Both are reassigned for each
        ' table inside the loop, so these values matter only if the report has no tables.
        bXMLType = (SettingsReader.GetFlag(136264) And &HFF) <> 0
        strDatabaseDllName = ResourceStrings.GetString(573)

        cryRptTables1 = cryRpt_ByRef.Database.Tables
        Dim intTableCount As Integer = cryRptTables1.Count
        strTableCount = CStr(intTableCount)
        ReportRunner.jnJNRRLogFileUpdate(ResourceStrings.GetString(552936) & strTableCount)
        ' intTableIndex is local to this call and only appears in the per-table log line.
        ' intTableCounter_ByRef, by contrast, persists across calls.
        intTableIndex = SettingsReader.GetFlag(136268)

        For Each cryRptTable1 In cryRptTables1
            intTableIndex += SettingsReader.GetFlag(136272)
            ' The progress form is repainted and pending window messages are pumped for each
            ' table, so the UI stays responsive while slow logons run. Other UI handlers can
            ' therefore run in the middle of this loop.
            My.Forms.frmProgress.Refresh()
            My.Application.DoEvents()

            ' All four credential fields and bXMLType are reset at the start of each table, so
            ' nothing from the previous table leaks into this one.
            CrystalCRXUserID = ""
            CrystalCRXPassword = ""
            CrystalCRXDSN = ""
            CrystalCRXDatabase = ""
            bXMLType = (SettingsReader.GetFlag(136276) And &HFF) <> 0
            ' Advanced once per table, before any credential lookup, so the batch columns chosen
            ' in Case 3 already use this table's number.
            intTableCounter_ByRef = intTableCounter_ByRef + SettingsReader.GetFlag(136280)

            ' Reads a per-table property from the report, keyed by the table's Location. Its value
            ' selects which driver branch below fills the credentials and which logon helper is
            ' called.
            strDatabaseDllName = jnCrystal.jnDatabaseGetTableProperty(cryRpt_ByRef, cryRptTable1.Location, ResourceStrings.GetString(443949))
            ReportRunner.jnJNRRLogFileUpdate(ResourceStrings.GetString(552963))

            ' Builds the log line from an array whose size and slot positions come from settings,
            ' then joins the parts with PartsJoiner.ConcatAll.
            Dim strTableMessage As String() = New String(SettingsReader.GetFlag(136284) - 1) {}
            strTableMessage(SettingsReader.GetFlag(136288)) = ResourceStrings.GetString(553018)
            strTableMessage(SettingsReader.GetFlag(136292)) = cryRptTable1.Location
            strTableMessage(SettingsReader.GetFlag(136296)) = ResourceStrings.GetString(553031)
            strTableMessage(SettingsReader.GetFlag(136300)) = CStr(intTableIndex)
            strTableMessage(SettingsReader.GetFlag(136304)) = ResourceStrings.GetString(112649)
            strTableMessage(SettingsReader.GetFlag(136308)) = strTableCount
            strTableMessage(SettingsReader.GetFlag(136312)) = ResourceStrings.GetString(26850)
            ReportRunner.jnJNRRLogFileUpdate(PartsJoiner.ConcatAll(strTableMessage))

            ' Both sides are lowercased first, so the match ignores case whatever compare mode the
            ' setting selects. A match only sets the module-level pbCrystalCommandTableLocated
            ' flag and logs it; the table is still logged on normally.
            If CompilerServices.Operators.CompareString(LCase(cryRptTable1.Location), LCase(ResourceStrings.GetString(553040)), SettingsReader.GetFlag(136316) <> 0) = 0 Then
                pbCrystalCommandTableLocated = SettingsReader.GetFlag(136320) <> 0
                ReportRunner.jnJNRRLogFileUpdate(ResourceStrings.GetString(553055))
            End If

            ReportRunner.jnJNRRLogFileUpdate(ResourceStrings.GetString(553114) & strDatabaseDllName)

            ' strDllType is recomputed from strDatabaseDllName each time it is needed, and always
            ' gives the same value within one table because strDatabaseDllName does not change
            ' after this point.
            strDllType = LCase(Trim(strDatabaseDllName))
            ' The first driver type reads DSN, database, user and password from the table.
            ' bXMLType is then set by whether the DSN equals a fixed resource value, and that flag
            ' later decides which DSN-check message is logged.
            If CompilerServices.Operators.CompareString(strDllType, LCase(Trim(ResourceStrings.GetString(444221))), SettingsReader.GetFlag(136324) <> 0) = 0 Then
                CrystalCRXDSN = jnCrystal.jnDatabaseGetTableProperty(cryRpt_ByRef, cryRptTable1.Location, ResourceStrings.GetString(444242))
                CrystalCRXDatabase = jnCrystal.jnDatabaseGetTableProperty(cryRpt_ByRef, cryRptTable1.Location, ResourceStrings.GetString(444259))
                CrystalCRXUserID = jnCrystal.jnDatabaseGetTableProperty(cryRpt_ByRef, cryRptTable1.Location, ResourceStrings.GetString(444280))
                CrystalCRXPassword = jnCrystal.jnDatabaseGetTableProperty(cryRpt_ByRef, cryRptTable1.Location, ResourceStrings.GetString(444289))
                If CompilerServices.Operators.CompareString(LCase(CrystalCRXDSN), LCase(ResourceStrings.GetString(553165)), False) = 0 Then
                    bXMLType = (SettingsReader.GetFlag(136328) And &HFF) <> 0
                Else
                    bXMLType = (SettingsReader.GetFlag(136332) And &HFF) <> 0
                End If
            ElseIf CompilerServices.Operators.CompareString(strDllType, LCase(Trim(ResourceStrings.GetString(444310))), SettingsReader.GetFlag(136336) <> 0) = 0 Then
                CrystalCRXDSN = jnCrystal.jnDatabaseGetTableProperty(cryRpt_ByRef, cryRptTable1.Location, ResourceStrings.GetString(444242))
                CrystalCRXDatabase = jnCrystal.jnDatabaseGetTableProperty(cryRpt_ByRef, cryRptTable1.Location, ResourceStrings.GetString(444259))
                CrystalCRXUserID = jnCrystal.jnDatabaseGetTableProperty(cryRpt_ByRef, cryRptTable1.Location, ResourceStrings.GetString(444280))
                CrystalCRXPassword = jnCrystal.jnDatabaseGetTableProperty(cryRpt_ByRef, cryRptTable1.Location, ResourceStrings.GetString(444289))
                ' Only for this second driver type and login mode 0: if setting 553174 in section
                ' 6725 does not equal resource 4016, the table's stored user and password are
                ' replaced with resource 573 values.
                If intLoginType = 0 Then
                    If CompilerServices.Operators.CompareString(ReportRunner.jnGetJNRRSetting(ResourceStrings.GetString(6725), ResourceStrings.GetString(553174)), ResourceStrings.GetString(4016), SettingsReader.GetFlag(136340) <> 0) = 0 Then
                        ReportRunner.jnJNRRLogFileUpdate(ResourceStrings.GetString(553231))
                    Else
                        ReportRunner.jnJNRRLogFileUpdate(ResourceStrings.GetString(553369))
                        CrystalCRXUserID = ResourceStrings.GetString(573)
                        CrystalCRXPassword = ResourceStrings.GetString(573)
                    End If
                End If
                ' Logs a connection attribute read through ConnectionLogonProperties. Any
                ' exception is swallowed, so a failure while logging cannot stop the logon.
                Try
                    ReportRunner.jnJNRRLogFileUpdate(ResourceStrings.GetString(553629) & Convert.ToString(ConnectionLogonProperties.GetAttribute(cryRptTable1.LogOnInfo.ConnectionInfo, ResourceStrings.GetString(553648))))
                Catch ex As Exception
                End Try
            ElseIf CompilerServices.Operators.CompareString(strDllType, LCase(Trim(ResourceStrings.GetString(444335))), SettingsReader.GetFlag(136344) <> 0) = 0 Then
                CrystalCRXDSN = jnCrystal.jnDatabaseGetTableProperty(cryRpt_ByRef, cryRptTable1.Location, ResourceStrings.GetString(444346))
                CrystalCRXDatabase = ""
                CrystalCRXUserID = jnCrystal.jnDatabaseGetTableProperty(cryRpt_ByRef, cryRptTable1.Location, ResourceStrings.GetString(444280))
                CrystalCRXPassword = jnCrystal.jnDatabaseGetTableProperty(cryRpt_ByRef, cryRptTable1.Location, ResourceStrings.GetString(444289))
            ElseIf CompilerServices.Operators.CompareString(strDllType, LCase(Trim(ResourceStrings.GetString(444367))), SettingsReader.GetFlag(136348) <> 0) = 0 Then
                CrystalCRXDSN = jnCrystal.jnDatabaseGetTableProperty(cryRpt_ByRef, cryRptTable1.Location, ResourceStrings.GetString(444346))
                CrystalCRXDatabase = ""
                CrystalCRXUserID = jnCrystal.jnDatabaseGetTableProperty(cryRpt_ByRef, cryRptTable1.Location, ResourceStrings.GetString(444280))
                CrystalCRXPassword = jnCrystal.jnDatabaseGetTableProperty(cryRpt_ByRef, cryRptTable1.Location, ResourceStrings.GetString(444289))
                ' For the fourth driver type only, a blank stored user id becomes resource 553665.
                ' The same value is forced again later when that type's ID/password switch is on.
                If CompilerServices.Operators.CompareString(CrystalCRXUserID, "", SettingsReader.GetFlag(136352) <> 0) = 0 Then
                    CrystalCRXUserID = ResourceStrings.GetString(553665)
                End If
            ElseIf CompilerServices.Operators.CompareString(strDllType, LCase(Trim(ResourceStrings.GetString(444404))), SettingsReader.GetFlag(136356) <> 0) = 0 Then
                CrystalCRXDSN = jnCrystal.jnDatabaseGetTableProperty(cryRpt_ByRef, cryRptTable1.Location, ResourceStrings.GetString(444431))
                CrystalCRXDatabase = ""
                CrystalCRXUserID = jnCrystal.jnDatabaseGetTableProperty(cryRpt_ByRef, cryRptTable1.Location, ResourceStrings.GetString(444280))
                CrystalCRXPassword = jnCrystal.jnDatabaseGetTableProperty(cryRpt_ByRef, cryRptTable1.Location, ResourceStrings.GetString(444289))
            ElseIf CompilerServices.Operators.CompareString(strDllType, LCase(Trim(ResourceStrings.GetString(444458))), SettingsReader.GetFlag(136360) <> 0) = 0 Then
                CrystalCRXDSN = jnCrystal.jnDatabaseGetTableProperty(cryRpt_ByRef, cryRptTable1.Location, ResourceStrings.GetString(444346))
                CrystalCRXDatabase = jnCrystal.jnDatabaseGetTableProperty(cryRpt_ByRef, cryRptTable1.Location, ResourceStrings.GetString(444259))
                CrystalCRXUserID = jnCrystal.jnDatabaseGetTableProperty(cryRpt_ByRef, cryRptTable1.Location, ResourceStrings.GetString(444280))
                CrystalCRXPassword = jnCrystal.jnDatabaseGetTableProperty(cryRpt_ByRef, cryRptTable1.Location, ResourceStrings.GetString(444289))
            Else
                CrystalCRXDSN = jnCrystal.jnDatabaseGetTableProperty(cryRpt_ByRef, cryRptTable1.Location, ResourceStrings.GetString(444242))
                CrystalCRXDatabase = jnCrystal.jnDatabaseGetTableProperty(cryRpt_ByRef, cryRptTable1.Location, ResourceStrings.GetString(444259))
                CrystalCRXUserID = jnCrystal.jnDatabaseGetTableProperty(cryRpt_ByRef, cryRptTable1.Location, ResourceStrings.GetString(444280))
                CrystalCRXPassword = jnCrystal.jnDatabaseGetTableProperty(cryRpt_ByRef, cryRptTable1.Location, ResourceStrings.GetString(444289))
            End If

            ' When the driver-specific properties gave no DSN or database, the values already in
            ' the table's Crystal ConnectionInfo are used instead.
            If CompilerServices.Operators.CompareString(CrystalCRXDSN, "", SettingsReader.GetFlag(136364) <> 0) = 0 Then
                CrystalCRXDSN = cryRptTable1.LogOnInfo.ConnectionInfo.ServerName
            End If
            If CompilerServices.Operators.CompareString(CrystalCRXDatabase, "", SettingsReader.GetFlag(136368) <> 0) = 0 Then
                CrystalCRXDatabase = cryRptTable1.LogOnInfo.ConnectionInfo.DatabaseName
            End If
            ReportRunner.jnJNRRLogFileUpdate(ResourceStrings.GetString(112195))

            ' Overrides the credentials gathered so far. Case 0 leaves them as found on the table.
            ' Case 2 uses the saved-settings pair loaded before the loop. Cases 1 and 3 choose a
            ' source by comparing strFromWhat, trimmed and lowercased, against three fixed
            ' resource values.
            Select Case intLoginType
                Case 3
                    If CompilerServices.Operators.CompareString(LCase(Trim(strFromWhat)), LCase(Trim(ResourceStrings.GetString(417992))), SettingsReader.GetFlag(136372) <> 0) = 0 Then
                        ' The job-form overrides receive all four credential fields and the table
                        ' counter, so they can change any of them for this table.
                        JobLogonOverrides.ApplyOverrides(My.Forms.frmJob, CrystalCRXUserID, CrystalCRXPassword, CrystalCRXDSN, CrystalCRXDatabase, intTableCounter_ByRef)
                    End If
                    If CompilerServices.Operators.CompareString(LCase(Trim(strFromWhat)), LCase(Trim(ResourceStrings.GetString(543718))), SettingsReader.GetFlag(136376) <> 0) = 0 Then
                        ' Batch rows hold a column set per table, named by a resource prefix plus
                        ' the counter. For example, with intTableCounter_ByRef at 2, each prefix
                        ' is followed by "2". User id and password go through
                        ' ConnectionStringFormatter.Format; DSN and database are used as read.
                        CrystalCRXUserID = ConnectionStringFormatter.Format(Convert.ToString(drBatchRecord(ResourceStrings.GetString(444143) & CStr(intTableCounter_ByRef))), "")
                        CrystalCRXPassword = ConnectionStringFormatter.Format(Convert.ToString(drBatchRecord(ResourceStrings.GetString(444176) & CStr(intTableCounter_ByRef))), "")
                        CrystalCRXDSN = Convert.ToString(drBatchRecord(ResourceStrings.GetString(444063) & CStr(intTableCounter_ByRef)))
                        CrystalCRXDatabase = Convert.ToString(drBatchRecord(ResourceStrings.GetString(444098) & CStr(intTableCounter_ByRef)))
                    End If
                    ' Applies the module-level pCrystal credentials only when pCrystalSetLogon is
                    ' set. DSN and database are replaced only when their own override flags are
                    ' also set, and each replacement is logged.
                    If CompilerServices.Operators.CompareString(LCase(Trim(strFromWhat)), LCase(Trim(ResourceStrings.GetString(543769))), SettingsReader.GetFlag(136380) <> 0) = 0 AndAlso pCrystalSetLogon Then
                        CrystalCRXUserID = pCrystalID
                        CrystalCRXPassword = pCrystalPassword
                        If pCrystalOverrideDSN Then
                            CrystalCRXDSN = pCrystalDSN
                            ReportRunner.jnJNRRLogFileUpdate(ResourceStrings.GetString(553676) & CrystalCRXDSN)
                        End If
                        If pCrystalOverrideDatabase Then
                            CrystalCRXDatabase = pCrystalDatabase
                            ReportRunner.jnJNRRLogFileUpdate(ResourceStrings.GetString(553709) & CrystalCRXDatabase)
                        End If
                    End If
                Case 2
                    CrystalCRXUserID = CrystalDataNewID
                    CrystalCRXPassword = CrystalDataNewPassword
                Case 1
                    ' Mode 1 reads user id and password from text boxes reached through the job
                    ' window, passes each through DriftwoodSlot.GetLocation and trims it. DSN and
                    ' database keep the table's values.
                    If CompilerServices.Operators.CompareString(LCase(Trim(strFromWhat)), LCase(Trim(ResourceStrings.GetString(417992))), SettingsReader.GetFlag(136384) <> 0) = 0 Then
                        CrystalCRXUserID = Trim(DriftwoodSlot.GetLocation(LogonBoxTextReader.GetText(JobUserIdBox.GetUserId(JobWindowAccessor.GetJobWindow(InstanceHolder00315.GetTemplateListBox())))))
                        CrystalCRXPassword = Trim(DriftwoodSlot.GetLocation(LogonBoxTextReader.GetText(BatchJobPasswordBox.GetPassword(JobWindowAccessor.GetJobWindow(InstanceHolder00315.GetTemplateListBox())))))
                    End If
                    ' Unlike Case 3, mode 1 reads one fixed user column and one password column
                    ' from the batch row, with no per-table suffix, so every table gets the same
                    ' pair.
                    If CompilerServices.Operators.CompareString(LCase(Trim(strFromWhat)), LCase(Trim(ResourceStrings.GetString(543718))), SettingsReader.GetFlag(136388) <> 0) = 0 Then
                        CrystalCRXUserID = ConnectionStringFormatter.Format(Convert.ToString(drBatchRecord(ResourceStrings.GetString(456236))), "")
                        CrystalCRXPassword = ConnectionStringFormatter.Format(Convert.ToString(drBatchRecord(ResourceStrings.GetString(444289))), "")
                    End If
                    If CompilerServices.Operators.CompareString(LCase(Trim(strFromWhat)), LCase(Trim(ResourceStrings.GetString(543769))), SettingsReader.GetFlag(136392) <> 0) = 0 AndAlso pCrystalSetLogon Then
                        CrystalCRXUserID = pCrystalID
                        CrystalCRXPassword = pCrystalPassword
                        If pCrystalOverrideDSN Then
                            CrystalCRXDSN = pCrystalDSN
                            ReportRunner.jnJNRRLogFileUpdate(ResourceStrings.GetString(553676) & CrystalCRXDSN)
                        End If
                        If pCrystalOverrideDatabase Then
                            CrystalCRXDatabase = pCrystalDatabase
                            ReportRunner.jnJNRRLogFileUpdate(ResourceStrings.GetString(553709) & CrystalCRXDatabase)
                        End If
                    End If
                Case 0
            End Select

            ' A blank user id replaces both user id and password with resource 573, discarding any
            ' password that was found without a user.
            If CompilerServices.Operators.CompareString(CrystalCRXUserID, "", SettingsReader.GetFlag(136396) <> 0) = 0 Then
                CrystalCRXUserID = ResourceStrings.GetString(573)
                CrystalCRXPassword = ResourceStrings.GetString(573)
            End If

            strDllType = LCase(Trim(strDatabaseDllName))
            ' The nested tests reach the inner chain only for drivers that are neither the first
            ' nor the second type. Each of the next three types can then have its credentials
            ' blanked by its own application-wide switch.
            If CompilerServices.Operators.CompareString(strDllType, LCase(Trim(ResourceStrings.GetString(444221))), SettingsReader.GetFlag(136400) <> 0) <> 0 Then
                If CompilerServices.Operators.CompareString(strDllType, LCase(Trim(ResourceStrings.GetString(444310))), SettingsReader.GetFlag(136404) <> 0) <> 0 Then
                    If CompilerServices.Operators.CompareString(strDllType, LCase(Trim(ResourceStrings.GetString(444335))), SettingsReader.GetFlag(136408) <> 0) = 0 Then
                        ' The masks with &HFFFFFFFFL widen both sides to Long, so the greater-than
                        ' compares unsigned 32-bit values; for example, an intLoginType of -1
                        ' becomes 4294967295. The two Boolean tests are joined with And, so both
                        ' are always evaluated.
                        If My.Application.gDisableIDAndPasswordsForXBaseConnections AndAlso (If(intLoginType = SettingsReader.GetFlag(136412), 1, 0) = SettingsReader.GetFlag(136416) And (intLoginType And &HFFFFFFFFL) > (SettingsReader.GetFlag(136420) And &HFFFFFFFFL)) Then
                            CrystalCRXUserID = ""
                            CrystalCRXPassword = ""
                        End If
                    ElseIf CompilerServices.Operators.CompareString(strDllType, LCase(Trim(ResourceStrings.GetString(444367))), SettingsReader.GetFlag(136424) <> 0) = 0 Then
                        ' For the Access/Excel-style type, the switch keeps a fixed user id (the
                        ' same resource 553665 used as the default at the fourth branch) and
                        ' clears only the password.
                        If My.Application.gDisableIDAndPasswordsForAccessExcelConnections AndAlso (If(intLoginType = SettingsReader.GetFlag(136428), 1, 0) = SettingsReader.GetFlag(136432) And (intLoginType And &HFFFFFFFFL) > (SettingsReader.GetFlag(136436) And &HFFFFFFFFL)) Then
                            CrystalCRXUserID = ResourceStrings.GetString(553665)
                            CrystalCRXPassword = ""
                        End If
                    ElseIf CompilerServices.Operators.CompareString(strDllType, LCase(Trim(ResourceStrings.GetString(444404))), SettingsReader.GetFlag(136440) <> 0) = 0 Then
                        If My.Application.gDisableIDAndPasswordsForXMLConnections AndAlso (If(intLoginType = SettingsReader.GetFlag(136444), 1, 0) = SettingsReader.GetFlag(136448) And (intLoginType And &HFFFFFFFFL) > (SettingsReader.GetFlag(136452) And &HFFFFFFFFL)) Then
                            CrystalCRXUserID = ""
                            CrystalCRXPassword = ""
                        End If
                    End If
                End If
            End If

            ' Any password, DSN or database still blank at this point is replaced with resource
            ' 573, so the logon helpers and logs below receive that value rather than a blank.
            If CompilerServices.Operators.CompareString(CrystalCRXPassword, "", SettingsReader.GetFlag(136460) <> 0) = 0 Then
                CrystalCRXPassword = ResourceStrings.GetString(573)
            End If
            If CompilerServices.Operators.CompareString(CrystalCRXDSN, "", SettingsReader.GetFlag(136464) <> 0) = 0 Then
                CrystalCRXDSN = ResourceStrings.GetString(573)
            End If
            If CompilerServices.Operators.CompareString(CrystalCRXDatabase, "", SettingsReader.GetFlag(136468) <> 0) = 0 Then
                CrystalCRXDatabase = ResourceStrings.GetString(573)
            End If

            ReportRunner.jnJNRRLogFileUpdate(ResourceStrings.GetString(553752))
            ' Picks which of three log forms to write by comparing user and password to two fixed
            ' resource pairs. In the third form the user id is logged as is.
            If CompilerServices.Operators.CompareString(CrystalCRXUserID, ResourceStrings.GetString(573), SettingsReader.GetFlag(136472) <> 0) = SettingsReader.GetFlag(136476) And CompilerServices.Operators.CompareString(CrystalCRXPassword, ResourceStrings.GetString(573), SettingsReader.GetFlag(136480) <> 0) = SettingsReader.GetFlag(136484) Then
                ReportRunner.jnJNRRLogFileUpdate(ResourceStrings.GetString(553775))
                ReportRunner.jnJNRRLogFileUpdate(ResourceStrings.GetString(553858))
            ElseIf CompilerServices.Operators.CompareString(CrystalCRXUserID, ResourceStrings.GetString(161943), SettingsReader.GetFlag(136488) <> 0) = SettingsReader.GetFlag(136492) And CompilerServices.Operators.CompareString(CrystalCRXPassword, ResourceStrings.GetString(161943), SettingsReader.GetFlag(136496) <> 0) = SettingsReader.GetFlag(136500) Then
                ReportRunner.jnJNRRLogFileUpdate(ResourceStrings.GetString(553953))
                ReportRunner.jnJNRRLogFileUpdate(ResourceStrings.GetString(554032))
            Else
                ReportRunner.jnJNRRLogFileUpdate(ResourceStrings.GetString(554123) & CrystalCRXUserID)
                ' The password itself is never written to the log. When setting 38571 in section
                ' 6725 matches resource 38604, only its length is shown; for example, an
                ' 8-character password is logged as "********".
                If CompilerServices.Operators.CompareString(LCase(ReportRunner.jnGetJNRRSetting(ResourceStrings.GetString(6725), ResourceStrings.GetString(38571))), LCase(ResourceStrings.GetString(38604)), SettingsReader.GetFlag(136504) <> 0) = 0 Then
                    ReportRunner.jnJNRRLogFileUpdate(ResourceStrings.GetString(554152) & New String("*"c, Len(CrystalCRXPassword)))
                Else
                    ReportRunner.jnJNRRLogFileUpdate(ResourceStrings.GetString(554193))
                End If
            End If

            ReportRunner.jnJNRRLogFileUpdate(ResourceStrings.GetString(554250) & CrystalCRXDSN)
            Try
                ' These two comparisons are case-sensitive. When the DSN equals either fixed
                ' value, the same text is checked as a file or folder path. A missing path is
                ' added to strjnLoginMessages but does not stop the loop or change the return
                ' value.
                If (CompilerServices.Operators.CompareString(CrystalCRXDSN, ResourceStrings.GetString(25777), False) = 0) Or (CompilerServices.Operators.CompareString(CrystalCRXDSN, ResourceStrings.GetString(11536), False) = 0) Then
                    If IO.File.Exists(CrystalCRXDSN) Or IO.Directory.Exists(CrystalCRXDSN) Then
                        ReportRunner.jnJNRRLogFileUpdate(ResourceStrings.GetString(554305) & CrystalCRXDSN)
                    Else
                        ReportRunner.jnJNRRLogFileUpdate(ResourceStrings.GetString(554342) & CrystalCRXDSN)
                        strjnLoginMessages = strjnLoginMessages & ResourceStrings.GetString(554411) & CrystalCRXDSN
                    End If
                ElseIf CompilerServices.Operators.CompareString(LCase(Trim(strDatabaseDllName)), LCase(Trim(ResourceStrings.GetString(444221))), SettingsReader.GetFlag(136508) <> 0) = 0 Then
                    If My.Application.gArrayListDSNLookUp.Contains(LCase(CrystalCRXDSN)) Then
                        ReportRunner.jnJNRRLogFileUpdate(ResourceStrings.GetString(554488))
                    Else
                        Try
                            strDsnCheck = Trim(LCase(CrystalCRXDSN))
                            ' Blank DSNs, the resource 573 value and two other fixed values are
                            ' logged and accepted. An XML-type table logs its own message instead
                            ' of the process-bitness check below.
                            If CompilerServices.Operators.CompareString(strDsnCheck, "", SettingsReader.GetFlag(136512) <> 0) = 0 Then
                                ReportRunner.jnJNRRLogFileUpdate(ResourceStrings.GetString(554509))
                            ElseIf CompilerServices.Operators.CompareString(strDsnCheck, LCase(ResourceStrings.GetString(573)), SettingsReader.GetFlag(136516) <> 0) = 0 Then
                                ReportRunner.jnJNRRLogFileUpdate(ResourceStrings.GetString(554671))
                            ElseIf CompilerServices.Operators.CompareString(strDsnCheck, LCase(ResourceStrings.GetString(554833)), SettingsReader.GetFlag(136520) <> 0) = 0 Then
                                ReportRunner.jnJNRRLogFileUpdate(ResourceStrings.GetString(554860))
                            ElseIf CompilerServices.Operators.CompareString(strDsnCheck, LCase(ResourceStrings.GetString(555030)), SettingsReader.GetFlag(136524) <> 0) = 0 Then
                                ReportRunner.jnJNRRLogFileUpdate(ResourceStrings.GetString(555045))
                            ElseIf bXMLType Then
                                ReportRunner.jnJNRRLogFileUpdate(ResourceStrings.GetString(555203) & CrystalCRXDSN & ResourceStrings.GetString(555238))
                            Else
                                ' The log text is chosen by Environment.Is64BitProcess, so the
                                ' message can name the bitness the DSN must exist under.
                                If Environment.Is64BitProcess Then
                                    ReportRunner.jnJNRRLogFileUpdate(ResourceStrings.GetString(555372) & CrystalCRXDSN & ResourceStrings.GetString(555425))
                                Else
                                    ReportRunner.jnJNRRLogFileUpdate(ResourceStrings.GetString(555458) & CrystalCRXDSN & ResourceStrings.GetString(555511))
                                End If
                                ' Unless setting 555546 in section 6725 equals resource 4016, the
                                ' DSN is treated as not found. A bitness-specific reason is added
                                ' to strjnLoginMessages and strRunCrystalReportMessage, and
                                ' bDSNNotFound is set so the next call clears the DSN cache. The
                                ' return value comes from a setting, and no further tables are
                                ' processed.
                                If CompilerServices.Operators.CompareString(Trim(ReportRunner.jnGetJNRRSetting(ResourceStrings.GetString(6725), ResourceStrings.GetString(555546))), ResourceStrings.GetString(4016), SettingsReader.GetFlag(136528) <> 0) <> 0 Then
                                    If Environment.Is64BitProcess Then
                                        strjnLoginMessages = strjnLoginMessages & ResourceStrings.GetString(555577) & CrystalCRXDSN & ResourceStrings.GetString(555648)
                                    Else
                                        strjnLoginMessages = strjnLoginMessages & ResourceStrings.GetString(555790) & CrystalCRXDSN & ResourceStrings.GetString(555648)
                                    End If
                                    If Environment.Is64BitProcess Then
                                        strRunCrystalReportMessage = ResourceStrings.GetString(555861) & CrystalCRXDSN & ResourceStrings.GetString(555648)
                                    Else
                                        strRunCrystalReportMessage = ResourceStrings.GetString(555924) & CrystalCRXDSN & ResourceStrings.GetString(555648)
                                    End If
                                    bDSNNotFound = SettingsReader.GetFlag(136532) <> 0
                                    bReturnValue = SettingsReader.GetFlag(136536) <> 0
                                    Exit For
                                End If
                                ReportRunner.jnJNRRLogFileUpdate(ResourceStrings.GetString(555987))
                            End If
                        Catch ex As Exception
                            ReportRunner.jnJNRRLogFileUpdate(ResourceStrings.GetString(556100) & ex.Message)
                        End Try
                    End If
                End If
            Catch ex As Exception
                ReportRunner.jnJNRRLogFileUpdate(ResourceStrings.GetString(556318) & ex.Message)
            End Try

            ReportRunner.jnJNRRLogFileUpdate(ResourceStrings.GetString(556514) & CrystalCRXDatabase)

            strDllType = LCase(Trim(strDatabaseDllName))
            ' The first driver type logs on with jnLoginSQL and then continues to the next table,
            ' so it never reaches the generic call at the end. A false result or an exception puts
            ' the driver name, plus any exception text, in strRunCrystalReportMessage and ends the
            ' loop.
            If CompilerServices.Operators.CompareString(strDllType, LCase(Trim(ResourceStrings.GetString(444221))), SettingsReader.GetFlag(136540) <> 0) = 0 Then
                ReportRunner.jnJNRRLogFileUpdate(ResourceStrings.GetString(556555))
                Try
                    If Not jnCrystal.jnLoginSQL(cryRpt_ByRef, cryRptTable1.Location, CrystalCRXUserID, CrystalCRXPassword, CrystalCRXDSN, CrystalCRXDatabase) Then
                        strRunCrystalReportMessage = ResourceStrings.GetString(556588) & strDatabaseDllName & ResourceStrings.GetString(26850)
                        bReturnValue = SettingsReader.GetFlag(136544) <> 0
                        Exit For
                    End If
                    Continue For
                Catch ex As Exception
                    strRunCrystalReportMessage = ResourceStrings.GetString(556588) & strDatabaseDllName & ResourceStrings.GetString(556697) & ex.Message
                    bReturnValue = SettingsReader.GetFlag(136548) <> 0
                    Exit For
                End Try
            End If

            ' The second driver type follows the same pattern through jnLoginOLEDB: continue on
            ' success, record the reason and exit on failure or exception.
            If CompilerServices.Operators.CompareString(strDllType, LCase(Trim(ResourceStrings.GetString(444310))), SettingsReader.GetFlag(136552) <> 0) = 0 Then
                ReportRunner.jnJNRRLogFileUpdate(ResourceStrings.GetString(556724))
                Try
                    If Not jnCrystal.jnLoginOLEDB(cryRpt_ByRef, cryRptTable1.Location, CrystalCRXUserID, CrystalCRXPassword, CrystalCRXDSN, CrystalCRXDatabase) Then
                        strRunCrystalReportMessage = ResourceStrings.GetString(556588) & strDatabaseDllName & ResourceStrings.GetString(26850)
                        bReturnValue = SettingsReader.GetFlag(136556) <> 0
                        Exit For
                    End If
                    Continue For
                Catch ex As Exception
                    strRunCrystalReportMessage = ResourceStrings.GetString(556588) & strDatabaseDllName & ResourceStrings.GetString(556697) & ex.Message
                    bReturnValue = SettingsReader.GetFlag(136560) <> 0
                    Exit For
                End Try
            End If

            If CompilerServices.Operators.CompareString(strDllType, LCase(Trim(ResourceStrings.GetString(444367))), SettingsReader.GetFlag(136564) <> 0) = 0 Then
                ReportRunner.jnJNRRLogFileUpdate(ResourceStrings.GetString(556761))
                ReportRunner.jnJNRRLogFileUpdate(ResourceStrings.GetString(556810))
                Try
                    ' For three specific report file names, compared case-insensitively, the DSN
                    ' is redirected to a file under the application data folder. The data for it
                    ' is generated only once per run, guarded by
                    ' ReportRunner.bSchedulerDataGenerated, which the other two branches also
                    ' check.
                    If CompilerServices.Operators.CompareString(LCase(cryRpt_ByRef.FileName), LCase(ResourceStrings.GetString(556843)), False) = 0 Then
                        CrystalCRXDSN = My.Application.gAppDataFolder & ResourceStrings.GetString(556902)
                        If Not ReportRunner.bSchedulerDataGenerated Then
                            SchedulerDataGenerator.GenerateSchedulerData(SettingsReader.GetFlag(136568) <> 0)
                            ReportRunner.bSchedulerDataGenerated = SettingsReader.GetFlag(136572) <> 0
                        End If
                    ElseIf CompilerServices.Operators.CompareString(LCase(cryRpt_ByRef.FileName), LCase(ResourceStrings.GetString(556935)), False) = 0 Then
                        CrystalCRXDSN = My.Application.gAppDataFolder & ResourceStrings.GetString(556902)
                        If Not ReportRunner.bSchedulerDataGenerated Then
                            SchedulerDataGenerator.GenerateSchedulerData(SettingsReader.GetFlag(136576) <> 0)
                            ReportRunner.bSchedulerDataGenerated = SettingsReader.GetFlag(136580) <> 0
                        End If
                    ElseIf CompilerServices.Operators.CompareString(LCase(cryRpt_ByRef.FileName), LCase(ResourceStrings.GetString(556990)), False) = 0 Then
                        CrystalCRXDSN = My.Application.gAppDataFolder & ResourceStrings.GetString(556902)
                        If Not ReportRunner.bSchedulerDataGenerated Then
                            SchedulerDataGenerator.GenerateSchedulerData(SettingsReader.GetFlag(136584) <> 0)
                            ReportRunner.bSchedulerDataGenerated = SettingsReader.GetFlag(136588) <> 0
                        End If
                    End If
                Catch ex As Exception
                    ReportRunner.jnJNRRLogFileUpdate(ResourceStrings.GetString(557043) & ex.Message)
                End Try
                ReportRunner.jnJNRRLogFileUpdate(ResourceStrings.GetString(557062))
                ' Only the DSN is lowercased before this case-sensitive compare against resource
                ' 288880. A match logs on through jnLoginAccessMDB and leaves this table's
                ' processing either way.
                If CompilerServices.Operators.CompareString(LCase(CrystalCRXDSN), ResourceStrings.GetString(288880), False) = 0 Then
                    Try
                        If Not jnCrystal.jnLoginAccessMDB(cryRpt_ByRef, cryRptTable1.Location, CrystalCRXUserID, CrystalCRXPassword, CrystalCRXDSN) Then
                            strRunCrystalReportMessage = ResourceStrings.GetString(556588) & strDatabaseDllName & ResourceStrings.GetString(26850)
                            bReturnValue = SettingsReader.GetFlag(136592) <> 0
                            Exit For
                        End If
                        Continue For
                    Catch ex As Exception
                        strRunCrystalReportMessage = ResourceStrings.GetString(556588) & strDatabaseDllName & ResourceStrings.GetString(556697) & ex.Message
                        bReturnValue = SettingsReader.GetFlag(136596) <> 0
                        Exit For
                    End Try
                End If
                ' Reached for this driver type when the Access branch did not run. Each path of
                ' this Try either continues to the next table or exits the loop, so this type
                ' never reaches the generic logon at the end.
                Try
                    If Not (Not jnCrystal.jnLoginExcelXLS(cryRpt_ByRef, cryRptTable1.Location, CrystalCRXUserID, CrystalCRXPassword, CrystalCRXDSN)) Then
                        strRunCrystalReportMessage = ResourceStrings.GetString(556588) & strDatabaseDllName & ResourceStrings.GetString(26850)
                        bReturnValue = SettingsReader.GetFlag(136600) <> 0
                        Exit For
                    End If
                    Continue For
                Catch ex As Exception
                    strRunCrystalReportMessage = ResourceStrings.GetString(556588) & strDatabaseDllName & ResourceStrings.GetString(556697) & ex.Message
                    bReturnValue = SettingsReader.GetFlag(136604) <> 0
                    Exit For
                End Try
            End If

            ' The fifth driver type logs on through jnLoginADONetXML, passing all four credential
            ' fields. Like the other typed branches, every path continues to the next table or
            ' exits, so this type never reaches the generic logon.
            If CompilerServices.Operators.CompareString(strDllType, LCase(Trim(ResourceStrings.GetString(444404))), SettingsReader.GetFlag(136608) <> 0) = 0 Then
                ReportRunner.jnJNRRLogFileUpdate(ResourceStrings.GetString(557113))
                Try
                    If Not (Not jnCrystal.jnLoginADONetXML(cryRpt_ByRef, cryRptTable1.Location, CrystalCRXUserID, CrystalCRXPassword, CrystalCRXDSN, CrystalCRXDatabase)) Then
                        strRunCrystalReportMessage = ResourceStrings.GetString(556588) & strDatabaseDllName & ResourceStrings.GetString(26850)
                        bReturnValue = SettingsReader.GetFlag(136612) <> 0
                        Exit For
                    End If
                    Continue For
                Catch ex As Exception
                    strRunCrystalReportMessage = ResourceStrings.GetString(556588) & strDatabaseDllName & ResourceStrings.GetString(556697) & ex.Message
                    bReturnValue = SettingsReader.GetFlag(136616) <> 0
                    Exit For
                End Try
            End If

            ' Only tables whose driver name matched none of the typed logon branches above get
            ' here, and they are logged on with jnLoginSQL. On success the loop moves to the next
            ' table.
            ReportRunner.jnJNRRLogFileUpdate(ResourceStrings.GetString(557152))
            Try
                If Not jnCrystal.jnLoginSQL(cryRpt_ByRef, cryRptTable1.Location, CrystalCRXUserID, CrystalCRXPassword, CrystalCRXDSN, CrystalCRXDatabase) Then
                    strRunCrystalReportMessage = ResourceStrings.GetString(556588) & strDatabaseDllName & ResourceStrings.GetString(26850)
                    bReturnValue = SettingsReader.GetFlag(136620) <> 0
                    Exit For
                End If
            Catch ex As Exception
                strRunCrystalReportMessage = ResourceStrings.GetString(556588) & strDatabaseDllName & ResourceStrings.GetString(556697) & ex.Message
                bReturnValue = SettingsReader.GetFlag(136624) <> 0
                Exit For
            End Try
        Next

        ' The final log line reflects bReturnValue, which was changed only if a failure path ran.
        ' When the loop exits early, tables after the failing one are left with whatever logon
        ' they already had.
        If bReturnValue Then
            ReportRunner.jnJNRRLogFileUpdate(ResourceStrings.GetString(557191))
        Else
            ReportRunner.jnJNRRLogFileUpdate(ResourceStrings.GetString(557228))
        End If
        ReportRunner.jnJNRRLogFileUpdate(ResourceStrings.GetString(557380))
        Return bReturnValue
    End Function

End Module
