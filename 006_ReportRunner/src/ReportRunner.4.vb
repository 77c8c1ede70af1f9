Imports Report_Runner.ComponentRegistry
Imports Singletons

Partial Module ReportRunner

    Public Function jnCheckForNotificationReportInBatch(ByVal pstrReportFileName As String) As Boolean

        Dim jnResult As Boolean = SettingsReader.GetFlag(158936) <> 0

        ' Both branches overwrite the default set above, so the result always comes from one of
        ' these two flags.
        If SelfHolder0193.Compare(Marker0202.GetTypeName(InstanceHolder0473.Normalize(pstrReportFileName)), Marker0202.GetTypeByName(ResourceStrings.GetString(438586)), SettingsReader.GetFlag(158940) <> 0) = 0 Then
            jnResult = SettingsReader.GetFlag(158944) <> 0
        Else
            jnResult = SettingsReader.GetFlag(158948) <> 0
        End If

        Return jnResult

    End Function

    Friend Sub jnCheckForPromptEachReportForLogonOrUseINIIDAndPasswordToRunPassedReports()
        ' Stored credentials take priority: this branch returns early, so the prompt values below
        ' are not read.
        If InstanceHolder0029.IsSet() Then
            jnCrystal.pCrystalID = Trimmer.FormatValues(InstanceHolder242.Combine(ResourceStrings.GetString(9703), ResourceStrings.GetString(5666)))
            Dim jnIDLogged As Boolean = SelfReferenceHolder70.Log(ResourceStrings.GetString(709544))
            jnCrystal.pCrystalPassword = Trimmer.FormatValues(StringJoiner.GetString(ResourceStrings.GetString(9703), ResourceStrings.GetString(9181)))
            Dim jnPasswordLogged As Boolean = SelfReferenceHolder70.Log(ResourceStrings.GetString(709601))
            jnCrystal.pCrystalSetLogon = SettingsReader.GetFlag(158952) <> 0
            Return
        End If

        If InstanceHolder06513.IsSet() Then
            SelfReferenceHolder70.Log(ResourceStrings.GetString(709670))
            SingletonHolder66.Apply(Holder143.Wrap(InstanceHolder00315.GetTemplateListBox()))

            ' The ID is replaced only when the prompt value is non-empty; otherwise the earlier
            ' pCrystalID stays in effect.
            If SelfHolder0193.Compare(Trimmer.FormatValues(SelfHolder0502.CountItems(InstanceHolder0943.GetValue(Holder143.Wrap(InstanceHolder00315.GetTemplateListBox())))), "", SettingsReader.GetFlag(158956) <> 0) <> 0 Then
                jnCrystal.pCrystalID = Trimmer.FormatValues(SelfHolder0502.CountItems(InstanceHolder0943.GetValue(Holder143.Wrap(InstanceHolder00315.GetTemplateListBox()))))
                SelfReferenceHolder70.Log(ResourceStrings.GetString(709787))
            End If

            ' The same rule applies to the password: an empty prompt value leaves the earlier one
            ' unchanged.
            If SelfHolder0193.Compare(Trimmer.FormatValues(SelfHolder0502.CountItems(SecondaryHolder.GetValue(Holder143.Wrap(InstanceHolder00315.GetTemplateListBox())))), "", SettingsReader.GetFlag(158960) <> 0) <> 0 Then
                jnCrystal.pCrystalPassword = Trimmer.FormatValues(SelfHolder0502.CountItems(SecondaryHolder.GetValue(Holder143.Wrap(InstanceHolder00315.GetTemplateListBox()))))
                SelfReferenceHolder70.Log(ResourceStrings.GetString(709880))
            End If

            jnCrystal.pCrystalSetLogon = SettingsReader.GetFlag(158964) <> 0

            ' Clear the list before detaching it from the template list box.
            Marker030.DisposeList(Holder143.Wrap(InstanceHolder00315.GetTemplateListBox()))
            HollowMantle.Attach(InstanceHolder00315.GetTemplateListBox(), Nothing)
            ' The session is updated only after ID, password and logon flag are set.
            InstanceHolder01713.Apply(SessionState.Current())
            Dim jnPreviewLogged As Boolean = SelfReferenceHolder70.Log(ResourceStrings.GetString(709985))
        End If
    End Sub

End Module
