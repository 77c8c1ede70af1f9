' Fills the parameter form with one input control per report parameter. jnLoadParmForm walks the
' separator-delimited entries in myParameterArrayList, reads each entry's ID, and builds a control
' only for the first of a run of consecutive entries with the same ID. For each one it takes the
' selection state and saved value from the schedule form's current XML data row, unless loading
' for the event server. It then picks one of two scroll panels and its running offset, and passes
' them to LoadType. LoadType dispatches on the entry's type field to a builder, such as the
' Boolean one here, which creates the control and adds it to the chosen panel. Both panels' scroll
' positions are reset before any controls are added, and AutoScroll is set only after all of them
' are in place.
Imports CrystalDecisions.CrystalReports.Engine
Imports System.ServiceProcess

Partial Module jnCrystal

    ''' <summary>
    ''' Returns the value with every occurrence of one resource-defined token replaced by another
    ''' resource string, through SecureValueAccessor.Replace.
    ''' </summary>
    Private Function jnReplaceSpecialParmValueWithSPACE(ByVal strParmValue As String) As String
        Dim strTMPValue As String = ResourceStrings.GetString(563393)
        Dim strNewParmValue As String = SecureValueAccessor.Replace(strParmValue, strTMPValue, ResourceStrings.GetString(8566))
        Return strNewParmValue
    End Function

    ''' <summary>
    ''' The result is one of two configured flag values, chosen by whether
    ''' StringEqualityChecker.Contains finds the field text inside the record selection text.
    ''' </summary>
    Public Function jnCheckForParmInRecordSelection(ByVal strField As String,
                                                    ByVal strRecordSelection As String) As Boolean
        Dim bCheckForParmInRecordSelection As Boolean
        If StringEqualityChecker.Contains(strRecordSelection, strField) Then
            bCheckForParmInRecordSelection = SettingsReader.GetFlag(137692) <> 0
        Else
            bCheckForParmInRecordSelection = SettingsReader.GetFlag(137696) <> 0
        End If
        Return bCheckForParmInRecordSelection
    End Function

    ''' <summary>
    ''' Expects myParameterArrayList to be filled, in parameter order, before the call, and the
    ''' parameter, schedule and batch schedule forms to be reachable through FormsProvider.
    ''' </summary>
    Public Sub jnLoadParmForm(ByVal bLoadingForEventServer As Boolean)

        ' Scroll values are set before any control is added, so the locations computed below are
        ' applied against a known scroll position of each panel.
        ScrollValueSetter.SetValue(ScrollAccessor.GetScroll(VScrollPanelAccessor.GetPanel(ParameterFormAccessor.GetForm(FormsProvider.GetForms()))), SettingsReader.GetFlag(137700))

        ScrollValueSetter.SetValue(ScrollAccessor.GetScroll(HScrollPanelAccessor.GetPanel(ParameterFormAccessor.GetForm(FormsProvider.GetForms()))), SettingsReader.GetFlag(137704))

        ' There are two independent running offsets, one per panel. Each is used as the Y
        ' coordinate of the next control on its panel and advances only when a control goes to
        ' that panel.
        Dim PanelLocationAdjustFactor As Integer = SettingsReader.GetFlag(137708)

        Dim PanelLocation As Integer = SettingsReader.GetFlag(137712)

        ' intIDDate holds the previous entry's ID and intIDChar the current one. Comparing them is
        ' what suppresses repeated IDs in a run.
        Dim intIDChar As Integer = SettingsReader.GetFlag(137716)
        Dim intIDDate As Integer = SettingsReader.GetFlag(137720)
        Dim strCurrentParmValue As String = ""
        Dim bSelectedParameter As Boolean = SettingsReader.GetFlag(137724) <> 0
        Dim intCtr As Integer = SettingsReader.GetFlag(137728)
        ' The end index is computed once from Count before the loop starts, so the list must not
        ' grow or shrink while the form is being loaded.
        Dim intEndOfLoop As Integer = myParameterArrayList.Count - SettingsReader.GetFlag(137732)
        '' Expects that the parms were placed in myParameterArrayList in parm ORDER by the unshare
        For intCtr = SettingsReader.GetFlag(137736) To intEndOfLoop Step SettingsReader.GetFlag(137772)
            ' Parses the ID field of the current delimited entry. That ID names the data-row
            ' columns read below and is compared with the previous entry's ID.
            intIDChar = IntegerConverter.ToInteger(ConfigLookup.GetPart(CStr(myParameterArrayList.Item(intCtr)), SettingsReader.GetFlag(137740), ReportRunner.gSeparator))
            ' Only the first entry of a run with equal IDs builds a control. For IDs 3, 3, 4,
            ' controls are built for the first 3 and for 4. A later, non-adjacent 3 would be built
            ' again.
            If intIDDate <> intIDChar Then
                If Not bLoadingForEventServer Then
                    ' The column name is a resource prefix plus the trimmed ID text, so ID 7 reads
                    ' the column named prefix followed by "7". A comparison result of 0 chooses
                    ' one selection flag, and anything else chooses the other.
                    If TextComparer.Compare(CStr(ScheduleFormAccessor.GetForm(FormsProvider.GetForms()).XMLCurrentDataTable.Rows(ParmInfoIdReader.GetId(ParmInfoAccessor.GetParmInfo(ScheduleFormAccessor.GetForm(FormsProvider.GetForms()))))(TextConcatenator.Concat(ResourceStrings.GetString(248918), TextTrimmer.Trim(NumberFormatter.ToText(intIDChar))))), ResourceStrings.GetString(4016), SettingsReader.GetFlag(137744) <> 0) = 0 Then
                        bSelectedParameter = SettingsReader.GetFlag(137748) <> 0
                        ' When the batch schedule has bDiffParameters set, the saved value is
                        ' ignored and an empty string is passed to the builder.
                        If Not BatchScheduleAccessor.GetSchedule(FormsProvider.GetForms()).bDiffParameters Then
                            ' The value column uses a different prefix from the selection column,
                            ' with the same ID suffix, and is read from the same current row.
                            strCurrentParmValue = CStr(ScheduleFormAccessor.GetForm(FormsProvider.GetForms()).XMLCurrentDataTable.Rows(ParmInfoIdReader.GetId(ParmInfoAccessor.GetParmInfo(ScheduleFormAccessor.GetForm(FormsProvider.GetForms()))))(TextConcatenator.Concat(ResourceStrings.GetString(248881), TextTrimmer.Trim(NumberFormatter.ToText(intIDChar)))))
                        Else
                            strCurrentParmValue = ""
                        End If
                    Else
                        bSelectedParameter = SettingsReader.GetFlag(137752) <> 0
                        If Not BatchScheduleAccessor.GetSchedule(FormsProvider.GetForms()).bDiffParameters Then
                            strCurrentParmValue = CStr(ScheduleFormAccessor.GetForm(FormsProvider.GetForms()).XMLCurrentDataTable.Rows(ParmInfoIdReader.GetId(ParmInfoAccessor.GetParmInfo(ScheduleFormAccessor.GetForm(FormsProvider.GetForms()))))(TextConcatenator.Concat(ResourceStrings.GetString(248881), TextTrimmer.Trim(NumberFormatter.ToText(intIDChar)))))
                        Else
                            strCurrentParmValue = ""
                        End If
                    End If
                Else
                    ' On the event-server path no data row is read. The selection state comes from
                    ' configuration and the value is always empty.
                    bSelectedParameter = SettingsReader.GetFlag(137756) <> 0
                    strCurrentParmValue = ""
                End If

                ' The entry's name field plus a resource suffix is tested against the batch
                ' schedule's record selection. A match sends the control to the panel named by
                ' resource 322504 at PanelLocationAdjustFactor, and anything else goes to the
                ' other panel at PanelLocation.
                If SelectionMatcher.IsMatch(TextConcatenator.Concat(ConfigLookup.GetPart(CStr(myParameterArrayList.Item(intCtr)), SettingsReader.GetFlag(137760), ReportRunner.gSeparator), ResourceStrings.GetString(242549)), BatchScheduleAccessor.GetSchedule(FormsProvider.GetForms()).strRecordSelection) Then
                    LoadType(CStr(myParameterArrayList.Item(intCtr)), ResourceStrings.GetString(322504), PanelLocationAdjustFactor, strCurrentParmValue, bSelectedParameter)
                    ' This offset advances even when LoadType built nothing for an unknown type,
                    ' leaving a gap at that position.
                    PanelLocationAdjustFactor = PanelLocationAdjustFactor + SettingsReader.GetFlag(137764)
                Else
                    LoadType(CStr(myParameterArrayList.Item(intCtr)), ResourceStrings.GetString(563408), PanelLocation, strCurrentParmValue, bSelectedParameter)
                    PanelLocation = PanelLocation + SettingsReader.GetFlag(137768)
                End If
            End If
            ' Updated on every pass, including skipped duplicates, so only adjacent entries are
            ' compared.
            intIDDate = intIDChar
        Next

        ' AutoScroll is enabled only after all controls are in place, so each panel's scroll range
        ' covers the final set of controls.
        AutoScrollSetter.SetAutoScroll(VScrollPanelAccessor.GetPanel(ParameterFormAccessor.GetForm(FormsProvider.GetForms())), SettingsReader.GetFlag(137776) <> 0)
        AutoScrollSetter.SetAutoScroll(HScrollPanelAccessor.GetPanel(ParameterFormAccessor.GetForm(FormsProvider.GetForms())), SettingsReader.GetFlag(137780) <> 0)
    End Sub

    ''' <summary>
    ''' Dispatches on the entry's type field by testing the known type names in a fixed order, and
    ''' the first match wins. Each builder receives the same five arguments unchanged.
    ''' </summary>
    Private Sub LoadType(ByVal strStringIn As String, _
                          ByVal strPanelName As String, _
                          ByVal intLocation As Integer, _
                          ByVal strCurrentParameterValue As String, _
                          ByVal bCurrentParameterSelected As Boolean)

        ' The type field is extracted once and then compared against each type name, each
        ' comparison using its own configured flag.
        Dim typeType As String = ConfigLookup.GetPart(strStringIn, SettingsReader.GetFlag(137784), ReportRunner.gSeparator)
        If TextComparer.Compare(typeType, ResourceStrings.GetString(305744), SettingsReader.GetFlag(137788) <> 0) = 0 Then
            jnBuildParmTypeNONE(strStringIn, strPanelName, intLocation, strCurrentParameterValue, bCurrentParameterSelected)
        Else
            If TextComparer.Compare(typeType, ResourceStrings.GetString(109834), SettingsReader.GetFlag(137792) <> 0) = 0 Then
                jnBuildParmTypeBOOLEAN(strStringIn, strPanelName, intLocation, strCurrentParameterValue, bCurrentParameterSelected)
            Else
                If TextComparer.Compare(typeType, ResourceStrings.GetString(521222), SettingsReader.GetFlag(137796) <> 0) = 0 Then
                    jnBuildParmTypeAUTORANGE(strStringIn, strPanelName, intLocation, strCurrentParameterValue, bCurrentParameterSelected)
                Else
                    If TextComparer.Compare(typeType, ResourceStrings.GetString(521203), SettingsReader.GetFlag(137800) <> 0) = 0 Then
                        jnBuildParmTypeDATESUBGROUP(strStringIn, strPanelName, intLocation, strCurrentParameterValue, bCurrentParameterSelected)
                    Else
                        If TextComparer.Compare(typeType, ResourceStrings.GetString(521325), SettingsReader.GetFlag(137804) <> 0) = 0 Then
                            jnBuildParmTypeDNR(strStringIn, strPanelName, intLocation, strCurrentParameterValue, bCurrentParameterSelected)
                        Else
                            If TextComparer.Compare(typeType, ResourceStrings.GetString(521302), SettingsReader.GetFlag(137808) <> 0) = 0 Then
                                jnBuildParmTypeNNR(strStringIn, strPanelName, intLocation, strCurrentParameterValue, bCurrentParameterSelected)
                            Else
                                If TextComparer.Compare(typeType, ResourceStrings.GetString(521338), SettingsReader.GetFlag(137812) <> 0) = 0 Then
                                    jnBuildParmTypeDNBR(strStringIn, strPanelName, intLocation, strCurrentParameterValue, bCurrentParameterSelected)
                                Else
                                    If TextComparer.Compare(typeType, ResourceStrings.GetString(305759), SettingsReader.GetFlag(137816) <> 0) = 0 Then ' DNNR
                                        jnBuildParmTypeDNNR(strStringIn, strPanelName, intLocation, strCurrentParameterValue, bCurrentParameterSelected)
                                    Else
                                        If TextComparer.Compare(typeType, ResourceStrings.GetString(521239), SettingsReader.GetFlag(137820) <> 0) = 0 Then
                                            jnBuildParmTypeMULTIVALUE(strStringIn, strPanelName, intLocation, strCurrentParameterValue, bCurrentParameterSelected)
                                        Else
                                            If TextComparer.Compare(typeType, ResourceStrings.GetString(521285), SettingsReader.GetFlag(137824) <> 0) = 0 Then  ' DINLIST
                                                jnBuildParmTypeDINLIST(strStringIn, strPanelName, intLocation, strCurrentParameterValue, bCurrentParameterSelected)
                                            Else
                                                If TextComparer.Compare(typeType, ResourceStrings.GetString(521258), SettingsReader.GetFlag(137828) <> 0) = 0 Then  ' KEYVALUE
                                                    jnBuildParmTypeKEYVALUE(strStringIn, strPanelName, intLocation, strCurrentParameterValue, bCurrentParameterSelected)
                                                Else
                                                    ' For an unrecognised type, a message naming a field
                                                    ' of the entry is shown and no control is created.
                                                    MessageReporter.Show(TextConcatenator.Concat(ResourceStrings.GetString(563419), ConfigLookup.GetPart(strStringIn, SettingsReader.GetFlag(137832), ReportRunner.gSeparator)))
                                                End If
                                            End If
                                        End If
                                    End If
                                End If
                            End If
                        End If
                    End If
                End If
            End If
        End If
    End Sub

    ' BOOLEAN
    Private Sub BuildParmTypeBOOLEAN(ByVal strStringIn As String, _
                                ByVal strPanelName As String, _
                                ByVal intLocation As Integer, _
                                ByVal strCurrentParameterValue As String, _
                                ByVal bCurrentParameterSelected As Boolean)
        ' The ID field is parsed to an integer and stored on the control as intParameterID.
        Dim strParmID As String = ConfigLookup.GetPart(strStringIn, SettingsReader.GetFlag(137836), ReportRunner.gSeparator)
        Dim inParmID As Integer = IntegerConverter.ToInteger(strParmID)

        ' The filter parts alternate resource strings with two fields of the entry, and
        ' FilterStringBuilder joins them into one string set on the control.
        Dim strFilter(SettingsReader.GetFlag(137840) - 1) As String
        strFilter(SettingsReader.GetFlag(137844)) = ResourceStrings.GetString(8566)
        strFilter(SettingsReader.GetFlag(137848)) = ConfigLookup.GetPart(strStringIn, SettingsReader.GetFlag(137852), ReportRunner.gSeparator)
        strFilter(SettingsReader.GetFlag(137856)) = ResourceStrings.GetString(203754)
        strFilter(SettingsReader.GetFlag(137860)) = ConfigLookup.GetPart(strStringIn, SettingsReader.GetFlag(137864), ReportRunner.gSeparator)
        strFilter(SettingsReader.GetFlag(137868)) = ResourceStrings.GetString(8566)
        Dim strFilterString As String = FilterStringBuilder.Build(strFilter)

        ' A new control is created on every call, placed at a configured X and at the caller's
        ' running offset as its Y coordinate.
        Dim ctrlParmBoolean As ctrlParmBoolean = New ctrlParmBoolean()
        LocationSetter.SetLocation(ParmControlAccessor.GetControl(ctrlParmBoolean), New Point(SettingsReader.GetFlag(137872), intLocation))
        ParmNameSetter.SetName(ctrlParmBoolean, ConfigLookup.GetPart(strStringIn, SettingsReader.GetFlag(137876), ReportRunner.gSeparator))
        ctrlParmBoolean.intParameterID = inParmID
        FilterTextSetter.SetFilter(ParmControlAccessor.GetControl(ctrlParmBoolean), strFilterString)
        ' The selection box is set only when the parameter is selected, so otherwise it keeps the
        ' control's default state.
        If bCurrentParameterSelected Then
            CheckedSetter.SetChecked(SelectionBoxAccessor.GetBox(ctrlParmBoolean), SettingsReader.GetFlag(137880) <> 0)
        End If

        ' The True option is set when the case-converted value equals the resource string. Any
        ' other value, including the empty string passed for event-server or bDiffParameters
        ' loads, sets the False option.
        If TextComparer.Compare(TextCaseConverter.Convert(strCurrentParameterValue), ResourceStrings.GetString(162126), SettingsReader.GetFlag(137884) <> 0) = 0 Then
            OptionCheckedSetter.SetChecked(TrueOptionAccessor.GetOption(ctrlParmBoolean), SettingsReader.GetFlag(137888) <> 0)
        Else
            OptionCheckedSetter.SetChecked(FalseOptionAccessor.GetOption(ctrlParmBoolean), SettingsReader.GetFlag(137892) <> 0)
        End If

        ' The panel name is compared with the same resource string used in jnLoadParmForm's
        ' record-selection branch, so matching parameters land on the V-scroll panel.
        If TextComparer.Compare(strPanelName, ResourceStrings.GetString(322504), SettingsReader.GetFlag(137896) <> 0) = 0 Then
            ControlAdder.Add(PanelControlsAccessor.GetControls(VScrollPanelAccessor.GetPanel(ParameterFormAccessor.GetForm(FormsProvider.GetForms()))), ctrlParmBoolean)
        Else
            ControlAdder.Add(PanelControlsAccessor.GetControls(HScrollPanelAccessor.GetPanel(ParameterFormAccessor.GetForm(FormsProvider.GetForms()))), ctrlParmBoolean)
        End If
        ' Clears only the local reference, because the panel's Controls collection still holds the
        ' control after the add.
        ctrlParmBoolean = Nothing
    End Sub

End Module
