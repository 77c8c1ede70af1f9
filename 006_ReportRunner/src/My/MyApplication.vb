' Startup routine on the application object that settles where the program's data lives and loads
' the settings that hang off that location. It reads a base folder from an INI file under the
' common application-data folder and derives the application, log, news and temp folders from it.
' It then locates a licensing file, reads monitoring and event-server values, and prepares the
' product's custom INI file. Last, it loads scripting and SMTP values through ReportRunner's
' setting accessors. Every result goes into My.Application fields or ReportRunner's shared INI
' path for the rest of the program to read, and FolderSetupFinalStep.Complete runs last.
Option Strict Off
Option Explicit On
Imports Singletons

Namespace My
    Friend Partial Class MyApplication
        Inherits Global.Microsoft.VisualBasic.ApplicationServices.WindowsFormsApplicationBase

        ''' <summary>
        ''' Runs the startup steps in a fixed order: gMireNiaFolder feeds every later path, and
        ''' gProductShortName and gAppFolder feed the folder, INI and backup steps, so reordering
        ''' sections breaks the paths built after them.
        ''' </summary>
        Friend Sub jnInitialize_FoldersAndSettings()

            '************************************************************************************************
            '*** MireNia Folder
            '************************************************************************************************
            gMireNiaFolder = IniFileAccess.ReadValue(Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData) & StringResources.GetString(664), StringResources.GetString(683), StringResources.GetString(4610), Environment.GetFolderPath(CType(IntConstants.GetFlag(328), Environment.SpecialFolder)) & StringResources.GetString(4641))

            ' Directory.Exists is turned into 1 or 0 before the flag comparison, and the folder
            ' text is also compared with the marker string. Because the operator is Or rather than
            ' OrElse, both tests always run.
            If If(IO.Directory.Exists(gMireNiaFolder), 1, 0) = IntConstants.GetFlag(332) Or CompilerServices.Operators.CompareString(gMireNiaFolder, StringResources.GetString(573), IntConstants.GetFlag(336) <> 0) = IntConstants.GetFlag(340) Then
                ' The warning box is shown only for interactive runs, so a command-line run never
                ' blocks on a dialog.
                If Not My.Application.gbRunningCommandLine Then
                    jnFunctions.jnMsgBoxOKWarningExclamation(StringResources.GetString(4660) & Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData) & StringResources.GetString(4822))
                End If

                ' Emptying the short name sends the Application Folder section to its Else branch,
                ' unless ProductInfo assigns the name again.
                gProductShortName = ""

                ' ProductInfo gets the application object itself, so it can set fields such as
                ' gProductShortName before the rest of this routine reads them.
                Call MissingFolderProductInfo.ProductInfo(Me, Me, Nothing)
            End If

            '************************************************************************************************
            '*** Primary install machine
            '************************************************************************************************
            gReportRunnerIPAddressFromInstall = IniFileAccess.ReadValue(Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData) & StringResources.GetString(664), StringResources.GetString(683), StringResources.GetString(5666), StringResources.GetString(573))

            ' The marker string is the default passed to the read above, so a match means no
            ' usable address was stored. Storing an empty string lets later code test for
            ' emptiness instead of the marker.
            If CompilerServices.Operators.CompareString(gReportRunnerIPAddressFromInstall, StringResources.GetString(573), IntConstants.GetFlag(344) <> 0) = 0 Then
                gReportRunnerIPAddressFromInstall = ""
            End If

            '************************************************************************************************
            '** get the licensing file
            '************************************************************************************************
            Dim files As String()
            ' The license search takes the first file in gMireNiaFolder whose name starts with the
            ' expected prefix and has the expected extension, skipping one excluded file name.
            Dim index As Integer
            Dim strPath As String
            Try
                ' GetFiles returns files in no guaranteed order, so when several files match,
                ' whichever is listed first wins.
                files = IO.Directory.GetFiles(My.Application.gMireNiaFolder)
                index = IntConstants.GetFlag(348)
                Do While index < files.Length
                    strPath = files(index)

                    ' Only the first GetFlag(352) characters of the file name are upper-cased and
                    ' compared, so the prefix test ignores letter case.
                    If CompilerServices.Operators.CompareString(UCase(Strings.Left(IO.Path.GetFileName(strPath), IntConstants.GetFlag(352))), StringResources.GetString(5671), IntConstants.GetFlag(356) <> 0) = IntConstants.GetFlag(360) And CompilerServices.Operators.CompareString(UCase(IO.Path.GetExtension(strPath)), StringResources.GetString(5696), IntConstants.GetFlag(364) <> 0) = IntConstants.GetFlag(368) Then
                        ' The excluded name is upper-cased on both sides, so that file is skipped
                        ' whatever its casing.
                        If CompilerServices.Operators.CompareString(UCase(IO.Path.GetFileName(strPath)), UCase(StringResources.GetString(5705)), IntConstants.GetFlag(372) <> 0) <> 0 Then

                            InstanceHolder1208.Current().gReportRunner2030LicensingFileName = strPath
                            ' Exit Do stops at the first accepted file.
                            Exit Do
                        End If
                    End If

                    index += IntConstants.GetFlag(376)
                Loop

            Catch ex As Exception
                ' If listing the folder throws, for example because it is missing or unreadable,
                ' the licensing path falls back to a fixed file name inside gMireNiaFolder.
                InstanceHolder1208.Current().gReportRunner2030LicensingFileName = InstanceHolder06410.Build(InstanceHolder1208.Current().gMireNiaFolder, StringResources.GetString(5738))
            End Try

            ' The same fallback covers the case where the loop finished without a match and the
            ' field still formats to an empty string.
            If SelfHolder0193.Compare(SelfHolder0773.FormatValues(InstanceHolder1208.Current().gReportRunner2030LicensingFileName), "", IntConstants.GetFlag(380) <> 0) = 0 Then
                InstanceHolder1208.Current().gReportRunner2030LicensingFileName = InstanceHolder06410.Build(InstanceHolder1208.Current().gMireNiaFolder, StringResources.GetString(5738))
            End If

            '************************************************************************************************
            '** GLOBAL MONITORING FLAG
            '************************************************************************************************
            Dim monitoringFlag As String = ConnectionStringFormatter.Format(IniFileAccess.ReadValue(My.Application.gMireNiaFolder & StringResources.GetString(5773), StringResources.GetString(5788), StringResources.GetString(5823), StringResources.GetString(5832)), "")

            ' The flag text is mapped to one of four flag values. The Else branch catches anything
            ' unrecognised, including the default passed to the read.
            If CompilerServices.Operators.CompareString(monitoringFlag, StringResources.GetString(4016), IntConstants.GetFlag(384) <> 0) = 0 Then
                My.Application.gbGlobalMonitorFlag = IntConstants.GetFlag(388)

            ElseIf CompilerServices.Operators.CompareString(monitoringFlag, StringResources.GetString(5835), IntConstants.GetFlag(392) <> 0) = 0 Then
                My.Application.gbGlobalMonitorFlag = IntConstants.GetFlag(396)

            ElseIf CompilerServices.Operators.CompareString(monitoringFlag, StringResources.GetString(5838), IntConstants.GetFlag(400) <> 0) = 0 Then
                My.Application.gbGlobalMonitorFlag = IntConstants.GetFlag(404)

            Else
                My.Application.gbGlobalMonitorFlag = IntConstants.GetFlag(408)

            End If
            ' The connection string, schema and date-time format come from the same INI file and
            ' section as the monitoring flag.
            My.Application.gGlobalMonitoringConnectionString = ConnectionStringFormatter.Format(IniFileAccess.ReadValue(My.Application.gMireNiaFolder & StringResources.GetString(5773), StringResources.GetString(5788), StringResources.GetString(5841), ""), "")
            My.Application.gGlobalMonitoringSchema = ConnectionStringFormatter.Format(IniFileAccess.ReadValue(My.Application.gMireNiaFolder & StringResources.GetString(5773), StringResources.GetString(5788), StringResources.GetString(5880), StringResources.GetString(5893)), "")
            My.Application.gGlobalMonitoringDateTimeFormat = IniFileAccess.ReadValue(My.Application.gMireNiaFolder & StringResources.GetString(5773), StringResources.GetString(5788), StringResources.GetString(5900), StringResources.GetString(5921))

            '************************************************************************************************
            '*** Event Server Locations
            '************************************************************************************************
            gEventServerInputQueue = IniFileAccess.ReadValue(Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData) & StringResources.GetString(664), StringResources.GetString(5960), StringResources.GetString(5985), "")

            '************************************************************************************************
            '*** Application Folder
            '************************************************************************************************
            If CompilerServices.Operators.CompareString(UCase(gProductShortName), UCase(StringResources.GetString(2829)), IntConstants.GetFlag(412) <> 0) = 0 Then
                ' The product short name picks the application subfolder. UCase on both sides
                ' makes the match case-insensitive, and any other name, including an empty one,
                ' falls to the Else folder.
                gAppFolder = gMireNiaFolder & StringResources.GetString(6006)

            ElseIf CompilerServices.Operators.CompareString(UCase(gProductShortName), UCase(StringResources.GetString(4199)), IntConstants.GetFlag(416) <> 0) = 0 Then
                gAppFolder = gMireNiaFolder & StringResources.GetString(6047)

            ElseIf CompilerServices.Operators.CompareString(UCase(gProductShortName), UCase(StringResources.GetString(4261)), IntConstants.GetFlag(420) <> 0) = 0 Then
                gAppFolder = gMireNiaFolder & StringResources.GetString(6090)

            Else
                gAppFolder = gMireNiaFolder & StringResources.GetString(6141)

            End If

            ' For one specific product, this folder check is followed by a warning naming the
            ' product and a call to SelfHolder1103.Execute before any subfolders are created.
            If CompilerServices.Operators.CompareString(LCase(My.Application.gProductShortName), StringResources.GetString(4261), IntConstants.GetFlag(424) <> 0) = IntConstants.GetFlag(428) And If(IO.Directory.Exists(gAppFolder), 1, 0) = IntConstants.GetFlag(432) Then
                jnFunctions.jnMsgBoxOKWarningExclamation(StringResources.GetString(6198) & My.Application.gProductName & StringResources.GetString(6213))
                SelfHolder1103.Execute()
            End If

            gAppLogFileFolder = gAppFolder & StringResources.GetString(6593)
            ' CreateDirectory does nothing when the folder already exists and creates any missing
            ' parent folders, so this is safe on every run.
            IO.Directory.CreateDirectory(gAppLogFileFolder)

            gAppNewsFolder = gAppFolder & StringResources.GetString(6604)
            IO.Directory.CreateDirectory(gAppNewsFolder)

            gTempFolder = gAppFolder & StringResources.GetString(6615)
            IO.Directory.CreateDirectory(gTempFolder)

            ' The array is sized and indexed by flags, and its five slots are filled with: the app
            ' folder, a fixed piece, a date stamp, another fixed piece, and a GUID.
            Dim parts As String() = New String(IntConstants.GetFlag(436) - 1) {}
            parts(IntConstants.GetFlag(440)) = gAppFolder
            parts(IntConstants.GetFlag(444)) = StringResources.GetString(6626)
            parts(IntConstants.GetFlag(448)) = jnFunctions.jnGetDTStamp(StringResources.GetString(6647))
            parts(IntConstants.GetFlag(452)) = StringResources.GetString(6676)
            ' The GUID makes each run's folder distinct even when two runs get the same date
            ' stamp.
            parts(IntConstants.GetFlag(456)) = Guid.NewGuid().ToString()
            Me.gTempFolderUnique = PartsJoiner.Join(parts)
            IO.Directory.CreateDirectory(gTempFolderUnique)

            ' The news file name uses the upper-cased short name, while the custom INI path below
            ' keeps the short name's original case.
            gAppNewsFileName = gAppNewsFolder & StringResources.GetString(6679) & UCase(gProductShortName) & StringResources.GetString(6682)

            ' This shared path is what the backup steps below read from or copy to.
            Report_Runner.ReportRunner.str_JNRR_Custom_INI_Path = gAppFolder & StringResources.GetString(6679) & My.Application.gProductShortName & StringResources.GetString(6699)

            If CompilerServices.Operators.CompareString(LCase(My.Application.gProductShortName), StringResources.GetString(2829), IntConstants.GetFlag(460) <> 0) = 0 Then
                ' For that one product, the current custom INI text is kept in gJNRRBINIBackup.
                ' ReadAllText throws if the file is absent, and nothing here catches that.
                My.Application.gJNRRBINIBackup = IO.File.ReadAllText(Report_Runner.ReportRunner.str_JNRR_Custom_INI_Path)
            End If

            If CompilerServices.Operators.CompareString(LCase(My.Application.gProductShortName), StringResources.GetString(2829), IntConstants.GetFlag(464) <> 0) <> 0 Then

                ' For every other product, BackupIniLocator picks a backup INI path from the app
                ' folder and the short name.
                Dim pathBackup As String = BackupIniLocator.GetPath(Me, gAppFolder, My.Application.gProductShortName & StringResources.GetString(6708), My.Application.gProductShortName)

                ' The paths are compared lower-cased, so a backup that is already the custom INI,
                ' differing only in case, is never copied onto itself.
                If CompilerServices.Operators.CompareString(LCase(pathBackup), LCase(Report_Runner.ReportRunner.str_JNRR_Custom_INI_Path), IntConstants.GetFlag(468) <> 0) <> 0 Then
                    jnFunctions.jnCopyFile(pathBackup, Report_Runner.ReportRunner.str_JNRR_Custom_INI_Path, IntConstants.GetFlag(472) <> 0)
                End If

            End If

            '************************************************************************************************
            '*** Scripting Engine
            '************************************************************************************************
            My.Application.gScriptingEngine = ReportRunner.jnGetJNRRSetting(StringResources.GetString(6725), StringResources.GetString(6740))
            ' An unset engine gets the built-in default, and that default is written back so later
            ' reads find a real value.
            If CompilerServices.Operators.CompareString(My.Application.gScriptingEngine, StringResources.GetString(573), IntConstants.GetFlag(476) <> 0) = 0 Then
                My.Application.gScriptingEngine = StringResources.GetString(6771)
                ReportRunner.jnSetJNRRSetting(StringResources.GetString(6725), StringResources.GetString(6740), StringResources.GetString(6771))
            End If

            '************************************************************************************************
            '*** SMTP MAIL SERVER
            '************************************************************************************************
            gSMTPServer = ReportRunner.jnGetJNRRSetting(StringResources.GetString(6788), StringResources.GetString(6815))
            ' Each SMTP value follows the same rule: the "not set" marker gives a built-in
            ' default, and anything else is fetched again through ReportRunner.jnGetJNRRSettingDECRYPTED rather
            ' than using the raw value read above.
            If CompilerServices.Operators.CompareString(UCase(gSMTPServer), UCase(StringResources.GetString(573)), IntConstants.GetFlag(480) <> 0) = 0 Then
                gSMTPServer = StringResources.GetString(6838)
            Else
                gSMTPServer = ReportRunner.jnGetJNRRSettingDECRYPTED(StringResources.GetString(6788), StringResources.GetString(6815))
            End If

            gSMTPID = ReportRunner.jnGetJNRRSetting(StringResources.GetString(6788), StringResources.GetString(6881))
            If CompilerServices.Operators.CompareString(UCase(gSMTPID), UCase(StringResources.GetString(573)), IntConstants.GetFlag(484) <> 0) = 0 Then
                gSMTPID = StringResources.GetString(6896)
            Else
                gSMTPID = ReportRunner.jnGetJNRRSettingDECRYPTED(StringResources.GetString(6788), StringResources.GetString(6881))
            End If

            gSMTPPassword = ReportRunner.jnGetJNRRSetting(StringResources.GetString(6788), StringResources.GetString(6943))
            If CompilerServices.Operators.CompareString(UCase(gSMTPPassword), UCase(StringResources.GetString(573)), IntConstants.GetFlag(488) <> 0) = 0 Then
                gSMTPPassword = StringResources.GetString(6970)
            Else
                gSMTPPassword = ReportRunner.jnGetJNRRSettingDECRYPTED(StringResources.GetString(6788), StringResources.GetString(6943))
            End If

            ' The port follows the same marker-or-decrypted rule as the other SMTP values, but the
            ' decrypted text goes through CInt, which throws on non-numeric text. The Catch then
            ' sets a fixed fallback port.
            Try

                If CompilerServices.Operators.CompareString(UCase(ReportRunner.jnGetJNRRSetting(StringResources.GetString(6788), StringResources.GetString(6995))), UCase(StringResources.GetString(573)), IntConstants.GetFlag(492) <> 0) = 0 Then
                    gSMTPPort = IntConstants.GetFlag(496)
                Else
                    gSMTPPort = CInt(ReportRunner.jnGetJNRRSettingDECRYPTED(StringResources.GetString(6788), StringResources.GetString(6995)))
                    ' When the SMTP ID is the built-in default and the port equals one particular
                    ' flag value, the port is replaced with another fixed value.
                    If CompilerServices.Operators.CompareString(gSMTPID, StringResources.GetString(6896), IntConstants.GetFlag(500) <> 0) = IntConstants.GetFlag(504) And gSMTPPort = IntConstants.GetFlag(508) Then
                        gSMTPPort = IntConstants.GetFlag(512)
                    End If
                End If
            Catch ex As Exception
                gSMTPPort = IntConstants.GetFlag(516)
            End Try

            ' Runs only after all folder, INI and SMTP fields above are set, so it can rely on
            ' every one of them.
            FolderSetupFinalStep.Complete(Me)

        End Sub

    End Class
End Namespace
