' Reads the license file through LoadLicenseSharedSettings and turns its decoded SpareText fields
' into activation flags for the desktop viewer, terminal services viewer, enterprise viewer,
' batch, event server, developer edition and Infinity. SpareText14 picks the license kind (LTM,
' activation or network), and three Select blocks branch on it, each pairing it with the field for
' one component. Order matters: the batch block must run before the event server block, which
' reads IsBatchActivated and BatchEditionAllowed. The Infinity block runs after both and can only
' turn flags on. When check-in is overdue, the code may start the installer and then calls
' MyReportRunnerObject.ThrowException.
Option Strict Off
Option Explicit On

Imports System.Data.SqlClient
Imports System.IO
Imports System.Management
Imports Microsoft.Win32

Partial Public Class jnClassKKLicensingManager2030

    Public Sub LoadLicenseSettingsFromFile()
        ' Only these three kind flags are reset. The other activation flags are assigned only in
        ' some branches, so a branch that skips a flag leaves the value from an earlier load.
        LicenseIsLTM = False
        LicenseIsActivation = False
        LicenseIsNetwork = False

        STATUSPROGRESSADD("License Load Raw File")
        ' Everything below reads GoodLicenseLoaded and the SpareText fields after this call, so
        ' the call has to come first.
        LoadLicenseSharedSettings(_LicenseFileName)
        STATUSPROGRESSADD("Decrypt Raw License File Done")

        ' When no good license is loaded, nothing past the three resets changes; only the progress
        ' messages are written.
        If Not GoodLicenseLoaded Then
            STATUSPROGRESSADD("License Not Loaded")
        Else
            STATUSPROGRESSADD("Load License Settings From Decrypted File")
            Account_ID = SpareText1
            ShortName = SpareText2
            ' CDate converts the text with the current culture, and text that is not a date makes
            ' it throw InvalidCastException.
            ExpirationDate = CDate(SpareText3)
            MinimumVersionSupported = SpareText17

            ' For an activation license, and only when no license check is already running, the
            ' load is cut off when the license has expired or the last check-in in SpareText16 is
            ' too old. Example: a check-in 80 hours ago with an allowance of 72 hours is 8 hours
            ' over, so it trips.
            If SpareText14 = Status_Activation And LicenceCheckIsRunning = False Then
                If (ExpirationDate <= Now) Or
                CDate(SpareText16).AddHours(NumberOfHoursLicenseCanBeNotCheckedIn) <= Now Then
                    ' The installer in the application directory is started only when the path
                    ' read through GGNETREG from "Sherpa LastInstall" exists. The process is
                    ' started and not waited on.
                    If fExists(GGNETREG("Sherpa LastInstall", "String", "")) Then
                        Dim CheckForUpdates1 As Process = System.Diagnostics.Process.Start(My.Application.Info.DirectoryPath & INSTALLER_NAME)
                    End If
                    MyReportRunnerObject.ThrowException()
                End If
            End If

            STATUSPROGRESSADD("Check Infinity Activation and License Infinity Version")
            If SpareText5 = Status_Activation Then
                IsInfinityActivated = True
                InfinityVersionAllowed = SpareText4
            Else
                IsInfinityActivated = False
                InfinityVersionAllowed = ""
            End If

            ' This is only ever set True here, so a True from an earlier load stays.
            If SpareText13 = Status_Activation Then
                CheckInWithLicensingServer = True
            End If
            ' The Infinity check is stricter than the one above. It needs both an expiry condition
            ' and an overdue check-in. With a non-negative hour allowance, the AddHours term
            ' already implies ExpirationDate <= Now. Example: a license expired 2 hours ago but
            ' checked in 10 hours ago, with 72 hours allowed, does not trip.
            If IsInfinityActivated And CheckInWithLicensingServer And LicenceCheckIsRunning = False Then
                If ((ExpirationDate <= Now) Or
                 ExpirationDate.AddHours(NumberOfHoursLicenseCanBeNotCheckedIn) <= Now) And
                 CDate(SpareText16).AddHours(NumberOfHoursLicenseCanBeNotCheckedIn) <= Now Then
                    If fExists(GGNETREG("Sherpa LastInstall", "String", "")) Then
                        Dim CheckForUpdates1 As Process = System.Diagnostics.Process.Start(My.Application.Info.DirectoryPath & INSTALLER_NAME)
                    End If
                    MyReportRunnerObject.ThrowException()
                End If
            End If

            STATUSPROGRESSADD("Set Viewer Desktop License")
            ' SpareText6 holds the desktop value: either a machine ID or the Status_Network or
            ' Status_Activation marker. Under LTM, the network marker leaves the flag as it is. A
            ' match with the trimmed machine ID activates the viewer; any other value records the
            ' wrong-machine error.
            Select Case SpareText14
                Case Status_LTM
                    LicenseIsLTM = True
                    If SpareText6 <> Status_Network Then
                        If SpareText6 = Trim(MyReportRunnerObject.gMachineIDUnencrypted) Then
                            IsViewerDesktopActivated = True
                        Else
                            IsViewerDesktopActivated = False
                            LicenseErrorLTMLicenseOnWrongMachine = True
                            LicenseErrorMessage = Message_LTM_Error
                        End If
                    End If
                Case Status_Activation
                    LicenseIsActivation = True
                    ' Under an activation license, the Status_Activation marker means no machine
                    ' is activated yet. That value sets the error flag and message.
                    If SpareText6 = Status_Activation Then
                        IsViewerDesktopActivated = False
                        LicenseErrorMachineNeedsToBeActivated = True
                        LicenseErrorMessage = Message_Activation_Error
                    End If
                    If SpareText6 = Trim(MyReportRunnerObject.gMachineIDUnencrypted) Then
                        IsViewerDesktopActivated = True
                    End If
                    Dim sType As String = SpareText6
                    ' To reach this line, SpareText6 must be numeric text within the ULong range,
                    ' because CULng throws otherwise.
                    Dim iMachineID As ULong = CULng(sType)
                    ' Comparisons bind tighter than Xor, so the flag is set when exactly one of
                    ' the two tests holds: the field equals the hash, or the parsed ID is greater
                    ' than GetTargetMachineIDBytes.
                    If SpareText6 = CalcSHA256FromString(GetTargetMachineIDBytes) Xor iMachineID > GetTargetMachineIDBytes Then
                        MyReportRunnerObject.gbLicensingHardwareMayHaveChanged = True
                    End If
                Case Status_Network
                    ' Under a network license, the desktop viewer is activated whatever SpareText6
                    ' holds.
                    LicenseIsNetwork = True
                    If SpareText6 = Status_Activation Then
                        IsViewerDesktopActivated = True
                    Else
                        IsViewerDesktopActivated = True
                    End If
            End Select

            STATUSPROGRESSADD("Set Viewer Terminal Services License")
            ' This is the same pattern as the desktop block, but for terminal services, reading
            ' SpareText7.
            Select Case SpareText14
                Case Status_LTM
                    LicenseIsLTM = True
                    If SpareText7 <> Status_Network Then
                        If SpareText7 = Trim(MyReportRunnerObject.gMachineIDUnencrypted) Then
                            IsViewerTerminalServerActivated = True
                        Else
                            IsViewerTerminalServerActivated = False
                            LicenseErrorLTMLicenseOnWrongMachine = True
                            LicenseErrorMessage = Message_LTM_Error
                        End If

                    End If
                Case Status_Activation
                    LicenseIsActivation = True
                    If SpareText7 = Status_Activation Then
                        IsViewerTerminalServerActivated = False
                        LicenseErrorMachineNeedsToBeActivated = True
                        LicenseErrorMessage = Message_Activation_Error
                    End If
                    If SpareText7 = Trim(MyReportRunnerObject.gMachineIDUnencrypted) Then
                        IsViewerTerminalServerActivated = True
                    End If
                    Dim sType As String = SpareText7
                    Dim iMachineID As ULong = CULng(sType)
                    If SpareText7 = CalcSHA256FromString(GetTargetMachineIDBytes) Xor iMachineID > GetTargetMachineIDBytes Then
                        MyReportRunnerObject.gbLicensingHardwareMayHaveChanged = True
                    End If
                Case Status_Network
                    LicenseIsNetwork = True
                    If SpareText7 = Status_Activation Then
                        IsViewerTerminalServerActivated = True
                    Else
                        IsViewerTerminalServerActivated = True
                    End If
            End Select

            ' The enterprise viewer depends only on SpareText12 and not on the license kind.
            If SpareText12 = Status_Activation Then
                IsViewerEnterpriseActivated = True
            Else
                IsViewerEnterpriseActivated = False
            End If

            STATUSPROGRESSADD("Set EventServer Activation")
            ' This is the same pattern again, with the machine value in SpareText9 and the edition
            ' in SpareText8. The edition is copied only when the batch flag is set True from a
            ' match; otherwise it is cleared.
            Select Case SpareText14
                Case Status_LTM
                    LicenseIsLTM = True
                    If SpareText9 <> Status_Network Then
                        If SpareText9 = Trim(MyReportRunnerObject.gMachineIDUnencrypted) Then
                            IsBatchActivated = True
                            BatchEditionAllowed = SpareText8
                        Else
                            IsBatchActivated = False
                            BatchEditionAllowed = ""
                            LicenseErrorLTMLicenseOnWrongMachine = True
                            LicenseErrorMessage = Message_LTM_Error
                        End If
                    End If
                Case Status_Activation
                    LicenseIsActivation = True
                    If SpareText9 = Status_Activation Then
                        IsBatchActivated = False
                        BatchEditionAllowed = ""
                        LicenseErrorMachineNeedsToBeActivated = True
                        LicenseErrorMessage = Message_Activation_Error
                    End If
                    If SpareText9 = Trim(MyReportRunnerObject.gMachineIDUnencrypted) Then
                        IsBatchActivated = True
                        BatchEditionAllowed = SpareText8
                    End If

                    Dim sType As String = SpareText9
                    Dim iMachineID As ULong = CULng(sType)
                    If SpareText9 = CalcSHA256FromString(GetTargetMachineIDBytes) Xor iMachineID > GetTargetMachineIDBytes Then
                        MyReportRunnerObject.gbLicensingHardwareMayHaveChanged = True
                    End If

                Case Status_Network
                    LicenseIsNetwork = True
                    If SpareText9 = Status_Activation Then
                        IsBatchActivated = True
                        BatchEditionAllowed = SpareText8
                    Else
                        IsBatchActivated = True
                        BatchEditionAllowed = ""
                    End If
            End Select

            STATUSPROGRESSADD("Set EventServer is Network")
            ' The event server needs IsBatchActivated and one of the three batch editions, which
            ' the block above has just set. Under LTM, SpareText10 must equal the machine ID;
            ' under every other kind, including Case Else, it must equal the Status_Activation
            ' marker.
            Select Case SpareText14
                Case Status_LTM
                    LicenseIsLTM = True
                    If SpareText10 = Trim(MyReportRunnerObject.gMachineIDUnencrypted) And IsBatchActivated And (BatchEditionAllowed = Status_Batch_HV Or BatchEditionAllowed = Status_Batch Or BatchEditionAllowed = Status_Batch_ISO) Then
                        IsEventServerActivated = True
                    Else
                        IsEventServerActivated = False
                    End If
                Case Status_Activation
                    LicenseIsActivation = True
                    If SpareText10 = Status_Activation And IsBatchActivated And (BatchEditionAllowed = Status_Batch_HV Or BatchEditionAllowed = Status_Batch Or BatchEditionAllowed = Status_Batch_ISO) Then
                        IsEventServerActivated = True
                    Else
                        IsEventServerActivated = False
                    End If
                Case Status_Network
                    LicenseIsNetwork = True
                    If SpareText10 = Status_Activation And IsBatchActivated And (BatchEditionAllowed = Status_Batch_HV Or BatchEditionAllowed = Status_Batch Or BatchEditionAllowed = Status_Batch_ISO) Then
                        IsEventServerActivated = True
                    Else
                        IsEventServerActivated = False
                    End If
                Case Else
                    If SpareText10 = Status_Activation And IsBatchActivated And (BatchEditionAllowed = Status_Batch_HV Or BatchEditionAllowed = Status_Batch Or BatchEditionAllowed = Status_Batch_ISO) Then
                        IsEventServerActivated = True
                    Else
                        IsEventServerActivated = False
                    End If
            End Select

            STATUSPROGRESSADD("Set Developer Edition Activation")
            ' Developer edition depends only on SpareText11.
            If SpareText11 = Status_Activation Then
                IsDeveloperEditionActivated = True
            Else
                IsDeveloperEditionActivated = False
            End If

            ' The Infinity override only sets flags to True and never clears one, so it widens
            ' whatever the blocks above decided. Status_Batch grants every component.
            ' Status_Viewer grants batch, the desktop viewer and developer edition.
            ' Status_Enterprise grants the three viewers and developer edition. The two server
            ' values grant the desktop viewer, the enterprise viewer and developer edition. Each
            ' branch also sets its own customer flag on MyReportRunnerObject.
            If IsInfinityActivated Then
                Dim sBuffer As String = InfinityVersionAllowed
                If sBuffer = Status_Batch Then
                    IsBatchActivated = True
                    BatchEditionAllowed = Status_Batch
                    IsViewerDesktopActivated = True
                    IsViewerEnterpriseActivated = True
                    IsViewerTerminalServerActivated = True
                    IsDeveloperEditionActivated = True
                    ' Here the event server is switched on directly, without the edition test used
                    ' above.
                    IsEventServerActivated = True
                    MyReportRunnerObject.gbCustomerIsFullInfinity = True
                ElseIf sBuffer = Status_Viewer Then
                    IsBatchActivated = True
                    BatchEditionAllowed = Status_Batch
                    IsViewerDesktopActivated = True
                    IsDeveloperEditionActivated = True
                    MyReportRunnerObject.gbCustomerIsBatchInfinity = True
                ElseIf sBuffer = Status_Enterprise Then
                    IsViewerDesktopActivated = True
                    IsViewerEnterpriseActivated = True
                    IsViewerTerminalServerActivated = True
                    IsDeveloperEditionActivated = True
                    MyReportRunnerObject.gbCustomerIsViewerInfinity = True
                ElseIf sBuffer = Status_Enterprise_Server OrElse sBuffer = Status_Viewer_Server Then
                    IsViewerDesktopActivated = True
                    IsViewerEnterpriseActivated = True
                    IsDeveloperEditionActivated = True
                    MyReportRunnerObject.gbCustomerIsViewerDesktopInfinity = True
                End If
            End If

            STATUSPROGRESSADD("Check License Is Expired")
            ' Expiry uses a strict < here, while the check-in tests above use <=. An expired
            ' license replaces any earlier LicenseErrorMessage, such as a wrong-machine error,
            ' with the expiry message and the formatted date.
            If ExpirationDate < Now Then
                LicenseErrorMessage = AppendStringsNoNewLineIfNeeded(AppendStringsNoNewLineIfNeeded(Message_License_Expired, "", enumOSLogging.strDateToLog(ExpirationDate, "", "", 3)), "", "")
            End If
        End If
        ' This message is logged whether or not a license was loaded.
        STATUSPROGRESSADD("License Load Done")
    End Sub
End Class
