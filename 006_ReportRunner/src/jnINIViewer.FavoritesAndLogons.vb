' Each function here returns one Boolean viewer option by the same three-way rule. In the free
' edition the result is a fixed flag and no setting is read. Otherwise a named setting is read,
' trimmed and compared with a resource string. A match gives one flag value and writes a log line,
' and any other value gives a third flag. Nothing is cached, so every call reads the setting again
' and may log again.
Option Strict Off
Option Explicit On

Imports System.Windows.Forms
Imports Microsoft.VisualBasic.FileIO.FileSystem

Partial Module jnINIViewer

    ''' <summary>
    ''' Returns whether the export-and-open button is hidden, read fresh on each call from the
    ''' edition and the setting.
    ''' </summary>
    Friend Function jnINI_HideExportAndOpenButton() As Boolean
        ' Default result. Each branch below assigns its own value, so the returned value always
        ' comes from the branch taken.
        jnINI_HideExportAndOpenButton = Singletons.IntConstants.GetFlag(149468) <> 0
        ' The free-edition check comes first, so in that edition the setting is never read and
        ' nothing is logged, whatever the setting holds.
        If My.Application.gbIsFreeEdition Then
            jnINI_HideExportAndOpenButton = Singletons.IntConstants.GetFlag(149472) <> 0
        ElseIf CompilerServices.Operators.CompareString(Trim(ReportRunner.jnGetJNRRSetting(Singletons.StringResources.GetString(6725), Singletons.StringResources.GetString(642457))), Singletons.StringResources.GetString(4016), Singletons.IntConstants.GetFlag(149476) <> 0) = 0 Then
            ' Reached when the trimmed setting equals the resource string. CompareString returns 0
            ' on equality, and its third argument, taken from a flag, chooses text
            ' (case-insensitive) or binary comparison. Trim lets a setting with surrounding spaces
            ' still match.
            jnINI_HideExportAndOpenButton = Singletons.IntConstants.GetFlag(149480) <> 0
            ' The log line is written on every call that matches. Callers that query this option
            ' repeatedly add one log entry per call.
            ReportRunner.jnJNRRLogFileUpdate(Singletons.StringResources.GetString(642504))
        Else
            ' Any setting value that does not match after trimming ends up here, including one
            ' that only differs in case when the comparison is binary.
            jnINI_HideExportAndOpenButton = Singletons.IntConstants.GetFlag(149484) <> 0
        End If
    End Function
    ''' <summary>
    ''' Same edition-then-setting rule as the export button, keyed to its own setting name and
    ''' flags. It decides whether the parameter refresh prompt is suppressed.
    ''' </summary>
    Friend Function jnINI_SuppressParameterRefreshPrompt() As Boolean
        jnINI_SuppressParameterRefreshPrompt = Singletons.IntConstants.GetFlag(149488) <> 0
        If My.Application.gbIsFreeEdition Then
            jnINI_SuppressParameterRefreshPrompt = Singletons.IntConstants.GetFlag(149492) <> 0
        ElseIf CompilerServices.Operators.CompareString(Trim(ReportRunner.jnGetJNRRSetting(Singletons.StringResources.GetString(6725), Singletons.StringResources.GetString(642581))), Singletons.StringResources.GetString(4016), Singletons.IntConstants.GetFlag(149496) <> 0) = 0 Then
            ' Matched setting value: the flag result is returned and the matching message is
            ' logged.
            jnINI_SuppressParameterRefreshPrompt = Singletons.IntConstants.GetFlag(149500) <> 0
            ReportRunner.jnJNRRLogFileUpdate(Singletons.StringResources.GetString(642642))
        Else
            jnINI_SuppressParameterRefreshPrompt = Singletons.IntConstants.GetFlag(149504) <> 0
        End If
    End Function
    ''' <summary>
    ''' Drill-down follows the same rule as the others, but the setting value it must match is a
    ''' different resource string from the one every other function here uses. Changing that shared
    ''' string leaves this option unaffected.
    ''' </summary>
    Friend Function jnINI_EnableDrillDown() As Boolean
        jnINI_EnableDrillDown = Singletons.IntConstants.GetFlag(149508) <> 0
        If My.Application.gbIsFreeEdition Then
            jnINI_EnableDrillDown = Singletons.IntConstants.GetFlag(149512) <> 0
        ElseIf CompilerServices.Operators.CompareString(Trim(ReportRunner.jnGetJNRRSetting(Singletons.StringResources.GetString(6725), Singletons.StringResources.GetString(642733))), Singletons.StringResources.GetString(5832), Singletons.IntConstants.GetFlag(149516) <> 0) = 0 Then
            ' Reached only when the trimmed setting equals that drill-down-specific string under
            ' the flag-chosen comparison mode.
            jnINI_EnableDrillDown = Singletons.IntConstants.GetFlag(149520) <> 0
            ReportRunner.jnJNRRLogFileUpdate(Singletons.StringResources.GetString(642764))
        Else
            jnINI_EnableDrillDown = Singletons.IntConstants.GetFlag(149524) <> 0
        End If
    End Function

    ''' <summary>
    ''' Decides whether the legacy no-security label is shown, with the same three outcomes: free
    ''' edition, matched setting, or anything else.
    ''' </summary>
    Friend Function jnINI_ShowLegacyNoSecurityLabel() As Boolean
        jnINI_ShowLegacyNoSecurityLabel = Singletons.IntConstants.GetFlag(149528) <> 0
        If My.Application.gbIsFreeEdition Then
            jnINI_ShowLegacyNoSecurityLabel = Singletons.IntConstants.GetFlag(149532) <> 0
        ElseIf CompilerServices.Operators.CompareString(Trim(ReportRunner.jnGetJNRRSetting(Singletons.StringResources.GetString(6725), Singletons.StringResources.GetString(642825))), Singletons.StringResources.GetString(4016), Singletons.IntConstants.GetFlag(149536) <> 0) = 0 Then
            ' Matched branch. This value and the log entry that follows only appear outside the
            ' free edition.
            jnINI_ShowLegacyNoSecurityLabel = Singletons.IntConstants.GetFlag(149540) <> 0
            ReportRunner.jnJNRRLogFileUpdate(Singletons.StringResources.GetString(642876))
        Else
            jnINI_ShowLegacyNoSecurityLabel = Singletons.IntConstants.GetFlag(149544) <> 0
        End If
    End Function

    ''' <summary>
    ''' The three connection-credential options share the same section and match string. They differ
    ''' only in the setting key, log message and flags, so each connection kind can be set on its
    ''' own.
    ''' </summary>
    Friend Function jnINI_DisableIDAndPasswordsForXBaseConnections() As Boolean
        jnINI_DisableIDAndPasswordsForXBaseConnections = Singletons.IntConstants.GetFlag(149548) <> 0
        If My.Application.gbIsFreeEdition Then
            jnINI_DisableIDAndPasswordsForXBaseConnections = Singletons.IntConstants.GetFlag(149552) <> 0
        ElseIf CompilerServices.Operators.CompareString(Trim(ReportRunner.jnGetJNRRSetting(Singletons.StringResources.GetString(6725), Singletons.StringResources.GetString(627519))), Singletons.StringResources.GetString(4016), Singletons.IntConstants.GetFlag(149556) <> 0) = 0 Then
            ' xBase connections: a matched setting returns this flag and logs its message.
            jnINI_DisableIDAndPasswordsForXBaseConnections = Singletons.IntConstants.GetFlag(149560) <> 0
            ReportRunner.jnJNRRLogFileUpdate(Singletons.StringResources.GetString(627600))
        Else
            jnINI_DisableIDAndPasswordsForXBaseConnections = Singletons.IntConstants.GetFlag(149564) <> 0
        End If
    End Function
    ''' <summary>
    ''' Same rule as the xBase option, applied to XML connections through a separate setting key.
    ''' </summary>
    Friend Function jnINI_DisableIDAndPasswordsForXMLConnections() As Boolean
        jnINI_DisableIDAndPasswordsForXMLConnections = Singletons.IntConstants.GetFlag(149568) <> 0
        If My.Application.gbIsFreeEdition Then
            jnINI_DisableIDAndPasswordsForXMLConnections = Singletons.IntConstants.GetFlag(149572) <> 0
        ElseIf CompilerServices.Operators.CompareString(Trim(ReportRunner.jnGetJNRRSetting(Singletons.StringResources.GetString(6725), Singletons.StringResources.GetString(627711))), Singletons.StringResources.GetString(4016), Singletons.IntConstants.GetFlag(149576) <> 0) = 0 Then
            ' XML connections matched branch. Its log message differs from the xBase one, so the
            ' log shows which option fired.
            jnINI_DisableIDAndPasswordsForXMLConnections = Singletons.IntConstants.GetFlag(149580) <> 0
            ReportRunner.jnJNRRLogFileUpdate(Singletons.StringResources.GetString(627788))
        Else
            jnINI_DisableIDAndPasswordsForXMLConnections = Singletons.IntConstants.GetFlag(149584) <> 0
        End If
    End Function
    ''' <summary>
    ''' Same rule applied to Access/Excel connections, with its own setting key and flags.
    ''' </summary>
    Friend Function jnINI_DisableIDAndPasswordsForAccessExcelConnections() As Boolean
        jnINI_DisableIDAndPasswordsForAccessExcelConnections = Singletons.IntConstants.GetFlag(149588) <> 0
        If My.Application.gbIsFreeEdition Then
            jnINI_DisableIDAndPasswordsForAccessExcelConnections = Singletons.IntConstants.GetFlag(149592) <> 0
        ElseIf CompilerServices.Operators.CompareString(Trim(ReportRunner.jnGetJNRRSetting(Singletons.StringResources.GetString(6725), Singletons.StringResources.GetString(627895))), Singletons.StringResources.GetString(4016), Singletons.IntConstants.GetFlag(149596) <> 0) = 0 Then
            jnINI_DisableIDAndPasswordsForAccessExcelConnections = Singletons.IntConstants.GetFlag(149600) <> 0
            ' Logged only for the Access/Excel option when its setting matches.
            ReportRunner.jnJNRRLogFileUpdate(Singletons.StringResources.GetString(627988))
        Else
            jnINI_DisableIDAndPasswordsForAccessExcelConnections = Singletons.IntConstants.GetFlag(149604) <> 0
        End If
    End Function

    ''' <summary>
    ''' Decides whether the save-template button is hidden.
    ''' </summary>
    Friend Function jnINI_HideSaveTemplateButton() As Boolean
        jnINI_HideSaveTemplateButton = Singletons.IntConstants.GetFlag(149608) <> 0
        If My.Application.gbIsFreeEdition Then
            jnINI_HideSaveTemplateButton = Singletons.IntConstants.GetFlag(149612) <> 0
        ElseIf CompilerServices.Operators.CompareString(Trim(ReportRunner.jnGetJNRRSetting(Singletons.StringResources.GetString(6725), Singletons.StringResources.GetString(642957))), Singletons.StringResources.GetString(4016), Singletons.IntConstants.GetFlag(149616) <> 0) = 0 Then
            ' Matched setting: returns this flag and logs. The free edition skips this branch
            ' entirely.
            jnINI_HideSaveTemplateButton = Singletons.IntConstants.GetFlag(149620) <> 0
            ReportRunner.jnJNRRLogFileUpdate(Singletons.StringResources.GetString(643002))
        Else
            jnINI_HideSaveTemplateButton = Singletons.IntConstants.GetFlag(149624) <> 0
        End If
    End Function
    ''' <summary>
    ''' Decides whether the favorites button is hidden. It is independent of the lock option below:
    ''' each reads its own key, so both can be set at once.
    ''' </summary>
    Friend Function jnINI_HideFavoritesButton() As Boolean
        jnINI_HideFavoritesButton = Singletons.IntConstants.GetFlag(149628) <> 0
        If My.Application.gbIsFreeEdition Then
            jnINI_HideFavoritesButton = Singletons.IntConstants.GetFlag(149632) <> 0
        ElseIf CompilerServices.Operators.CompareString(Trim(ReportRunner.jnGetJNRRSetting(Singletons.StringResources.GetString(6725), Singletons.StringResources.GetString(643077))), Singletons.StringResources.GetString(4016), Singletons.IntConstants.GetFlag(149636) <> 0) = 0 Then
            ' Matched setting for hiding favorites: returns this flag and logs.
            jnINI_HideFavoritesButton = Singletons.IntConstants.GetFlag(149640) <> 0
            ReportRunner.jnJNRRLogFileUpdate(Singletons.StringResources.GetString(643116))
        Else
            jnINI_HideFavoritesButton = Singletons.IntConstants.GetFlag(149644) <> 0
        End If
    End Function
    ''' <summary>
    ''' Decides whether the favorites button is locked, by the same rule with its own key and flags.
    ''' </summary>
    Friend Function jnINI_LockFavoritesButton() As Boolean
        jnINI_LockFavoritesButton = Singletons.IntConstants.GetFlag(149648) <> 0
        If My.Application.gbIsFreeEdition Then
            jnINI_LockFavoritesButton = Singletons.IntConstants.GetFlag(149652) <> 0
        ElseIf CompilerServices.Operators.CompareString(Trim(ReportRunner.jnGetJNRRSetting(Singletons.StringResources.GetString(6725), Singletons.StringResources.GetString(643185))), Singletons.StringResources.GetString(4016), Singletons.IntConstants.GetFlag(149656) <> 0) = 0 Then
            ' Matched setting for locking favorites. As in every function here, a non-matching or
            ' absent value falls through to the final branch instead.
            jnINI_LockFavoritesButton = Singletons.IntConstants.GetFlag(149660) <> 0
            ReportRunner.jnJNRRLogFileUpdate(Singletons.StringResources.GetString(643224))
        Else
            ' Fallback for a setting value that does not match.
            jnINI_LockFavoritesButton = Singletons.IntConstants.GetFlag(149664) <> 0
        End If
    End Function

End Module
