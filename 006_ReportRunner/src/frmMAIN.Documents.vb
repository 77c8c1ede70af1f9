Imports Singletons

Partial Public Class frmMAINDocumentor
    Inherits DevComponents.DotNetBar.Office2007RibbonForm


    ''' <summary>
    ''' The parameter of jnLoadDataTableToGrid has this same name and hides this field there, so
    ''' loading a table never assigns this field.
    ''' </summary>
    Dim oCurrentDataTable As DataTable

    Public bGridColumnsDefined As Boolean
    Public bGridRecordsLoaded As Boolean
    Public bHideStyleAndColorCustomization As Boolean

    Public bJNRRDIsSorted As Boolean
    Public intJNRRDIsSortedColumn As Integer
    Public strJNRRDIsSortedDirection As String


    Private Sub jnPanelSettingsOnAfterDocumentorOpen()

        ' VB's Or does not short-circuit, so the license check runs even when the row-count test
        ' already matches.
        If RowCounter.GetCount(Ipe.GetValue(oCurrentDataTable)) = IntConstants.GetFlag(36400) Or If(InstanceHolder1208.Current().gLicenseCanRunBatchesOrViewReports, 1, 0) = IntConstants.GetFlag(36404) Then

            ' Clears the grid's bound source with the same setter that later takes the table, then
            ' skips the rest of the setup.
            InstanceHolder12611.SetValue(StaticHolder1222.GetValue(Me), Nothing)
            Sentinel70.Apply(StaticHolder1222.GetValue(Me), IntConstants.GetFlag(36408) <> 0)
            Exit Sub
        End If
        InstanceHolder0379.Invoke(Me)
        SelfHolder1263.Invoke(Me)

        InstanceHolder11717.SetValue(StaticHolder1222.GetValue(Me), CType(IntConstants.GetFlag(36412), DataGridViewSelectionMode))

        Marker0832.SetValue(StaticHolder1222.GetValue(Me), IntConstants.GetFlag(36416) <> 0)

        GridAutoSizeSetter.Apply(StaticHolder1222.GetValue(Me), IntConstants.GetFlag(36420) <> 0)

        InstanceHolder13112.SetValue(StaticHolder1222.GetValue(Me), IntConstants.GetFlag(36424) <> 0)

        Sentinel70.Apply(StaticHolder1222.GetValue(Me), IntConstants.GetFlag(36428) <> 0)

        bGridRecordsLoaded = IntConstants.GetFlag(36432) <> 0

        SingletonMarker036.SetValue(InstanceHolder114.GetValue(InstanceHolder65.GetValue(StaticHolder1222.GetValue(Me)), IntConstants.GetFlag(36436)), IntConstants.GetFlag(36440) <> 0)

        InstanceHolder0096.SetValue(Moor.GetValue(Me), IntConstants.GetFlag(36444))

        InstanceHolder1188.Invoke(StaticHolder1222.GetValue(Me))
    End Sub

    Private Sub jnPanelSettingsOffAfterBatchClose()

        Sentinel70.Apply(StaticHolder1222.GetValue(Me), IntConstants.GetFlag(36448) <> 0)

    End Sub

    ''' <summary>
    ''' Grid columns are built only on the first load. Later loads only rebind the new table.
    ''' </summary>
    Private Sub jnLoadDataTableToGrid(ByVal oCurrentDataTable As DataTable)

        bGridRecordsLoaded = IntConstants.GetFlag(36452) <> 0

        ' While bGridColumnsDefined stays set, a table with different columns still reuses the
        ' first column set.
        If Not bGridColumnsDefined Then

            InstanceHolder0093.SetValue(StaticHolder1222.GetValue(Me), IntConstants.GetFlag(36456) <> 0)

            InstanceHolder12611.SetValue(StaticHolder1222.GetValue(Me), oCurrentDataTable)

            ' The loop bounds come from the column collection of the table being loaded.
            For intCounter As Integer = IntConstants.GetFlag(36464) To InstanceHolder02118.GetValue(ThemeStore.GetValue(oCurrentDataTable)) - IntConstants.GetFlag(36460) Step IntConstants.GetFlag(36476)

                Dim tmpColumn As New DataGridViewTextBoxColumn

                Dim strColumnName As String = SelfHolder1352.Format(InstanceHolder06410.Build(StringResources.GetString(203519), SingletonHolder07213.GetValue(SharedHolder0972.GetValue(ThemeStore.GetValue(oCurrentDataTable), intCounter))), StringResources.GetString(203526), "")

                ' A column whose formatted name matches this value is left out of the combo list,
                ' but its grid column is still created below.
                If Not Sentinel85.AreEqual(strColumnName, StringResources.GetString(110822)) Then

                    ComboItemAdder.Add(WrenSlot.GetValue(SentinelNectarine.GetValue(Me)), strColumnName)

                    ' Only a name that passes this comparison is also passed to KelpProvider.
                    If SelfHolder0193.Compare(strColumnName, StringResources.GetString(203537), IntConstants.GetFlag(36468) <> 0) = 0 Then

                        KelpProvider.Apply(SentinelNectarine.GetValue(Me), strColumnName)

                    End If

                End If

                SingletonHolder059.SetValue(tmpColumn, strColumnName)
                ' This setter gets the unformatted table column name. The setters on either side
                ' get the formatted strColumnName.
                Holder104.SetValue(tmpColumn, SingletonHolder07213.GetValue(SharedHolder0972.GetValue(ThemeStore.GetValue(oCurrentDataTable), intCounter)))
                InstanceHolder02519.SetValue(tmpColumn, strColumnName)
                ColumnValueSetter.SetValue(tmpColumn, IntConstants.GetFloat(36472))

                SingletonHolder0354.Add(SingletonHolder0148.GetValue(StaticHolder1222.GetValue(Me)), tmpColumn)

            Next

            ' Set only after every column has been added, so each column is added once per
            ' definition pass.
            bGridColumnsDefined = IntConstants.GetFlag(36480) <> 0

        Else

            ' Rebinding alone keeps the columns, headers and combo entries from the first load.
            InstanceHolder12611.SetValue(StaticHolder1222.GetValue(Me), oCurrentDataTable)

        End If

        InstanceHolder0096.SetValue(Moor.GetValue(Me), IntConstants.GetFlag(36484))

        SingletonHolder1042.Invoke(Me)

        Sentinel70.Apply(StaticHolder1222.GetValue(Me), IntConstants.GetFlag(36488) <> 0)

    End Sub
    ''' <summary>
    ''' Clears every piece of sort state together, so the next sort starts fresh.
    ''' </summary>
    Private Sub jnResetGridSortTracking()

        bJNRRDIsSorted = IntConstants.GetFlag(36492) <> 0
        intJNRRDIsSortedColumn = IntConstants.GetFlag(36496)
        strJNRRDIsSortedDirection = ""


    End Sub

    Private Sub jnSetGridBackground()

        ' A failure here is logged with its message and not rethrown. The closing log line below
        ' runs either way.
        Try

            Dim bGradientBackground As Boolean = SelfReferenceHolder70.Log(StringResources.GetString(203574))

            ' Both targets receive the same value read from InstanceHolder423.
            SingletonHolder0179.SetValue(SingletonHolder1204.GetValue(Me), InstanceHolder0256.GetValue(InstanceHolder423.GetValue(Me)))

            InstanceHolder14022.SetValue(StaticHolder1222.GetValue(Me), InstanceHolder0256.GetValue(InstanceHolder423.GetValue(Me)))

            SettingsWatcher.Apply(Me)

        Catch myError As System.Exception

            Dim bLogged As Boolean = SelfReferenceHolder70.Log(InstanceHolder06410.Build(StringResources.GetString(203611), Bryony.GetMessage(myError)))

        End Try

        Dim bLoggedAfter As Boolean = SelfReferenceHolder70.Log(StringResources.GetString(203694))

    End Sub

    Private Sub jnLoadStyleSettings()
        InstanceHolder02311.SetValue(Me, SingletonHolder13914.AppendMessage(SelfHolder0773.FormatValues(InstanceHolder1208.Current().gProductName), StringResources.GetString(203749), SingletonHolder1082.FormatText(StringResources.GetString(188841), InstanceHolder13722.GetValue(InstanceHolder1202.GetValue(AudioBuilder.GetValue(InstanceHolder1208.Current()))), SingletonHolder135.GetValue(InstanceHolder1202.GetValue(AudioBuilder.GetValue(InstanceHolder1208.Current())))), StringResources.GetString(162088)))

        ' Built from the same parts as the window title above, but joined with BuildPath.
        Dim strLicenseDescriptor As String = Holder1332.BuildPath(InstanceHolder1208.Current().gProductName, StringResources.GetString(203754), SingletonHolder1082.FormatText(StringResources.GetString(188841), InstanceHolder13722.GetValue(InstanceHolder1202.GetValue(AudioBuilder.GetValue(InstanceHolder1208.Current()))), SingletonHolder135.GetValue(InstanceHolder1202.GetValue(AudioBuilder.GetValue(InstanceHolder1208.Current())))))

        Dim strStyle, strColor1, strColor2, strColor3, strColor4 As String

        If InstanceHolder1208.Current().gDeveloperAuthorized Then

            ' The developer name is added only when developer access is authorized and the
            ' descriptor reaches this length.
            If Sentinel121.GetLength(strLicenseDescriptor) >= IntConstants.GetFlag(36500) Then

                Dim strDeveloperName As String

                strDeveloperName = InstanceHolder0734.GetValue()

                strLicenseDescriptor = SelfHolder1352.Format(strLicenseDescriptor, Holder1332.BuildPath(StringResources.GetString(203761), strDeveloperName, StringResources.GetString(8566)), "")

            End If

        End If

        SettingsApplier.Apply(SingletonHolder1173.GetValue(Me), strLicenseDescriptor)

        strStyle = InstanceHolder242.Combine(StringResources.GetString(203772), StringResources.GetString(203795))

        ' When the saved style matches this value, a fixed style replaces parsing, so the parse
        ' never sees it.
        If SelfHolder0193.Compare(strStyle, StringResources.GetString(573), IntConstants.GetFlag(36504) <> 0) = 0 Then

            InstanceHolder1237.SetValue(SentinelHolder084.GetValue(Me), IntConstants.GetFlag(36508))

        Else

            InstanceHolder1237.SetValue(SentinelHolder084.GetValue(Me), InstanceHolder0587.Parse(strStyle))

        End If

        strColor1 = InstanceHolder242.Combine(StringResources.GetString(203772), StringResources.GetString(203806))

        ' The same sentinel check as the style. On a match, a default scheme is applied and its
        ' four parts are saved back, so later runs take the parse branch.
        If SelfHolder0193.Compare(strColor1, StringResources.GetString(573), IntConstants.GetFlag(36512) <> 0) = 0 Then

            SelfHolder0583.SetValue(InstanceHolder423.GetValue(Me), DefaultHolder014.GetValue())

            SingletonMarker027.Save(StringResources.GetString(203772), StringResources.GetString(203806), SingletonHolder14210.ToText(Holder135.GetValue(InstanceHolder0256.GetValue(InstanceHolder423.GetValue(Me)))))

            SingletonMarker027.Save(StringResources.GetString(203772), StringResources.GetString(203819), SingletonHolder14210.ToText(Deodar.GetValue(InstanceHolder0256.GetValue(InstanceHolder423.GetValue(Me)))))

            SingletonMarker027.Save(StringResources.GetString(203772), StringResources.GetString(203832), SingletonHolder14210.ToText(InstanceHolder153.GetValue(InstanceHolder0256.GetValue(InstanceHolder423.GetValue(Me)))))

            SingletonMarker027.Save(StringResources.GetString(203772), StringResources.GetString(203845), SingletonHolder14210.ToText(AudioAdapter.GetValue(InstanceHolder0256.GetValue(InstanceHolder423.GetValue(Me)))))

        Else

            strColor1 = InstanceHolder242.Combine(StringResources.GetString(203772), StringResources.GetString(203806))
            strColor2 = InstanceHolder242.Combine(StringResources.GetString(203772), StringResources.GetString(203819))
            strColor3 = InstanceHolder242.Combine(StringResources.GetString(203772), StringResources.GetString(203832))
            strColor4 = InstanceHolder242.Combine(StringResources.GetString(203772), StringResources.GetString(203845))

            ' Each colour part must parse. No fallback is shown for an unparsable value.
            SelfHolder0583.SetValue(InstanceHolder423.GetValue(Me), Dogwood.Create(InstanceHolder0587.Parse(strColor1), InstanceHolder0587.Parse(strColor2), InstanceHolder0587.Parse(strColor3), InstanceHolder0587.Parse(strColor4)))

        End If

        Sentinel1302.Apply(Me)

        ' Runs only after the style and colours have been applied.
        If bHideStyleAndColorCustomization Then

            ScriptGateway.Invoke(Me)

        End If

    End Sub

End Class
