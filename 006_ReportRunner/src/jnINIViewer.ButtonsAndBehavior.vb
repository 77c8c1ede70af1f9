' Answers a set of viewer button, ribbon-tab and behaviour questions from the report runner's
' settings, and stores the last multi-user path in an INI file. Every query function follows one
' template. In the free edition it returns a fixed flag and never reads a setting. Otherwise it
' reads one key from a shared section through ReportRunner.jnGetJNRRSetting, trims it, and
' compares it with one of two reference strings. It then returns one of two flag values depending
' on whether the strings match, and in all but two functions it writes a log line on the match.
' Nothing is cached, so each call rereads its setting.
Imports System.IO.File
Imports Microsoft.Win32.TaskScheduler
Imports DevComponents.DotNetBar.Schedule
Imports Microsoft.Win32
Imports Singletons


Partial Module jnINIViewer

    ''' <summary>
    ''' Writes the path under a fixed section and key of the multi-user configuration file named by
    ''' the module-level strMultiUserConfigFileLocation. The free edition exits before the write, so
    ''' no path is ever persisted there in that edition.
    ''' </summary>
    Friend Sub jnINI_SetMultiUserLastPath(strLastPath As String)
        If My.Application.gbIsFreeEdition Then Exit Sub
        IniFileAccess.WriteValue(strMultiUserConfigFileLocation, StringResources.GetString(683), StringResources.GetString(326023), strLastPath)
    End Sub


    ''' <summary>
    ''' In the free edition this returns flag 148848 without consulting settings or logging.
    ''' Otherwise the result depends only on whether the trimmed setting equals reference string
    ''' 5832.
    ''' </summary>
    Friend Function jnINI_HideCopyReportDataButton() As Boolean
        Dim bReturn As Boolean
        ' This default never reaches the caller: the free-edition path assigns bReturn directly,
        ' and both paid branches overwrite bValue before it is copied.
        Dim bValue As Boolean = IntConstants.GetFlag(148844) <> 0
        If My.Application.gbIsFreeEdition Then
            bReturn = IntConstants.GetFlag(148848) <> 0
        Else
            ' Operators.CompareString returns 0 for equal strings, and its third argument picks
            ' text (case-insensitive) rather than binary comparison. That choice is fixed by flag
            ' 148852, not by the stored value.
            If CompilerServices.Operators.CompareString(Trim(ReportRunner.jnGetJNRRSetting(StringResources.GetString(6725), StringResources.GetString(637986))), StringResources.GetString(5832), IntConstants.GetFlag(148852) <> 0) = 0 Then
                bValue = IntConstants.GetFlag(148856) <> 0
                ' The log call's Boolean result is kept in a local that nothing reads, so a failed
                ' log write cannot change the returned value.
                Dim bLogged As Boolean = ReportRunner.jnJNRRLogFileUpdate(StringResources.GetString(638035))
            Else
                bValue = IntConstants.GetFlag(148860) <> 0
            End If
            bReturn = bValue
        End If
        Return bReturn
    End Function

    ''' <summary>
    ''' Same template as the copy-report-data check, but it matches against reference string 4016
    ''' instead of 5832, and the key differs.
    ''' </summary>
    Friend Function jnINI_EnableClickAndCopyToClipboard() As Boolean
        Dim bReturn As Boolean
        Dim bValue As Boolean = IntConstants.GetFlag(148864) <> 0
        If My.Application.gbIsFreeEdition Then
            bReturn = IntConstants.GetFlag(148868) <> 0
        Else
            ' Trim strips surrounding spaces before the comparison. For example, a stored value
            ' equal to reference string 4016 plus trailing blanks still makes CompareString return
            ' 0 and takes the logging branch.
            If CompilerServices.Operators.CompareString(Trim(ReportRunner.jnGetJNRRSetting(StringResources.GetString(6725), StringResources.GetString(638114))), StringResources.GetString(4016), IntConstants.GetFlag(148872) <> 0) = 0 Then
                bValue = IntConstants.GetFlag(148876) <> 0
                Dim bLogged As Boolean = ReportRunner.jnJNRRLogFileUpdate(StringResources.GetString(638173))
            Else
                bValue = IntConstants.GetFlag(148880) <> 0
            End If
            bReturn = bValue
        End If
        Return bReturn
    End Function

    ''' <summary>
    ''' Shares reference string 4016 with the click-and-copy check, but reads its own key, so the
    ''' two options are set independently.
    ''' </summary>
    Friend Function jnINI_HideCopyToClipboardButton() As Boolean
        Dim bReturn As Boolean
        Dim bValue As Boolean = IntConstants.GetFlag(148884) <> 0
        If My.Application.gbIsFreeEdition Then
            bReturn = IntConstants.GetFlag(148888) <> 0
        Else
            If CompilerServices.Operators.CompareString(Trim(ReportRunner.jnGetJNRRSetting(StringResources.GetString(6725), StringResources.GetString(638262))), StringResources.GetString(4016), IntConstants.GetFlag(148892) <> 0) = 0 Then
                bValue = IntConstants.GetFlag(148896) <> 0
                Dim bLogged As Boolean = ReportRunner.jnJNRRLogFileUpdate(StringResources.GetString(638313))
            Else
                bValue = IntConstants.GetFlag(148900) <> 0
            End If
            bReturn = bValue
        End If
        Return bReturn
    End Function

    ''' <summary>
    ''' The test is inverted. The first branch handles a mismatch (&lt;&gt; 0), so the log call sits
    ''' in the Else branch and runs only when the setting equals reference string 5832. Flipping the
    ''' operator without moving the log call would log on the wrong case.
    ''' </summary>
    Friend Function jnINI_HideEZPrintButton() As Boolean
        Dim bReturn As Boolean
        Dim bValue As Boolean = IntConstants.GetFlag(148904) <> 0
        If My.Application.gbIsFreeEdition Then
            bReturn = IntConstants.GetFlag(148908) <> 0
        Else
            ' Case handling for this comparison comes from flag 148912, independent of the other
            ' functions' comparison flags.
            If CompilerServices.Operators.CompareString(Trim(ReportRunner.jnGetJNRRSetting(StringResources.GetString(6725), StringResources.GetString(638394))), StringResources.GetString(5832), IntConstants.GetFlag(148912) <> 0) <> 0 Then
                bValue = IntConstants.GetFlag(148916) <> 0
            Else
                bValue = IntConstants.GetFlag(148920) <> 0
                Dim bLogged As Boolean = ReportRunner.jnJNRRLogFileUpdate(StringResources.GetString(638429))
            End If
            bReturn = bValue
        End If
        Return bReturn
    End Function

    ''' <summary>
    ''' Same inverted shape as the EZ-print check, against reference string 4016. The mismatch
    ''' branch returns flag 148936 and writes no log.
    ''' </summary>
    Friend Function jnINI_HideAlternateExportButton() As Boolean
        Dim bReturn As Boolean
        Dim bValue As Boolean = IntConstants.GetFlag(148924) <> 0
        If My.Application.gbIsFreeEdition Then
            bReturn = IntConstants.GetFlag(148928) <> 0
        Else
            If CompilerServices.Operators.CompareString(Trim(ReportRunner.jnGetJNRRSetting(StringResources.GetString(6725), StringResources.GetString(638494))), StringResources.GetString(4016), IntConstants.GetFlag(148932) <> 0) <> 0 Then
                bValue = IntConstants.GetFlag(148936) <> 0
            Else
                ' Reached only on an exact match (within the comparison mode), and this is the
                ' only branch that logs.
                bValue = IntConstants.GetFlag(148940) <> 0
                Dim bLogged As Boolean = ReportRunner.jnJNRRLogFileUpdate(StringResources.GetString(638545))
            End If
            bReturn = bValue
        End If
        Return bReturn
    End Function

    ''' <summary>
    ''' Equality-first template against reference string 4016. Only the matching branch returns flag
    ''' 148956 and logs.
    ''' </summary>
    Friend Function jnINI_HideRibbonTabHelp() As Boolean
        Dim bReturn As Boolean
        Dim bValue As Boolean = IntConstants.GetFlag(148944) <> 0
        If My.Application.gbIsFreeEdition Then
            bReturn = IntConstants.GetFlag(148948) <> 0
        Else
            If CompilerServices.Operators.CompareString(Trim(ReportRunner.jnGetJNRRSetting(StringResources.GetString(6725), StringResources.GetString(638626))), StringResources.GetString(4016), IntConstants.GetFlag(148952) <> 0) = 0 Then
                bValue = IntConstants.GetFlag(148956) <> 0
                Dim bLogged As Boolean = ReportRunner.jnJNRRLogFileUpdate(StringResources.GetString(638661))
            Else
                bValue = IntConstants.GetFlag(148960) <> 0
            End If
            bReturn = bValue
        End If
        Return bReturn
    End Function

    ''' <summary>
    ''' Identical in shape to the help-tab check, with its own key, flag constants and log message.
    ''' </summary>
    Friend Function jnINI_HideRibbonTabAbout() As Boolean
        Dim bReturn As Boolean
        Dim bValue As Boolean = IntConstants.GetFlag(148964) <> 0
        If My.Application.gbIsFreeEdition Then
            bReturn = IntConstants.GetFlag(148968) <> 0
        Else
            If CompilerServices.Operators.CompareString(Trim(ReportRunner.jnGetJNRRSetting(StringResources.GetString(6725), StringResources.GetString(638726))), StringResources.GetString(4016), IntConstants.GetFlag(148972) <> 0) = 0 Then
                bValue = IntConstants.GetFlag(148976) <> 0
                Dim bLogged As Boolean = ReportRunner.jnJNRRLogFileUpdate(StringResources.GetString(638763))
            Else
                bValue = IntConstants.GetFlag(148980) <> 0
            End If
            bReturn = bValue
        End If
        Return bReturn
    End Function

    ''' <summary>
    ''' One of the two queries that never log. Both paid branches only pick a flag, so the setting's
    ''' value leaves no trace in the log file.
    ''' </summary>
    Friend Function jnINI_CheckForDisableNewsAndUpdatesCheck() As Boolean
        Dim bReturn As Boolean
        Dim bValue As Boolean = IntConstants.GetFlag(148984) <> 0
        If My.Application.gbIsFreeEdition Then
            bReturn = IntConstants.GetFlag(148988) <> 0
        Else
            ' A mismatch, including any value other than reference string 4016 after trimming,
            ' yields flag 148996.
            If CompilerServices.Operators.CompareString(Trim(ReportRunner.jnGetJNRRSetting(StringResources.GetString(6725), StringResources.GetString(618185))), StringResources.GetString(4016), IntConstants.GetFlag(148992) <> 0) <> 0 Then
                bValue = IntConstants.GetFlag(148996) <> 0
            Else
                bValue = IntConstants.GetFlag(149000) <> 0
            End If
            bReturn = bValue
        End If
        Return bReturn
    End Function

    ''' <summary>
    ''' Also never logs, and uses the inverted mismatch-first test against reference string 4016.
    ''' </summary>
    Friend Function jnINI_CheckForResetLoginAfterCommandTable() As Boolean
        Dim bReturn As Boolean
        Dim bValue As Boolean = IntConstants.GetFlag(149004) <> 0
        If My.Application.gbIsFreeEdition Then
            bReturn = IntConstants.GetFlag(149008) <> 0
        Else
            If CompilerServices.Operators.CompareString(Trim(ReportRunner.jnGetJNRRSetting(StringResources.GetString(6725), StringResources.GetString(638830))), StringResources.GetString(4016), IntConstants.GetFlag(149012) <> 0) <> 0 Then
                bValue = IntConstants.GetFlag(149016) <> 0
            Else
                bValue = IntConstants.GetFlag(149020) <> 0
            End If
            bReturn = bValue
        End If
        Return bReturn
    End Function

    ''' <summary>
    ''' The mismatch-first test again. Here the log call comes before the flag assignment in the
    ''' Else branch, an order that has no effect on the returned value.
    ''' </summary>
    Friend Function jnINI_CheckForPromptEachReportForLogon() As Boolean
        Dim bReturn As Boolean
        Dim bValue As Boolean = IntConstants.GetFlag(149024) <> 0
        If My.Application.gbIsFreeEdition Then
            bReturn = IntConstants.GetFlag(149028) <> 0
        Else
            If CompilerServices.Operators.CompareString(Trim(ReportRunner.jnGetJNRRSetting(StringResources.GetString(6725), StringResources.GetString(638885))), StringResources.GetString(4016), IntConstants.GetFlag(149032) <> 0) <> 0 Then
                bValue = IntConstants.GetFlag(149036) <> 0
            Else
                ' Runs only when the trimmed setting equals reference string 4016.
                Dim bLogged As Boolean = ReportRunner.jnJNRRLogFileUpdate(StringResources.GetString(638934))
                bValue = IntConstants.GetFlag(149040) <> 0
            End If
            bReturn = bValue
        End If
        Return bReturn
    End Function

    ''' <summary>
    ''' Same structure as the logon-prompt check, reading key 639013 and returning flag 149060 on a
    ''' match.
    ''' </summary>
    Friend Function jnINI_CheckForUseINIIDAndPasswordToRunPassedReports() As Boolean
        Dim bReturn As Boolean
        Dim bValue As Boolean = IntConstants.GetFlag(149044) <> 0
        If My.Application.gbIsFreeEdition Then
            bReturn = IntConstants.GetFlag(149048) <> 0
        Else
            If CompilerServices.Operators.CompareString(Trim(ReportRunner.jnGetJNRRSetting(StringResources.GetString(6725), StringResources.GetString(639013))), StringResources.GetString(4016), IntConstants.GetFlag(149052) <> 0) <> 0 Then
                bValue = IntConstants.GetFlag(149056) <> 0
            Else
                Dim bLogged As Boolean = ReportRunner.jnJNRRLogFileUpdate(StringResources.GetString(639088))
                bValue = IntConstants.GetFlag(149060) <> 0
            End If
            bReturn = bValue
        End If
        Return bReturn
    End Function

    ''' <summary>
    ''' Matches against reference string 5832 rather than 4016, so the value that switches this
    ''' option differs from most neighbouring behaviour checks.
    ''' </summary>
    Friend Function jnINI_CheckForEnableViewerRightClickAutoRefresh() As Boolean
        Dim bReturn As Boolean
        Dim bValue As Boolean = IntConstants.GetFlag(149064) <> 0
        If My.Application.gbIsFreeEdition Then
            bReturn = IntConstants.GetFlag(149068) <> 0
        Else
            If CompilerServices.Operators.CompareString(Trim(ReportRunner.jnGetJNRRSetting(StringResources.GetString(6725), StringResources.GetString(639193))), StringResources.GetString(5832), IntConstants.GetFlag(149072) <> 0) <> 0 Then
                bValue = IntConstants.GetFlag(149076) <> 0
            Else
                ' The log entry is written only on the match, before the flag is chosen.
                Dim bLogged As Boolean = ReportRunner.jnJNRRLogFileUpdate(StringResources.GetString(639260))
                bValue = IntConstants.GetFlag(149080) <> 0
            End If
            bReturn = bValue
        End If
        Return bReturn
    End Function

    ''' <summary>
    ''' Also compares against reference string 5832. The only two return values are flags 149096
    ''' (mismatch) and 149100 (match, logged).
    ''' </summary>
    Friend Function jnINI_CheckForSaveINISettingsOnExit() As Boolean
        Dim bReturn As Boolean
        Dim bValue As Boolean = IntConstants.GetFlag(149084) <> 0
        If My.Application.gbIsFreeEdition Then
            bReturn = IntConstants.GetFlag(149088) <> 0
        Else
            If CompilerServices.Operators.CompareString(Trim(ReportRunner.jnGetJNRRSetting(StringResources.GetString(6725), StringResources.GetString(639357))), StringResources.GetString(5832), IntConstants.GetFlag(149092) <> 0) <> 0 Then
                bValue = IntConstants.GetFlag(149096) <> 0
            Else
                Dim bLogged As Boolean = ReportRunner.jnJNRRLogFileUpdate(StringResources.GetString(639400))
                bValue = IntConstants.GetFlag(149100) <> 0
            End If
            bReturn = bValue
        End If
        Return bReturn
    End Function

    ''' <summary>
    ''' Mismatch-first test against reference string 4016. Logging happens only on the matching Else
    ''' branch.
    ''' </summary>
    Friend Function jnINI_CheckForHideViewerToolBarOnMaximize() As Boolean
        Dim bReturn As Boolean
        Dim bValue As Boolean = IntConstants.GetFlag(149104) <> 0
        If My.Application.gbIsFreeEdition Then
            bReturn = IntConstants.GetFlag(149108) <> 0
        Else
            ' Comparison mode for this check comes from flag 149112.
            If CompilerServices.Operators.CompareString(Trim(ReportRunner.jnGetJNRRSetting(StringResources.GetString(6725), StringResources.GetString(639473))), StringResources.GetString(4016), IntConstants.GetFlag(149112) <> 0) <> 0 Then
                bValue = IntConstants.GetFlag(149116) <> 0
            Else
                Dim bLogged As Boolean = ReportRunner.jnJNRRLogFileUpdate(StringResources.GetString(639528))
                bValue = IntConstants.GetFlag(149120) <> 0
            End If
            bReturn = bValue
        End If
        Return bReturn
    End Function

    ''' <summary>
    ''' Mirrors the toolbar check with its own key and flag constants, so toolbar and status-bar
    ''' hiding are configured separately.
    ''' </summary>
    Friend Function jnINI_CheckForHideViewerStatusBarOnMaximize() As Boolean
        Dim bReturn As Boolean
        Dim bValue As Boolean = IntConstants.GetFlag(149124) <> 0
        If My.Application.gbIsFreeEdition Then
            bReturn = IntConstants.GetFlag(149128) <> 0
        Else
            ' Any non-matching value, after trimming, selects flag 149136 without logging.
            If CompilerServices.Operators.CompareString(Trim(ReportRunner.jnGetJNRRSetting(StringResources.GetString(6725), StringResources.GetString(639613))), StringResources.GetString(4016), IntConstants.GetFlag(149132) <> 0) <> 0 Then
                bValue = IntConstants.GetFlag(149136) <> 0
            Else
                ' Logs before assigning flag 149140, and the order does not affect the result.
                Dim bLogged As Boolean = ReportRunner.jnJNRRLogFileUpdate(StringResources.GetString(639672))
                bValue = IntConstants.GetFlag(149140) <> 0
            End If
            bReturn = bValue
        End If
        Return bReturn
    End Function

End Module
