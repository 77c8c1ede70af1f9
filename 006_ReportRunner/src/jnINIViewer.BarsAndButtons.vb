' Reads per-feature switches for the report viewer's bars and buttons, plus one numeric auto-close
' interval, from settings looked up by keys built on the application path. Each Boolean function
' follows the same order. A security level of 2, or the free-edition flag in the main form's
' settings, returns True before any setting is read. Otherwise the value from jn_CheckINISetting
' is compared with two accepted strings from jnColString, and only a match gives True. Every
' function reads shared state in modGlobal and gfrmMain, so gfrmMain and its oSettings must exist
' before any call.
Option Strict Off
Option Explicit On

Partial Module jnINIViewer

    Friend Function jnINI_HideRightDataConnectionBar() As Boolean
        Dim gbResult As Boolean
        gbResult = False
        ' Both early exits skip the settings lookup entirely, so a user at security level 2 or on
        ' the free edition gets True whatever the stored value is.
        If modGlobal.glSecurityLevel = 2 Then Return True
        If modGlobal.gfrmMain.oSettings.gbIsFreeEdition = True Then Return True
        Dim Setting As String
        ' The key is App_Path() joined with a string-table entry, so each function in this module
        ' reads its own entry relative to the application folder.
        Setting = jn_CheckINISetting(App_Path() & jnColString(267))
        If Setting = "" Then gbResult = False
        ' Either of the two accepted strings counts as a match. Any other text, including an empty
        ' value, leaves the initial False in place.
        If Setting = jnColString(573) Or Setting = jnColString(6732) Then gbResult = True
        Return gbResult
    End Function 'jnINI_HideRightDataConnectionBar

    Friend Function jnINI_HideBottomRecordSelectionBar() As Boolean
        Dim gbResult As Boolean
        gbResult = False
        If modGlobal.glSecurityLevel = 2 Then Return True
        If modGlobal.gfrmMain.oSettings.gbIsFreeEdition = True Then Return True
        Dim Setting As String
        Setting = jn_CheckINISetting(App_Path() & jnColString(276))
        
        If Setting = "" Then gbResult = False
        If Setting = jnColString(573) Or Setting = jnColString(6732) Then gbResult = True
        ' Unlike the other functions here, this one has a side effect: when the setting gives
        ' True, it clicks the main form's record-selection minimize button. The early returns
        ' above give True without clicking it.
        If gbResult Then gfrmMain.ButtonItemRecSelMinimize.PerformClick()
        Return gbResult
    End Function 'jnINI_HideBottomRecordSelectionBar

    Friend Function jnINI_DisableUserConfigurationOfLeftBrowseBar() As Boolean
        Dim gbResult As Boolean
        gbResult = False
        If modGlobal.glSecurityLevel = 2 Then Return True
        If modGlobal.gfrmMain.oSettings.gbIsFreeEdition = True Then Return True
        
        Dim Setting As String
        Setting = jn_CheckINISetting(App_Path() & jnColString(287))
        If Setting = "" Then gbResult = False
        If Setting = jnColString(573) Or Setting = jnColString(6732) Then gbResult = True
        Return gbResult
    End Function 'jnINI_DisableUserConfigurationOfLeftBrowseBar

    Friend Function jnINI_DisableUserConfigurationOfRightDataConnectionBar() As Boolean
        Dim gbResult As Boolean
        gbResult = False
        If modGlobal.glSecurityLevel = 2 Then Return True
        If modGlobal.gfrmMain.oSettings.gbIsFreeEdition = True Then Return True
        
        Dim Setting As String
        Setting = jn_CheckINISetting(App_Path() & jnColString(297))
        If Setting = "" Then gbResult = False
        If Setting = jnColString(573) Or Setting = jnColString(6732) Then gbResult = True
        Return gbResult
    End Function 'jnINI_DisableUserConfigurationOfRightDataConnectionBar

    Friend Function jnINI_DisableUserConfigurationOfBottomRecordSelectionBar() As Boolean
        Dim gbResult As Boolean
        gbResult = False
        If modGlobal.glSecurityLevel = 2 Then Return True
        If modGlobal.gfrmMain.oSettings.gbIsFreeEdition = True Then Return True
        
        Dim Setting As String
        Setting = jn_CheckINISetting(App_Path() & jnColString(307))

        If Setting = "" Then gbResult = False
        If Setting = jnColString(573) Or Setting = jnColString(6732) Then gbResult = True
        Return gbResult
    End Function 'jnINI_DisableUserConfigurationOfBottomRecordSelectionBar

    Friend Function jnINI_HideRefreshButtonForSavedData() As Boolean
        Dim gbResult As Boolean
        gbResult = False
        If modGlobal.glSecurityLevel = 2 Then Return True
        If modGlobal.gfrmMain.oSettings.gbIsFreeEdition = True Then Return True
        
        Dim Setting As String
        Setting = jn_CheckINISetting(App_Path() & jnColString(317))
        If Setting = "" Then gbResult = False
        If Setting = jnColString(573) Or Setting = jnColString(6732) Then gbResult = True
        Return gbResult
    End Function 'jnINI_HideRefreshButtonForSavedData

    Friend Function jnINI_HidePrinterSetupButton() As Boolean
        Dim gbResult As Boolean
        gbResult = False
        If modGlobal.glSecurityLevel = 2 Then Return True
        If modGlobal.gfrmMain.oSettings.gbIsFreeEdition = True Then Return True
        Dim Setting As String
        Setting = jn_CheckINISetting(App_Path() & jnColString(328))
        If Setting = "" Then gbResult = False
        If Setting = jnColString(573) Or Setting = jnColString(6732) Then gbResult = True
        Return gbResult

    End Function 'jnINI_HidePrinterSetupButton

    Friend Function jnINI_HideExportButton() As Boolean
        Dim gbResult As Boolean
        gbResult = False
        If modGlobal.glSecurityLevel = 2 Then Return True
        If modGlobal.gfrmMain.oSettings.gbIsFreeEdition = True Then Return True
        
        Dim Setting As String
        Setting = jn_CheckINISetting(App_Path() & jnColString(338))
        If Setting = "" Then gbResult = False
        If Setting = jnColString(573) Or Setting = jnColString(6732) Then gbResult = True
        Return gbResult

    End Function 'jnINI_HideExportButton

    Friend Function jnINI_HideGroupTreeButton() As Boolean
        Dim gbResult As Boolean
        gbResult = False
        If modGlobal.glSecurityLevel = 2 Then Return True
        If modGlobal.gfrmMain.oSettings.gbIsFreeEdition = True Then Return True
        
        Dim Setting As String
        Setting = jn_CheckINISetting(App_Path() & jnColString(346))
        If Setting = "" Then gbResult = False
        If Setting = jnColString(573) Or Setting = jnColString(6732) Then gbResult = True
        Return gbResult

    End Function 'jnINI_HideGroupTreeButton

    Friend Function jnINI_HidePrintButton() As Boolean
        Dim gbResult As Boolean
        gbResult = False
        If modGlobal.glSecurityLevel = 2 Then Return True
        If modGlobal.gfrmMain.oSettings.gbIsFreeEdition = True Then Return True
        
        Dim Setting As String
        Setting = jn_CheckINISetting(App_Path() & jnColString(354))
        If Setting = "" Then gbResult = False
        If Setting = jnColString(573) Or Setting = jnColString(6732) Then gbResult = True
        Return gbResult

    End Function 'jnINI_HidePrintButton

    ''' <summary>
    ''' The early exits apply here too, so security level 2 and the free edition also get True from
    ''' this function.
    ''' </summary>
    Friend Function jnINI_ShowParametersPanelFor2008AndGreater() As Boolean
        Dim gbResult As Boolean
        gbResult = False
        If modGlobal.glSecurityLevel = 2 Then Return True
        If modGlobal.gfrmMain.oSettings.gbIsFreeEdition = True Then Return True
        
        Dim Setting As String
        Setting = jn_CheckINISetting(App_Path() & jnColString(363))
        If Setting = "" Then gbResult = False
        If Setting = jnColString(573) Or Setting = jnColString(6732) Then gbResult = True
        Return gbResult

    End Function 'jnINI_ShowParametersPanelFor2008AndGreater

    ''' <summary>
    ''' Returns a minute count rather than a flag and has no security-level check. Only the free
    ''' edition short-circuits.
    ''' </summary>
    Friend Function jnINI_EnableAutoCloseViewerWindowsAtHowManyMinutes() As Integer
        Dim giResult As Integer
        Dim Setting As String
        ' The starting value is the module's current inactivity time, so a setting that fails the
        ' text check below returns this value unchanged.
        giResult = modAUX.giReportInactivityMaxTime
        
        If modGlobal.gfrmMain.oSettings.gbIsFreeEdition = True Then
            ' The free edition gets the fixed default constant, which is separate from
            ' giReportInactivityMaxTime, the value used when the setting does not pass the check.
            Return cintEnableAutoCloseViewerWindowsAtHowManyMinutesDefault
        End If
        
        Setting = jn_CheckINISetting(App_Path() & jnColString(372))
        ' InStr returns the 1-based position of the jnColString(314) text within the setting,
        ' compared case-insensitively, or 0 if it is absent. With Option Strict Off that Integer
        ' is read as a Boolean, so a match at position 3 enters the block, while 0 skips it. An
        ' empty setting also gives 0.
        If InStr(Setting, jnColString(314), CompareMethod.Text) Then
            ' Logs the raw setting text before conversion, so the value being applied can be
            ' traced in the log.
            jnLogMessage(jnColString(369) & Setting)
            Try
                ' CInt converts the whole setting text, not only the part after the matched text.
                ' Any conversion failure is caught below instead of propagating to the caller.
                giResult = CInt(Setting)
            Catch ex As Exception
                jnLogMessage(jnColString(381))
                ' A value that cannot be converted is logged and replaced by the same default
                ' constant that the free edition uses.
                giResult = cintEnableAutoCloseViewerWindowsAtHowManyMinutesDefault
            End Try
            
        End If

        Return giResult
    End Function 'jnINI_EnableAutoCloseViewerWindowsAtHowManyMinutes

End Module
