Partial Module jnINIViewer

    'Declare the Multi User File location for the modMultiUserHelper procedure
    Private strMultiUserConfigFileLocation As String = My.Computer.FileSystem.SpecialDirectories.AllUsersApplicationData & "\RentaNor\MultiUserConfig.ini"

    ''' <summary>
    ''' Checks whether or not the show all reports directory should be displayed on startup or not
    ''' </summary>
    ''' <returns>Boolean value</returns>
    Friend Function jnINI_SetShowAllDirectories() As Boolean
        ' The portable file decides which source is used. Any exception while reading either file
        ' sends control to the catch block below, which supplies the value instead.
        Dim boolCheck As Boolean = False
        Dim boolMultiUserCheck As Boolean = False

        'Check if this the free edition and if the settings should be accessable
        If gbIsFreeEdition = True Then
            'Portable version is free so all settings can be accessible in the free edition
            Return Get_SettingsFromFile("Settings", "Force Show All Reports Directory Free")
        End If

        'If not in legacy mode then check the multi user config file
        Try
            ' This method uses "Multi User Mode" from the portable file to choose between
            ' the multi-user and portable sources, as the Hide methods do.
            boolMultiUserCheck = cBoolCheck(INIGetString(gblnPortableModeCrippled, "Settings", "Multi User Mode"))

            'Check if the user is in multi user mode
            If boolMultiUserCheck = True Then
                'Get the show all directories data from the multi user config
                boolCheck = cBoolCheck(INIGetString(strMultiUserConfigFileLocation, "Settings", "Set Show All Directories Multi"))
            Else
                'Get the show all directories data from the portable config
                boolCheck = cBoolCheck(INIGetString(gblnPortableModeCrippled, "Settings", "Set Show All Directories Port"))

            End If
        Catch ex As Exception
            ' Any failure in the reads above falls back to the paid-edition key, not the Free key.
            boolCheck = Get_SettingsFromFile("Settings", "Force Show All Reports Directory")
            ' The error is logged with gblnPortableMode, while the reads above use
            ' gblnPortableModeCrippled.
            AddToErrorLog(gblnPortableMode, "Settings", ex)

        End Try

        Return boolCheck

    End Function

    ''' <summary>
    ''' Check whether or not to lock the view button or not based on reading the network directory 
    ''' or the portable ini file
    ''' </summary>
    ''' <returns>Boolean value</returns>
    Friend Function jnINI_LockViewButton() As Boolean
        ' Order of reads: the Free key for the free edition, then "View Type", then the Old key or
        ' the New key. When the New key is used, it picks between the plain lock key and the
        ' Folder lock key.
        Dim boolMultiUserCheck As Boolean = False
        Dim boolCheck As Boolean = False

        'Check if this the free edition and if the settings should be accessable
        If gbIsFreeEdition = True Then
            'Portable version is free so all settings can be accessible in the free edition
            Return Get_SettingsFromFile("Settings", "Hide View Folder Free")
        End If

        'Code for actual edition
        If cBoolCheck(INIGetString(gblnPortableModeCrippled, "Settings", "View Type")) Then
            ' When "View Type" is true, the Old key alone is the result and neither lock key is
            ' read.
            boolMultiUserCheck = Get_SettingsFromFile("Settings", "Disable View Old")
            Return boolMultiUserCheck
        Else
            ' The New key is never returned itself. It only selects which lock key is read below.
            boolMultiUserCheck = Get_SettingsFromFile("Settings", "Disable View New")
        End If

        ' False selects the plain button key and True selects the Folder variant.
        If boolMultiUserCheck = False Then
            boolCheck = Get_SettingsFromFile("Settings", "Lock View Button")
        Else
            boolCheck = Get_SettingsFromFile("Settings", "Lock View Folder Button")
        End If

        Return boolCheck

    End Function

    ''' <summary>
    ''' Check whether or not to lock the view saved reports button or not based on reading the network directory 
    ''' or the portable ini file
    ''' </summary>
    ''' <returns>Boolean value</returns>
    Friend Function jnINI_LockViewSavedButton() As Boolean
        ' Same order as jnINI_LockViewButton, using the View Saved keys.
        Dim boolMultiUserCheck As Boolean = False
        Dim boolCheck As Boolean = False

        'Check if this the free edition and if the settings should be accessable
        If gbIsFreeEdition = True Then
            'Portable version is free so all settings can be accessible in the free edition
            Return Get_SettingsFromFile("Settings", "Hide View Saved Free")
        End If

        'Code for actual edition
        If cBoolCheck(INIGetString(gblnPortableModeCrippled, "Settings", "View Type")) Then
            ' When "View Type" is true, the Old key is returned directly.
            boolMultiUserCheck = Get_SettingsFromFile("Settings", "Disable View Saved Old")
            Return boolMultiUserCheck
        Else
            boolMultiUserCheck = Get_SettingsFromFile("Settings", "Disable View Saved New")
        End If

        ' False reads the plain key and True reads the Folder key.
        If boolMultiUserCheck = False Then
            boolCheck = Get_SettingsFromFile("Settings", "Lock View Saved Button")
        Else
            boolCheck = Get_SettingsFromFile("Settings", "Lock View Saved Folder Button")
        End If

        Return boolCheck

    End Function

    ''' <summary>
    ''' Check whether or not to lock the report information button or not based on reading the network directory 
    ''' or the portable ini file
    ''' </summary>
    ''' <returns>Boolean value</returns>
    Friend Function jnINI_LockReportInformationButton() As Boolean
        ' Same order as jnINI_LockViewButton, using the Report Information keys.
        Dim boolMultiUserCheck As Boolean = False
        Dim boolCheck As Boolean = False

        'Check if this the free edition and if the settings should be accessable
        If gbIsFreeEdition = True Then
            'Portable version is free so all settings can be accessible in the free edition
            Return Get_SettingsFromFile("Settings", "Report Information Lock Free")
        End If

        'Code for actual edition
        If cBoolCheck(INIGetString(gblnPortableModeCrippled, "Settings", "View Type")) Then
            ' When "View Type" is true, the Old key is returned directly.
            boolMultiUserCheck = Get_SettingsFromFile("Settings", "Disable Report Information Old")
            Return boolMultiUserCheck
        Else
            boolMultiUserCheck = Get_SettingsFromFile("Settings", "Disable Report Information New")
        End If

        ' False reads the plain key and True reads the Folder key.
        If boolMultiUserCheck = False Then
            boolCheck = Get_SettingsFromFile("Settings", "Lock Report Information Button")
        Else
            boolCheck = Get_SettingsFromFile("Settings", "Lock Report Information Folder Button")
        End If

        Return boolCheck

    End Function

    ''' <summary>
    ''' Check whether or not to display the view button or not based on reading the network directory 
    ''' or the portable ini file
    ''' </summary>
    ''' <returns>Boolean value</returns>
    Friend Function jnINI_HideViewButton() As Boolean
        ' This method has no "View Type" step. It chooses between the multi-user file and the
        ' portable file instead.
        Dim boolCheck As Boolean = False
        'Check if multi user mode is being used
        Dim boolMultiUser As Boolean = Get_SettingsFromFile("Settings", "Multi User Mode")

        'Check if this the free edition and if the settings should be accessable
        If gbIsFreeEdition = True Then
            'Portable version is free so all settings can be accessible in the free edition
            Return Get_SettingsFromFile("Settings", "Show View Folder Button Free")
        End If

        'Check if multi user mode is being used
        If boolMultiUser = True Then
            ' The multi-user and portable files use different key names for this setting. Renaming
            ' one key does not rename the other.
            boolCheck = cBoolCheck(INIGetString(strMultiUserConfigFileLocation, "Settings", "Hide View Folder Multi"))
        Else
            boolCheck = cBoolCheck(INIGetString(gblnPortableModeCrippled, "Settings", "Hide View Button Port"))
        End If

        Return boolCheck

    End Function

    ''' <summary>
    ''' Check whether or not to display the view saved reports button or not based on reading the network directory 
    ''' or the portable ini file
    ''' </summary>
    ''' <returns>Boolean value</returns>
    Friend Function jnINI_HideViewSavedButton() As Boolean
        ' Same pattern as jnINI_HideViewButton: "Multi User Mode" is read before the free-edition
        ' check, so it is read in every edition.
        Dim boolCheck As Boolean = False
        'Check if multi user mode is being used
        Dim boolMultiUser As Boolean = Get_SettingsFromFile("Settings", "Multi User Mode")

        'Check if this the free edition and if the settings should be accessable
        If gbIsFreeEdition = True Then
            'Portable version is free so all settings can be accessible in the free edition
            Return Get_SettingsFromFile("Settings", "Show View Saved Button Free")
        End If

        'Check if multi user mode is being used
        If boolMultiUser = True Then
            ' The multi-user key name differs from the portable key name below.
            boolCheck = cBoolCheck(INIGetString(strMultiUserConfigFileLocation, "Settings", "Hide View Saved Folder Multi"))
        Else
            boolCheck = cBoolCheck(INIGetString(gblnPortableModeCrippled, "Settings", "Hide View Saved Button Port"))
        End If

        Return boolCheck

    End Function

    ''' <summary>
    ''' Check whether or not to display the report information button or not based on reading the network directory 
    ''' or the portable ini file
    ''' </summary>
    ''' <returns>Boolean value</returns>
    Friend Function jnINI_HideReportInformationButton() As Boolean
        ' Same order as jnINI_LockViewButton, but the Old and New keys here are named Hide rather
        ' than Disable.
        Dim boolMultiUserCheck As Boolean = False
        Dim boolCheck As Boolean = False

        'Check if this the free edition and if the settings should be accessable
        If gbIsFreeEdition = True Then
            'Portable version is free so all settings can be accessible in the free edition
            Return Get_SettingsFromFile("Settings", "Show View Report Information Button Free")
        End If

        'Code for actual edition
        If cBoolCheck(INIGetString(gblnPortableModeCrippled, "Settings", "View Type")) Then
            ' When "View Type" is true, the Old key is returned directly.
            boolMultiUserCheck = Get_SettingsFromFile("Settings", "Hide Report Information Old")
            Return boolMultiUserCheck
        Else
            boolMultiUserCheck = Get_SettingsFromFile("Settings", "Hide Report Information New")
        End If

        ' False reads the plain key and True reads the Folder key.
        If boolMultiUserCheck = False Then
            boolCheck = Get_SettingsFromFile("Settings", "Hide Report Information Button")
        Else
            boolCheck = Get_SettingsFromFile("Settings", "Hide Report Information Folder Button")
        End If

        Return boolCheck

    End Function

    ''' <summary>
    ''' Check whether or not to display the advanced data connection button or not based on reading the network directory 
    ''' or the portable ini file
    ''' </summary>
    ''' <returns>Boolean value</returns>
    Friend Function jnINI_HideAdvancedDataConnectionButton() As Boolean
        ' Same order as jnINI_LockViewButton, using the advanced connection Hide keys.
        Dim boolMultiUserCheck As Boolean = False
        Dim boolCheck As Boolean = False

        'Check if this the free edition and if the settings should be accessable
        If gbIsFreeEdition = True Then
            'Portable version is free so all settings can be accessible in the free edition
            Return Get_SettingsFromFile("Settings", "Hide Advanced Connection Free")
        End If

        'Code for actual edition
        If cBoolCheck(INIGetString(gblnPortableModeCrippled, "Settings", "View Type")) Then
            ' When "View Type" is true, the Old key is returned directly.
            boolMultiUserCheck = Get_SettingsFromFile("Settings", "Hide Advanced Connection Button Old")
            Return boolMultiUserCheck
        Else
            boolMultiUserCheck = Get_SettingsFromFile("Settings", "Hide Advanced Connection Button New")
        End If

        ' False reads the plain key and True reads the Folder key.
        If boolMultiUserCheck = False Then
            boolCheck = Get_SettingsFromFile("Settings", "Hide Advanced Data Connection Button")
        Else
            boolCheck = Get_SettingsFromFile("Settings", "Hide Advanced Data Connection Folder Button")
        End If

        Return boolCheck

    End Function

    ''' <summary>
    ''' Gets whether or not the advanced data connection button should be locked or not
    ''' </summary>
    ''' <returns>Boolean value</returns>
    Friend Function jnINI_LockAdvancedDataConnectionButton() As Boolean
        ' In the free edition this reads the same key as jnINI_HideAdvancedDataConnectionButton,
        ' so both return the same value there.
        Dim boolMultiUserCheck As Boolean = False
        Dim boolCheck As Boolean = False

        'Check if this the free edition and if the settings should be accessable
        If gbIsFreeEdition = True Then
            'Portable version is free so all settings can be accessible in the free edition
            Return Get_SettingsFromFile("Settings", "Hide Advanced Connection Free")
        End If

        'Code for actual edition
        If cBoolCheck(INIGetString(gblnPortableModeCrippled, "Settings", "View Type")) Then
            ' When "View Type" is true, the Old key is returned directly.
            boolMultiUserCheck = Get_SettingsFromFile("Settings", "Lock Advanced Connection Button Old")
            Return boolMultiUserCheck
        Else
            boolMultiUserCheck = Get_SettingsFromFile("Settings", "Lock Advanced Connection Button New")
        End If

        ' False reads the plain key and True reads the Folder key.
        If boolMultiUserCheck = False Then
            boolCheck = Get_SettingsFromFile("Settings", "Lock Advanced Data Connection Button")
        Else
            boolCheck = Get_SettingsFromFile("Settings", "Lock Advanced Data Connection Folder Button")
        End If

        Return boolCheck

    End Function

    ''' <summary>
    ''' Gets whether or not the left browse bar should be locked or not
    ''' </summary>
    ''' <returns>Boolean value</returns>
    Friend Function jnINI_LockLeftBrowseBar() As Boolean
        ' Same order as jnINI_LockViewButton, using the Left Browse Bar keys.
        Dim boolMultiUserCheck As Boolean = False
        Dim boolCheck As Boolean = False

        'Check if this the free edition and if the settings should be accessable
        If gbIsFreeEdition = True Then
            'Portable version is free so all settings can be accessible in the free edition
            Return Get_SettingsFromFile("Settings", "Lock Left Browse Bar Free")
        End If

        'Code for actual edition
        If cBoolCheck(INIGetString(gblnPortableModeCrippled, "Settings", "View Type")) Then
            ' When "View Type" is true, the Old key is returned directly.
            boolMultiUserCheck = Get_SettingsFromFile("Settings", "Lock Left Browse Bar Old")
            Return boolMultiUserCheck
        Else
            boolMultiUserCheck = Get_SettingsFromFile("Settings", "Lock Left Browse Bar New")
        End If

        ' False reads the plain key and True reads the Folder key.
        If boolMultiUserCheck = False Then
            boolCheck = Get_SettingsFromFile("Settings", "Lock Left Browse Bar")
        Else
            boolCheck = Get_SettingsFromFile("Settings", "Lock Left Browse Bar Folder")
        End If

        Return boolCheck

    End Function

    ''' <summary>
    ''' Gets whether or not the Right Data Connection Bar should be locked
    ''' </summary>
    ''' <returns>Boolean value</returns>
    Friend Function jnINI_LockRightDataConnectionBar() As Boolean
        ' Same order as jnINI_LockViewButton, using the Right Data Connection keys.
        Dim boolMultiUserCheck As Boolean = False
        Dim boolCheck As Boolean = False

        'Check if this the free edition and if the settings should be accessable
        If gbIsFreeEdition = True Then
            'Portable version is free so all settings can be accessible in the free edition
            Return Get_SettingsFromFile("Settings", "Lock Right Data Connection Free")
        End If

        'Code for actual edition
        If cBoolCheck(INIGetString(gblnPortableModeCrippled, "Settings", "View Type")) Then
            ' When "View Type" is true, the Old key is returned directly.
            boolMultiUserCheck = Get_SettingsFromFile("Settings", "Lock Right Data Connection Old")
            Return boolMultiUserCheck
        Else
            boolMultiUserCheck = Get_SettingsFromFile("Settings", "Lock Right Data Connection New")
        End If

        ' False reads the plain key and True reads the Folder key.
        If boolMultiUserCheck = False Then
            boolCheck = Get_SettingsFromFile("Settings", "Lock Right Data Connection")
        Else
            boolCheck = Get_SettingsFromFile("Settings", "Lock Right Data Connection Folder")
        End If

        Return boolCheck

    End Function

    ''' <summary>
    ''' Gets whether or not the Bottom Record Selection Expression Bar should be locked 
    ''' </summary>
    ''' <returns>Boolean value</returns>
    Friend Function jnINI_LockBottomRecordSelectionBar() As Boolean
        ' Same order as jnINI_LockViewButton, using the Bottom Record Selection Bar keys.
        Dim boolMultiUserCheck As Boolean = False
        Dim boolCheck As Boolean = False

        'Check if this the free edition and if the settings should be accessable
        If gbIsFreeEdition = True Then
            'Portable version is free so all settings can be accessible in the free edition
            Return Get_SettingsFromFile("Settings", "Lock Bottom Record Selection Bar Free")
        End If

        'Code for actual edition
        If cBoolCheck(INIGetString(gblnPortableModeCrippled, "Settings", "View Type")) Then
            ' When "View Type" is true, the Old key is returned directly.
            boolMultiUserCheck = Get_SettingsFromFile("Settings", "Lock Bottom Record Selection Bar Old")
            Return boolMultiUserCheck
        Else
            boolMultiUserCheck = Get_SettingsFromFile("Settings", "Lock Bottom Record Selection Bar New")
        End If

        ' False reads the plain key and True reads the Folder key.
        If boolMultiUserCheck = False Then
            boolCheck = Get_SettingsFromFile("Settings", "Lock Bottom Record Selection Bar")
        Else
            boolCheck = Get_SettingsFromFile("Settings", "Lock Bottom Record Selection Bar Folder")
        End If

        Return boolCheck

    End Function

    ''' <summary>
    ''' Gets whether or not the Left Browse Bar should be hidden
    ''' </summary>
    ''' <returns>Boolean value</returns>
    Friend Function jnINI_HideLeftBrowseBar() As Boolean
        ' Same order as jnINI_LockViewButton, using the Hide Left Browse Bar keys.
        Dim boolMultiUserCheck As Boolean = False
        Dim boolCheck As Boolean = False

        'Check if this the free edition and if the settings should be accessable
        If gbIsFreeEdition = True Then
            'Portable version is free so all settings can be accessible in the free edition
            Return Get_SettingsFromFile("Settings", "Hide Left Browse Bar Free")
        End If

        'Code for actual edition
        If cBoolCheck(INIGetString(gblnPortableModeCrippled, "Settings", "View Type")) Then
            ' When "View Type" is true, the Old key is returned directly.
            boolMultiUserCheck = Get_SettingsFromFile("Settings", "Hide Left Browse Bar Old")
            Return boolMultiUserCheck
        Else
            boolMultiUserCheck = Get_SettingsFromFile("Settings", "Hide Left Browse Bar New")
        End If

        ' False reads the plain key and True reads the Folder key.
        If boolMultiUserCheck = False Then
            boolCheck = Get_SettingsFromFile("Settings", "Hide Left Browse Bar")
        Else
            boolCheck = Get_SettingsFromFile("Settings", "Hide Left Browse Bar Folder")
        End If

        Return boolCheck

    End Function

    ''' <summary>
    ''' Gets whether or not Right Data Connection Bar should be automatically hidden
    ''' after making a data selection
    ''' </summary>
    ''' <returns>Boolean value</returns>
    Friend Function jnINI_AutoHideRightDataConnectionBar() As Boolean
        ' Same order as jnINI_LockViewButton, using the Auto Hide Right Data Connection Bar keys.
        Dim boolMultiUserCheck As Boolean = False
        Dim boolCheck As Boolean = False

        'Check if this the free edition and if the settings should be accessable
        If gbIsFreeEdition = True Then
            'Portable version is free so all settings can be accessible in the free edition
            Return Get_SettingsFromFile("Settings", "Auto Hide Right Data Connection Bar Free")
        End If

        'Code for actual edition
        If cBoolCheck(INIGetString(gblnPortableModeCrippled, "Settings", "View Type")) Then
            ' When "View Type" is true, the Old key is returned directly.
            boolMultiUserCheck = Get_SettingsFromFile("Settings", "Auto Hide Right Data Connection Bar Old")
            Return boolMultiUserCheck
        Else
            boolMultiUserCheck = Get_SettingsFromFile("Settings", "Auto Hide Right Data Connection Bar New")
        End If

        ' False reads the plain key and True reads the Folder key.
        If boolMultiUserCheck = False Then
            boolCheck = Get_SettingsFromFile("Settings", "Auto Hide Right Data Connection Bar")
        Else
            boolCheck = Get_SettingsFromFile("Settings", "Auto Hide Right Data Connection Bar Folder")
        End If

        Return boolCheck

    End Function

End Module
