Imports CrystalDecisions.CrystalReports.Engine
Imports Singletons

Partial Public Class frmJob
    Inherits DevComponents.DotNetBar.Office2007Form

    ''' <summary>
    ''' Builds one data-connection panel for each table of the job's report and of each
    ''' subreport. Each panel is filled from the job's saved table settings when a slot matches,
    ''' otherwise from the report's own connection info.
    ''' </summary>
    Private Sub TabItemAdvancedTable_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles TabItemAdvancedTable.Click
        ' Nothing is changed until the report has been analyzed. The handler shows a message,
        ' raises the event with this form as sender, and leaves.
        If Not bReportAnalyzed Then
            SingletonHolder10611.ShowMessage(StringResources.GetString(423280))
            EventBinder.Raise(Me, Me, Nothing)
            Exit Sub
        End If
        Dim rptDoc As ReportDocument
        Dim rTables As Tables
        Dim oATable As Table
        Dim sDSNC As String
        Dim bFound As Boolean
        Dim nrValue, nTopA, nSection As Integer
        Dim oDataConnectionControlAT As ctrlDataConnectionInfo
        Dim rSubDoc As ReportDocument
        Dim sDBType, sDBTypeCheck As String
        Dim nObject As Integer
        Dim rSECA As Section
        ' Everything below runs only while this control's text differs from the resource
        ' string. The text is set to that string near the end, so repeated clicks do nothing.
        If SelfHolder0193.Compare(Token132.ToText(StaticHolder083.GetValue(InstanceHolder13412.GetControl(Me))), StringResources.GetString(443487), IntConstants.GetFlag(109072) <> 0) <> 0 Then
            ' These resets run before the question below, so they happen even if the user
            ' keeps the existing panels.
            InstanceHolder12419.SetText(InstanceHolder02616.GetControl(Me), "")
            Sentinel70.Apply(InstanceHolder0764.GetControl(Me), IntConstants.GetFlag(109076) <> 0)
            Sentinel70.Apply(SentinelHarbor.GetControl(Me), IntConstants.GetFlag(109080) <> 0)
            ' When panels already exist, the user is asked first. Only an answer that leaves
            ' bAdvancedTablesSet False lets the rebuild below discard them; any other answer
            ' keeps the current panels.
            If bAdvancedTablesSet Then
                If CInt(InstanceHolder1328.Ask(StringResources.GetString(443496))) = IntConstants.GetFlag(109084) Then
                    bAdvancedTablesSet = IntConstants.GetFlag(109088) <> 0
                End If
            End If
            If Not bAdvancedTablesSet Then
                ' The enabled state is set here for the rebuild and set again at the end,
                ' after the control's text is written back.
                ControlEnabler2.SetEnabled(InstanceHolder13412.GetControl(Me), IntConstants.GetFlag(109092) <> 0)
                ' If the inner pass removes entries from the collection it is enumerating,
                ' some entries are skipped. The outer loop repeats until the count is zero, so
                ' those entries are handled on a later pass.
                Do While Marker128.Count(InstanceHolder05913.GetControls(StaticHolder1112.GetControl(Me))) <> 0
                    For Each oControl As Control In InstanceHolder05913.GetControls(StaticHolder1112.GetControl(Me))
                        Marker030.DisposeList(oControl)
                    Next
                Loop
                ' Only an existing report file is loaded. Otherwise the path is shown with a
                ' message and the form state is reset.
                If FileExistenceChecker2.Exists(SelfHolder0502.CountItems(SingletonHolder12614.GetControl(Me))) Then
                    rptDoc = Nothing
                    rptDoc = InstanceHolder07011.Create()
                    sDSNC = StringResources.GetString(573)
                    bFound = (IntConstants.GetFlag(109096) And &HFF) <> 0
                    nrValue = IntConstants.GetFlag(109100)
                    ' The progress window is owned by this form and stays shown for the whole
                    ' load.
                    PewterSlot.SetOwner(StaticHolder099.GetWindow(InstanceHolder00315.GetTemplateListBox()), Me)
                    Sentinel372.Show(StaticHolder099.GetWindow(InstanceHolder00315.GetTemplateListBox()))
                    Dim bLoaded As Boolean = False
                    Try
                    InstanceHolder01713.Refresh(InstanceHolder1208.Current())
                    Try
                        ' The report is copied into a subfolder of the unique temp folder and
                        ' loaded from that copy, not from the original path. Both calls build
                        ' the same path and must stay in step.
                        FileCopier.Copy(SelfHolder0502.CountItems(SingletonHolder12614.GetControl(Me)), Holder1332.BuildPath(InstanceHolder1208.Current().gTempFolderUnique, StringResources.GetString(6679), InstanceHolder0473.GetFileName(SelfHolder0502.CountItems(SingletonHolder12614.GetControl(Me)))), IntConstants.GetFlag(109104) <> 0)
                        ReportLoader.Load(rptDoc, Holder1332.BuildPath(InstanceHolder1208.Current().gTempFolderUnique, StringResources.GetString(6679), InstanceHolder0473.GetFileName(SelfHolder0502.CountItems(SingletonHolder12614.GetControl(Me)))), CType(IntConstants.GetFlag(109108), CrystalDecisions.Shared.OpenReportMethod))
                        bLoaded = True
                    Catch ex As Exception
                        OsierHolder.CopyFile(SingletonHolder13914.AppendMessage(StringResources.GetString(9838), SelfHolder0502.CountItems(SingletonHolder12614.GetControl(Me)), StringResources.GetString(9867), Bryony.GetMessage(ex)))
                        Dim bFocused As Boolean = SentinelHolder074.Focus(InstanceHolder13412.GetControl(Me))
                    End Try
                    If bLoaded Then
                    ' nTopA is the y position of the next panel. It grows by
                    ' intTabAdvancedDataControlHeightForSpacing for every panel, main report
                    ' and subreport tables alike; with a spacing of 100 the third panel sits
                    ' 200 below the first.
                    nTopA = IntConstants.GetFlag(109112)
                    nSection = IntConstants.GetFlag(109116)
                    rTables = Token065.GetTables(StaticHolder023.GetDatabase(rptDoc))
                    For Each oATable In rTables
                        InstanceHolder01713.Refresh(InstanceHolder1208.Current())
                        oDataConnectionControlAT = SingletonHolder073.Create()
                        SentinelHolder043.SetLocation(InstanceHolder01519.GetGroup(oDataConnectionControlAT), New Point(IntConstants.GetFlag(109120), nTopA))
                        Dim grpConnection As GroupBox = InstanceHolder01519.GetGroup(oDataConnectionControlAT)
                        ' The caption parts go in a fixed order: resource text, report data,
                        ' resource text, table name, resource text, formatted table info,
                        ' resource text. The joined caption also serves as the lookup key for
                        ' saved settings.
                        Dim sParts As String() = New String(IntConstants.GetFlag(109124) - 1) {}
                        sParts(IntConstants.GetFlag(109128)) = StringResources.GetString(443844)
                        sParts(IntConstants.GetFlag(109132)) = InstanceHolder11722.ToStringValue(InstanceHolder10014.GetReportData(rptDoc))
                        sParts(IntConstants.GetFlag(109136)) = StringResources.GetString(443877)
                        sParts(IntConstants.GetFlag(109140)) = SingletonHolder1134.GetName(oATable)
                        sParts(IntConstants.GetFlag(109144)) = StringResources.GetString(443922)
                        sParts(IntConstants.GetFlag(109148)) = SelfHolder0773.FormatValues(SelfHolder1133.GetTableInfo(rptDoc, SingletonHolder1134.GetName(oATable), StringResources.GetString(443949)))
                        sParts(IntConstants.GetFlag(109152)) = StringResources.GetString(443962)
                        Sentinel542.SetText(grpConnection, SharedHolder107.Join(sParts))
                        ' Reset for every table, so a match found for an earlier table does
                        ' not carry over.
                        bFound = (IntConstants.GetFlag(109156) And &HFF) <> 0
                        ' Searches every saved table slot of the job row currently selected in
                        ' the template list. Exit For leaves nrValue on the matching slot, and
                        ' the lines that fill the panel read that slot, so nothing may change
                        ' nrValue between this loop and its use. With no match nrValue ends
                        ' past gTableMax, but it is not read in that case.
                        For nrValue = IntConstants.GetFlag(109160) To NewsXmlLoader.gTableMax Step IntConstants.GetFlag(109172)
                            ' The match key is the panel caption just built from the report.
                            ' It is compared with the saved slot value, wrapped in the same
                            ' delimiter text on both sides. A saved entry is found only if its
                            ' caption was built the same way, so changing the caption parts or
                            ' their order leaves existing job settings unmatched.
                            If SelfHolder0193.Compare(SelfHolder0853.GetText(InstanceHolder01519.GetGroup(oDataConnectionControlAT)), Holder1332.BuildPath(StringResources.GetString(8566), Kauri.ToStr(Token132.ToText(SingletonHolder0742.GetItem(StaticHolder0182.GetRow(Ipe.GetRows(InstanceHolder1128.GetForm(InstanceHolder00315.GetTemplateListBox()).XMLCurrentDataTable), SingletonHolder03911.GetIndex(InstanceHolder01420.GetSelection(InstanceHolder1128.GetForm(InstanceHolder00315.GetTemplateListBox())))), InstanceHolder06410.Build(StringResources.GetString(443969), SingletonHolder0122.FormatIndex(nrValue))))), StringResources.GetString(8566)), IntConstants.GetFlag(109164) <> 0) = 0 Then
                                bFound = (IntConstants.GetFlag(109168) And &HFF) <> 0
                                Exit For
                            End If
                        Next
                        ' sDSNC always comes from the report's own table info, even when saved
                        ' settings fill the panel. The type check that trims the panel below
                        ' therefore follows the report's connection type, not the saved one.
                        sDSNC = SelfHolder1133.GetTableInfo(rptDoc, SingletonHolder1134.GetName(oATable), StringResources.GetString(443949))
                        If bFound Then
                            ' Saved settings replace the caption with another saved field,
                            ' wrapped in the same delimiters used for the lookup key. The
                            ' remaining fields are filled from slot nrValue.
                            SentinelHolder091.SetText(InstanceHolder01519.GetGroup(oDataConnectionControlAT), Holder1332.BuildPath(StringResources.GetString(8566), Kauri.ToStr(Token132.ToText(SingletonHolder0742.GetItem(StaticHolder0182.GetRow(Ipe.GetRows(InstanceHolder1128.GetForm(InstanceHolder00315.GetTemplateListBox()).XMLCurrentDataTable), SingletonHolder03911.GetIndex(InstanceHolder01420.GetSelection(InstanceHolder1128.GetForm(InstanceHolder00315.GetTemplateListBox())))), InstanceHolder06410.Build(StringResources.GetString(444026), SingletonHolder0122.FormatIndex(nrValue))))), StringResources.GetString(8566)))
                            InstanceHolder00615.Apply(InstanceHolder07214.GetControl(oDataConnectionControlAT), Kauri.ToStr(Token132.ToText(SingletonHolder0742.GetItem(StaticHolder0182.GetRow(Ipe.GetRows(InstanceHolder1128.GetForm(InstanceHolder00315.GetTemplateListBox()).XMLCurrentDataTable), SingletonHolder03911.GetIndex(InstanceHolder01420.GetSelection(InstanceHolder1128.GetForm(InstanceHolder00315.GetTemplateListBox())))), InstanceHolder06410.Build(StringResources.GetString(444063), SingletonHolder0122.FormatIndex(nrValue))))))
                            SingletonHolder05112.AddItem(SentinelHolder107.GetControl(oDataConnectionControlAT), Kauri.ToStr(Token132.ToText(SingletonHolder0742.GetItem(StaticHolder0182.GetRow(Ipe.GetRows(InstanceHolder1128.GetForm(InstanceHolder00315.GetTemplateListBox()).XMLCurrentDataTable), SingletonHolder03911.GetIndex(InstanceHolder01420.GetSelection(InstanceHolder1128.GetForm(InstanceHolder00315.GetTemplateListBox())))), InstanceHolder06410.Build(StringResources.GetString(444098), SingletonHolder0122.FormatIndex(nrValue))))))
                            ' Only these two saved fields pass through
                            ' ConnectionStringFormatter. The report-derived values in the
                            ' other branch are added as read.
                            SingletonHolder05112.AddItem(StaticHolder0562.GetControl(oDataConnectionControlAT), ConnectionStringFormatter.Format(Kauri.ToStr(Token132.ToText(SingletonHolder0742.GetItem(StaticHolder0182.GetRow(Ipe.GetRows(InstanceHolder1128.GetForm(InstanceHolder00315.GetTemplateListBox()).XMLCurrentDataTable), SingletonHolder03911.GetIndex(InstanceHolder01420.GetSelection(InstanceHolder1128.GetForm(InstanceHolder00315.GetTemplateListBox())))), InstanceHolder06410.Build(StringResources.GetString(444143), SingletonHolder0122.FormatIndex(nrValue))))), ""))
                            SingletonHolder05112.AddItem(InstanceHolder0873.GetControl(oDataConnectionControlAT), ConnectionStringFormatter.Format(Kauri.ToStr(Token132.ToText(SingletonHolder0742.GetItem(StaticHolder0182.GetRow(Ipe.GetRows(InstanceHolder1128.GetForm(InstanceHolder00315.GetTemplateListBox()).XMLCurrentDataTable), SingletonHolder03911.GetIndex(InstanceHolder01420.GetSelection(InstanceHolder1128.GetForm(InstanceHolder00315.GetTemplateListBox())))), InstanceHolder06410.Build(StringResources.GetString(444176), SingletonHolder0122.FormatIndex(nrValue))))), ""))
                        Else
                            SentinelHolder091.SetText(InstanceHolder01519.GetGroup(oDataConnectionControlAT), sDSNC)
                            ' The database type is taken from the tail of the connection info.
                            ' Each branch below chooses which table info keys feed which
                            ' field.
                            sDBType = OutputManager.GetFileName(sDSNC)
                            If SelfHolder0193.Compare(sDBType, OutputManager.Concat(StringResources.GetString(444221)), IntConstants.GetFlag(109176) <> 0) = 0 Then
                                InstanceHolder00615.Apply(InstanceHolder07214.GetControl(oDataConnectionControlAT), SelfHolder1133.GetTableInfo(rptDoc, SingletonHolder1134.GetName(oATable), StringResources.GetString(444242)))
                                SingletonHolder05112.AddItem(SentinelHolder107.GetControl(oDataConnectionControlAT), SelfHolder1133.GetTableInfo(rptDoc, SingletonHolder1134.GetName(oATable), StringResources.GetString(444259)))
                                SingletonHolder05112.AddItem(StaticHolder0562.GetControl(oDataConnectionControlAT), SelfHolder1133.GetTableInfo(rptDoc, SingletonHolder1134.GetName(oATable), StringResources.GetString(444280)))
                                SingletonHolder05112.AddItem(InstanceHolder0873.GetControl(oDataConnectionControlAT), SelfHolder1133.GetTableInfo(rptDoc, SingletonHolder1134.GetName(oATable), StringResources.GetString(444289)))
                            ElseIf SelfHolder0193.Compare(sDBType, OutputManager.Concat(StringResources.GetString(444310)), IntConstants.GetFlag(109180) <> 0) = 0 Then
                                InstanceHolder00615.Apply(InstanceHolder07214.GetControl(oDataConnectionControlAT), SelfHolder1133.GetTableInfo(rptDoc, SingletonHolder1134.GetName(oATable), StringResources.GetString(444242)))
                                SingletonHolder05112.AddItem(SentinelHolder107.GetControl(oDataConnectionControlAT), SelfHolder1133.GetTableInfo(rptDoc, SingletonHolder1134.GetName(oATable), StringResources.GetString(444259)))
                                SingletonHolder05112.AddItem(StaticHolder0562.GetControl(oDataConnectionControlAT), SelfHolder1133.GetTableInfo(rptDoc, SingletonHolder1134.GetName(oATable), StringResources.GetString(444280)))
                                SingletonHolder05112.AddItem(InstanceHolder0873.GetControl(oDataConnectionControlAT), SelfHolder1133.GetTableInfo(rptDoc, SingletonHolder1134.GetName(oATable), StringResources.GetString(444289)))
                            ElseIf SelfHolder0193.Compare(sDBType, OutputManager.Concat(StringResources.GetString(444335)), IntConstants.GetFlag(109184) <> 0) = 0 Then
                                ' This type and the next add an empty value to the second
                                ' field instead of reading it from the table.
                                InstanceHolder00615.Apply(InstanceHolder07214.GetControl(oDataConnectionControlAT), SelfHolder1133.GetTableInfo(rptDoc, SingletonHolder1134.GetName(oATable), StringResources.GetString(444346)))
                                SingletonHolder05112.AddItem(SentinelHolder107.GetControl(oDataConnectionControlAT), "")
                                SingletonHolder05112.AddItem(StaticHolder0562.GetControl(oDataConnectionControlAT), SelfHolder1133.GetTableInfo(rptDoc, SingletonHolder1134.GetName(oATable), StringResources.GetString(444280)))
                                SingletonHolder05112.AddItem(InstanceHolder0873.GetControl(oDataConnectionControlAT), SelfHolder1133.GetTableInfo(rptDoc, SingletonHolder1134.GetName(oATable), StringResources.GetString(444289)))
                            ElseIf SelfHolder0193.Compare(sDBType, OutputManager.Concat(StringResources.GetString(444367)), IntConstants.GetFlag(109188) <> 0) = 0 Then
                                InstanceHolder00615.Apply(InstanceHolder07214.GetControl(oDataConnectionControlAT), SelfHolder1133.GetTableInfo(rptDoc, SingletonHolder1134.GetName(oATable), StringResources.GetString(444346)))
                                SingletonHolder05112.AddItem(SentinelHolder107.GetControl(oDataConnectionControlAT), "")
                                SingletonHolder05112.AddItem(StaticHolder0562.GetControl(oDataConnectionControlAT), SelfHolder1133.GetTableInfo(rptDoc, SingletonHolder1134.GetName(oATable), StringResources.GetString(444280)))
                                SingletonHolder05112.AddItem(InstanceHolder0873.GetControl(oDataConnectionControlAT), SelfHolder1133.GetTableInfo(rptDoc, SingletonHolder1134.GetName(oATable), StringResources.GetString(444289)))
                            ElseIf SelfHolder0193.Compare(sDBType, OutputManager.Concat(StringResources.GetString(444404)), IntConstants.GetFlag(109192) <> 0) = 0 Then
                                ' Same as the two types above, except that the first field
                                ' reads its own info key.
                                InstanceHolder00615.Apply(InstanceHolder07214.GetControl(oDataConnectionControlAT), SelfHolder1133.GetTableInfo(rptDoc, SingletonHolder1134.GetName(oATable), StringResources.GetString(444431)))
                                SingletonHolder05112.AddItem(SentinelHolder107.GetControl(oDataConnectionControlAT), "")
                                SingletonHolder05112.AddItem(StaticHolder0562.GetControl(oDataConnectionControlAT), SelfHolder1133.GetTableInfo(rptDoc, SingletonHolder1134.GetName(oATable), StringResources.GetString(444280)))
                                SingletonHolder05112.AddItem(InstanceHolder0873.GetControl(oDataConnectionControlAT), SelfHolder1133.GetTableInfo(rptDoc, SingletonHolder1134.GetName(oATable), StringResources.GetString(444289)))
                            ElseIf SelfHolder0193.Compare(sDBType, OutputManager.Concat(StringResources.GetString(444458)), IntConstants.GetFlag(109196) <> 0) = 0 Then
                                ' The first field uses the same key as the empty-field types,
                                ' but the second field is filled from the table as in the
                                ' default branch.
                                InstanceHolder00615.Apply(InstanceHolder07214.GetControl(oDataConnectionControlAT), SelfHolder1133.GetTableInfo(rptDoc, SingletonHolder1134.GetName(oATable), StringResources.GetString(444346)))
                                SingletonHolder05112.AddItem(SentinelHolder107.GetControl(oDataConnectionControlAT), SelfHolder1133.GetTableInfo(rptDoc, SingletonHolder1134.GetName(oATable), StringResources.GetString(444259)))
                                SingletonHolder05112.AddItem(StaticHolder0562.GetControl(oDataConnectionControlAT), SelfHolder1133.GetTableInfo(rptDoc, SingletonHolder1134.GetName(oATable), StringResources.GetString(444280)))
                                SingletonHolder05112.AddItem(InstanceHolder0873.GetControl(oDataConnectionControlAT), SelfHolder1133.GetTableInfo(rptDoc, SingletonHolder1134.GetName(oATable), StringResources.GetString(444289)))
                            Else
                                ' Any unlisted type is filled the same way as the first two
                                ' types.
                                InstanceHolder00615.Apply(InstanceHolder07214.GetControl(oDataConnectionControlAT), SelfHolder1133.GetTableInfo(rptDoc, SingletonHolder1134.GetName(oATable), StringResources.GetString(444242)))
                                SingletonHolder05112.AddItem(SentinelHolder107.GetControl(oDataConnectionControlAT), SelfHolder1133.GetTableInfo(rptDoc, SingletonHolder1134.GetName(oATable), StringResources.GetString(444259)))
                                SingletonHolder05112.AddItem(StaticHolder0562.GetControl(oDataConnectionControlAT), SelfHolder1133.GetTableInfo(rptDoc, SingletonHolder1134.GetName(oATable), StringResources.GetString(444280)))
                                SingletonHolder05112.AddItem(InstanceHolder0873.GetControl(oDataConnectionControlAT), SelfHolder1133.GetTableInfo(rptDoc, SingletonHolder1134.GetName(oATable), StringResources.GetString(444289)))
                            End If
                        End If
                        sDBTypeCheck = OutputManager.GetFileName(sDSNC)
                        ' This runs after the panel was filled. For every type except the
                        ' first one listed, the item list of the first field is cleared after
                        ' its fill, so only that type keeps its items. Moving this block above
                        ' the fill would change what each type shows.
                        If SelfHolder0193.Compare(sDBTypeCheck, OutputManager.Concat(StringResources.GetString(444221)), IntConstants.GetFlag(109200) <> 0) <> 0 Then
                            If SelfHolder0193.Compare(sDBTypeCheck, OutputManager.Concat(StringResources.GetString(444310)), IntConstants.GetFlag(109204) <> 0) = 0 Then
                                SingletonHolder143.Clear(WrenSlot.GetItems(InstanceHolder07214.GetControl(oDataConnectionControlAT)))
                            ElseIf SelfHolder0193.Compare(sDBTypeCheck, OutputManager.Concat(StringResources.GetString(444335)), IntConstants.GetFlag(109208) <> 0) = 0 Then
                                SingletonHolder143.Clear(WrenSlot.GetItems(InstanceHolder07214.GetControl(oDataConnectionControlAT)))
                                ' Besides clearing, these types set the enabled state of the
                                ' second field from a per-type constant.
                                Sentinel70.Apply(SentinelHolder107.GetControl(oDataConnectionControlAT), IntConstants.GetFlag(109212) <> 0)
                            ElseIf SelfHolder0193.Compare(sDBTypeCheck, OutputManager.Concat(StringResources.GetString(444367)), IntConstants.GetFlag(109216) <> 0) = 0 Then
                                SingletonHolder143.Clear(WrenSlot.GetItems(InstanceHolder07214.GetControl(oDataConnectionControlAT)))
                                Sentinel70.Apply(SentinelHolder107.GetControl(oDataConnectionControlAT), IntConstants.GetFlag(109220) <> 0)
                            ElseIf SelfHolder0193.Compare(sDBTypeCheck, OutputManager.Concat(StringResources.GetString(444404)), IntConstants.GetFlag(109224) <> 0) = 0 Then
                                SingletonHolder143.Clear(WrenSlot.GetItems(InstanceHolder07214.GetControl(oDataConnectionControlAT)))
                            ElseIf SelfHolder0193.Compare(sDBTypeCheck, OutputManager.Concat(StringResources.GetString(444458)), IntConstants.GetFlag(109228) <> 0) = 0 Then
                                SingletonHolder143.Clear(WrenSlot.GetItems(InstanceHolder07214.GetControl(oDataConnectionControlAT)))
                                Sentinel70.Apply(SentinelHolder107.GetControl(oDataConnectionControlAT), IntConstants.GetFlag(109232) <> 0)
                            Else
                                SingletonHolder143.Clear(WrenSlot.GetItems(InstanceHolder07214.GetControl(oDataConnectionControlAT)))
                            End If
                        End If
                        ' The container now holds the panel. Clearing the local stops the next
                        ' table from touching it.
                        NullSentinel.Add(InstanceHolder05913.GetControls(StaticHolder1112.GetControl(Me)), oDataConnectionControlAT)
                        oDataConnectionControlAT = Nothing
                        ' Moves down by one panel height so the next panel is placed below
                        ' this one.
                        nTopA += intTabAdvancedDataControlHeightForSpacing
                    Next
                    rSubDoc = Nothing
                    rSubDoc = InstanceHolder07011.Create()
                    ' Walks every object of every main report section by index to find
                    ' subreports. Their tables are listed after the main report's tables.
                    For nSection = IntConstants.GetFlag(109240) To SelfHolder1173.Count(InstanceHolder07016.GetSections(SingletonHolder122.GetDefinition(rptDoc))) - IntConstants.GetFlag(109236) Step IntConstants.GetFlag(109376)
                        For nObject = IntConstants.GetFlag(109248) To SelfHolder1162.Count(SingletonHolder068.GetObjects(SelfHolder0143.GetItem(InstanceHolder07016.GetSections(SingletonHolder122.GetDefinition(rptDoc)), nSection))) - IntConstants.GetFlag(109244) Step IntConstants.GetFlag(109372)
                            rSECA = SelfHolder0143.GetItem(InstanceHolder07016.GetSections(SingletonHolder122.GetDefinition(rptDoc)), nSection)
                            ' The cast below is valid only for objects of the subreport kind.
                            ' CType throws InvalidCastException on any other object.
                            If CInt(Sentinel078.GetKind(Token012.GetItem(SingletonHolder068.GetObjects(rSECA), nObject))) = IntConstants.GetFlag(109252) Then
                                Dim oSubreport As SubreportObject = CType(Token012.GetItem(SingletonHolder068.GetObjects(rSECA), nObject), SubreportObject)
                                ' Opened by the name held on the subreport object.
                                rSubDoc = Holder0753.Open(oSubreport, InstanceHolder03715.GetSubreportName(oSubreport))
                                rTables = Token065.GetTables(StaticHolder023.GetDatabase(rSubDoc))
                                For Each oATable In rTables
                                    InstanceHolder01713.Refresh(InstanceHolder1208.Current())
                                    oDataConnectionControlAT = SingletonHolder073.Create()
                                    SentinelHolder043.SetLocation(InstanceHolder01519.GetGroup(oDataConnectionControlAT), New Point(IntConstants.GetFlag(109256), nTopA))
                                    Dim grpSubConnection As GroupBox = InstanceHolder01519.GetGroup(oDataConnectionControlAT)
                                    Dim sSubParts As String() = New String(IntConstants.GetFlag(109260) - 1) {}
                                    sSubParts(IntConstants.GetFlag(109264)) = StringResources.GetString(444491)
                                    ' Subreport captions use the subreport's data source
                                    ' location where the main report uses its report data. The
                                    ' table info is also not passed through FormatValues here.
                                    ' Saved entries for subreport tables are found only if
                                    ' they were built in this same form.
                                    sSubParts(IntConstants.GetFlag(109268)) = InstanceHolder11722.ToStringValue(DriftwoodSlot.GetLocation(SingletonHolder1169.GetDataSource(rSubDoc)))
                                    sSubParts(IntConstants.GetFlag(109272)) = StringResources.GetString(443877)
                                    sSubParts(IntConstants.GetFlag(109276)) = SingletonHolder1134.GetName(oATable)
                                    sSubParts(IntConstants.GetFlag(109280)) = StringResources.GetString(443922)
                                    sSubParts(IntConstants.GetFlag(109284)) = SelfHolder1133.GetTableInfo(rSubDoc, SingletonHolder1134.GetName(oATable), StringResources.GetString(443949))
                                    sSubParts(IntConstants.GetFlag(109288)) = StringResources.GetString(443962)
                                    Sentinel542.SetText(grpSubConnection, SharedHolder107.Join(sSubParts))
                                    ' Reset for every subreport table, as for the main report.
                                    bFound = (IntConstants.GetFlag(109292) And &HFF) <> 0
                                    ' Same slot search as for the main report. nrValue stays
                                    ' on the matching slot for the fill below.
                                    For nrValue = IntConstants.GetFlag(109296) To NewsXmlLoader.gTableMax Step IntConstants.GetFlag(109308)
                                        If SelfHolder0193.Compare(SelfHolder0853.GetText(InstanceHolder01519.GetGroup(oDataConnectionControlAT)), Holder1332.BuildPath(StringResources.GetString(8566), Kauri.ToStr(Token132.ToText(SingletonHolder0742.GetItem(StaticHolder0182.GetRow(Ipe.GetRows(InstanceHolder1128.GetForm(InstanceHolder00315.GetTemplateListBox()).XMLCurrentDataTable), SingletonHolder03911.GetIndex(InstanceHolder01420.GetSelection(InstanceHolder1128.GetForm(InstanceHolder00315.GetTemplateListBox())))), InstanceHolder06410.Build(StringResources.GetString(443969), SingletonHolder0122.FormatIndex(nrValue))))), StringResources.GetString(8566)), IntConstants.GetFlag(109300) <> 0) = 0 Then
                                            bFound = (IntConstants.GetFlag(109304) And &HFF) <> 0
                                            Exit For
                                        End If
                                    Next
                                    ' Taken from the subreport's table info whether or not
                                    ' saved settings matched. The type check after the fill
                                    ' uses this value.
                                    sDSNC = SelfHolder1133.GetTableInfo(rSubDoc, SingletonHolder1134.GetName(oATable), StringResources.GetString(443949))
                                    Dim sSubDBType As String
                                    If bFound Then
                                        SentinelHolder091.SetText(InstanceHolder01519.GetGroup(oDataConnectionControlAT), Holder1332.BuildPath(StringResources.GetString(8566), Kauri.ToStr(Token132.ToText(SingletonHolder0742.GetItem(StaticHolder0182.GetRow(Ipe.GetRows(InstanceHolder1128.GetForm(InstanceHolder00315.GetTemplateListBox()).XMLCurrentDataTable), SingletonHolder03911.GetIndex(InstanceHolder01420.GetSelection(InstanceHolder1128.GetForm(InstanceHolder00315.GetTemplateListBox())))), InstanceHolder06410.Build(StringResources.GetString(444026), SingletonHolder0122.FormatIndex(nrValue))))), StringResources.GetString(8566)))
                                        InstanceHolder00615.Apply(InstanceHolder07214.GetControl(oDataConnectionControlAT), Kauri.ToStr(Token132.ToText(SingletonHolder0742.GetItem(StaticHolder0182.GetRow(Ipe.GetRows(InstanceHolder1128.GetForm(InstanceHolder00315.GetTemplateListBox()).XMLCurrentDataTable), SingletonHolder03911.GetIndex(InstanceHolder01420.GetSelection(InstanceHolder1128.GetForm(InstanceHolder00315.GetTemplateListBox())))), InstanceHolder06410.Build(StringResources.GetString(444063), SingletonHolder0122.FormatIndex(nrValue))))))
                                        SingletonHolder05112.AddItem(SentinelHolder107.GetControl(oDataConnectionControlAT), Kauri.ToStr(Token132.ToText(SingletonHolder0742.GetItem(StaticHolder0182.GetRow(Ipe.GetRows(InstanceHolder1128.GetForm(InstanceHolder00315.GetTemplateListBox()).XMLCurrentDataTable), SingletonHolder03911.GetIndex(InstanceHolder01420.GetSelection(InstanceHolder1128.GetForm(InstanceHolder00315.GetTemplateListBox())))), InstanceHolder06410.Build(StringResources.GetString(444098), SingletonHolder0122.FormatIndex(nrValue))))))
                                        SingletonHolder05112.AddItem(StaticHolder0562.GetControl(oDataConnectionControlAT), ConnectionStringFormatter.Format(Kauri.ToStr(Token132.ToText(SingletonHolder0742.GetItem(StaticHolder0182.GetRow(Ipe.GetRows(InstanceHolder1128.GetForm(InstanceHolder00315.GetTemplateListBox()).XMLCurrentDataTable), SingletonHolder03911.GetIndex(InstanceHolder01420.GetSelection(InstanceHolder1128.GetForm(InstanceHolder00315.GetTemplateListBox())))), InstanceHolder06410.Build(StringResources.GetString(444143), SingletonHolder0122.FormatIndex(nrValue))))), ""))
                                        SingletonHolder05112.AddItem(InstanceHolder0873.GetControl(oDataConnectionControlAT), ConnectionStringFormatter.Format(Kauri.ToStr(Token132.ToText(SingletonHolder0742.GetItem(StaticHolder0182.GetRow(Ipe.GetRows(InstanceHolder1128.GetForm(InstanceHolder00315.GetTemplateListBox()).XMLCurrentDataTable), SingletonHolder03911.GetIndex(InstanceHolder01420.GetSelection(InstanceHolder1128.GetForm(InstanceHolder00315.GetTemplateListBox())))), InstanceHolder06410.Build(StringResources.GetString(444176), SingletonHolder0122.FormatIndex(nrValue))))), ""))
                                    Else
                                        sDSNC = SelfHolder1133.GetTableInfo(rSubDoc, SingletonHolder1134.GetName(oATable), StringResources.GetString(443949))
                                        SentinelHolder091.SetText(InstanceHolder01519.GetGroup(oDataConnectionControlAT), sDSNC)
                                        sSubDBType = OutputManager.GetFileName(sDSNC)
                                        If SelfHolder0193.Compare(sSubDBType, OutputManager.Concat(StringResources.GetString(444221)), IntConstants.GetFlag(109312) <> 0) = 0 Then
                                            InstanceHolder00615.Apply(InstanceHolder07214.GetControl(oDataConnectionControlAT), SelfHolder1133.GetTableInfo(rSubDoc, SingletonHolder1134.GetName(oATable), StringResources.GetString(444242)))
                                            SingletonHolder05112.AddItem(SentinelHolder107.GetControl(oDataConnectionControlAT), SelfHolder1133.GetTableInfo(rSubDoc, SingletonHolder1134.GetName(oATable), StringResources.GetString(444259)))
                                            SingletonHolder05112.AddItem(StaticHolder0562.GetControl(oDataConnectionControlAT), SelfHolder1133.GetTableInfo(rSubDoc, SingletonHolder1134.GetName(oATable), StringResources.GetString(444280)))
                                            SingletonHolder05112.AddItem(InstanceHolder0873.GetControl(oDataConnectionControlAT), SelfHolder1133.GetTableInfo(rSubDoc, SingletonHolder1134.GetName(oATable), StringResources.GetString(444289)))
                                        ElseIf SelfHolder0193.Compare(sSubDBType, OutputManager.Concat(StringResources.GetString(444310)), IntConstants.GetFlag(109316) <> 0) = 0 Then
                                            InstanceHolder00615.Apply(InstanceHolder07214.GetControl(oDataConnectionControlAT), SelfHolder1133.GetTableInfo(rSubDoc, SingletonHolder1134.GetName(oATable), StringResources.GetString(444242)))
                                            SingletonHolder05112.AddItem(SentinelHolder107.GetControl(oDataConnectionControlAT), SelfHolder1133.GetTableInfo(rSubDoc, SingletonHolder1134.GetName(oATable), StringResources.GetString(444259)))
                                            SingletonHolder05112.AddItem(StaticHolder0562.GetControl(oDataConnectionControlAT), SelfHolder1133.GetTableInfo(rSubDoc, SingletonHolder1134.GetName(oATable), StringResources.GetString(444280)))
                                            SingletonHolder05112.AddItem(InstanceHolder0873.GetControl(oDataConnectionControlAT), SelfHolder1133.GetTableInfo(rSubDoc, SingletonHolder1134.GetName(oATable), StringResources.GetString(444289)))
                                        ElseIf SelfHolder0193.Compare(sSubDBType, OutputManager.Concat(StringResources.GetString(444335)), IntConstants.GetFlag(109320) <> 0) = 0 Then
                                            InstanceHolder00615.Apply(InstanceHolder07214.GetControl(oDataConnectionControlAT), SelfHolder1133.GetTableInfo(rSubDoc, SingletonHolder1134.GetName(oATable), StringResources.GetString(444346)))
                                            SingletonHolder05112.AddItem(SentinelHolder107.GetControl(oDataConnectionControlAT), "")
                                            SingletonHolder05112.AddItem(StaticHolder0562.GetControl(oDataConnectionControlAT), SelfHolder1133.GetTableInfo(rSubDoc, SingletonHolder1134.GetName(oATable), StringResources.GetString(444280)))
                                            SingletonHolder05112.AddItem(InstanceHolder0873.GetControl(oDataConnectionControlAT), SelfHolder1133.GetTableInfo(rSubDoc, SingletonHolder1134.GetName(oATable), StringResources.GetString(444289)))
                                        ElseIf SelfHolder0193.Compare(sSubDBType, OutputManager.Concat(StringResources.GetString(444367)), IntConstants.GetFlag(109324) <> 0) = 0 Then
                                            InstanceHolder00615.Apply(InstanceHolder07214.GetControl(oDataConnectionControlAT), SelfHolder1133.GetTableInfo(rSubDoc, SingletonHolder1134.GetName(oATable), StringResources.GetString(444346)))
                                            SingletonHolder05112.AddItem(SentinelHolder107.GetControl(oDataConnectionControlAT), "")
                                            SingletonHolder05112.AddItem(StaticHolder0562.GetControl(oDataConnectionControlAT), SelfHolder1133.GetTableInfo(rSubDoc, SingletonHolder1134.GetName(oATable), StringResources.GetString(444280)))
                                            SingletonHolder05112.AddItem(InstanceHolder0873.GetControl(oDataConnectionControlAT), SelfHolder1133.GetTableInfo(rSubDoc, SingletonHolder1134.GetName(oATable), StringResources.GetString(444289)))
                                        ElseIf SelfHolder0193.Compare(sSubDBType, OutputManager.Concat(StringResources.GetString(444404)), IntConstants.GetFlag(109328) <> 0) = 0 Then
                                            InstanceHolder00615.Apply(InstanceHolder07214.GetControl(oDataConnectionControlAT), SelfHolder1133.GetTableInfo(rSubDoc, SingletonHolder1134.GetName(oATable), StringResources.GetString(444431)))
                                            SingletonHolder05112.AddItem(SentinelHolder107.GetControl(oDataConnectionControlAT), "")
                                            SingletonHolder05112.AddItem(StaticHolder0562.GetControl(oDataConnectionControlAT), SelfHolder1133.GetTableInfo(rSubDoc, SingletonHolder1134.GetName(oATable), StringResources.GetString(444280)))
                                            SingletonHolder05112.AddItem(InstanceHolder0873.GetControl(oDataConnectionControlAT), SelfHolder1133.GetTableInfo(rSubDoc, SingletonHolder1134.GetName(oATable), StringResources.GetString(444289)))
                                        ElseIf SelfHolder0193.Compare(sSubDBType, OutputManager.Concat(StringResources.GetString(444458)), IntConstants.GetFlag(109332) <> 0) = 0 Then
                                            InstanceHolder00615.Apply(InstanceHolder07214.GetControl(oDataConnectionControlAT), SelfHolder1133.GetTableInfo(rSubDoc, SingletonHolder1134.GetName(oATable), StringResources.GetString(444346)))
                                            SingletonHolder05112.AddItem(SentinelHolder107.GetControl(oDataConnectionControlAT), SelfHolder1133.GetTableInfo(rSubDoc, SingletonHolder1134.GetName(oATable), StringResources.GetString(444259)))
                                            SingletonHolder05112.AddItem(StaticHolder0562.GetControl(oDataConnectionControlAT), SelfHolder1133.GetTableInfo(rSubDoc, SingletonHolder1134.GetName(oATable), StringResources.GetString(444280)))
                                            SingletonHolder05112.AddItem(InstanceHolder0873.GetControl(oDataConnectionControlAT), SelfHolder1133.GetTableInfo(rSubDoc, SingletonHolder1134.GetName(oATable), StringResources.GetString(444289)))
                                        Else
                                            InstanceHolder00615.Apply(InstanceHolder07214.GetControl(oDataConnectionControlAT), SelfHolder1133.GetTableInfo(rSubDoc, SingletonHolder1134.GetName(oATable), StringResources.GetString(444242)))
                                            SingletonHolder05112.AddItem(SentinelHolder107.GetControl(oDataConnectionControlAT), SelfHolder1133.GetTableInfo(rSubDoc, SingletonHolder1134.GetName(oATable), StringResources.GetString(444259)))
                                            SingletonHolder05112.AddItem(StaticHolder0562.GetControl(oDataConnectionControlAT), SelfHolder1133.GetTableInfo(rSubDoc, SingletonHolder1134.GetName(oATable), StringResources.GetString(444280)))
                                            SingletonHolder05112.AddItem(InstanceHolder0873.GetControl(oDataConnectionControlAT), SelfHolder1133.GetTableInfo(rSubDoc, SingletonHolder1134.GetName(oATable), StringResources.GetString(444289)))
                                        End If
                                    End If
                                    ' As for the main report, this runs after the fill and
                                    ' clears the first field's item list for every type except
                                    ' the first one listed.
                                    Dim sSubDBTypeCheck As String = OutputManager.GetFileName(sDSNC)
                                    If SelfHolder0193.Compare(sSubDBTypeCheck, OutputManager.Concat(StringResources.GetString(444221)), IntConstants.GetFlag(109336) <> 0) <> 0 Then
                                        If SelfHolder0193.Compare(sSubDBTypeCheck, OutputManager.Concat(StringResources.GetString(444310)), IntConstants.GetFlag(109340) <> 0) = 0 Then
                                            SingletonHolder143.Clear(WrenSlot.GetItems(InstanceHolder07214.GetControl(oDataConnectionControlAT)))
                                        ElseIf SelfHolder0193.Compare(sSubDBTypeCheck, OutputManager.Concat(StringResources.GetString(444335)), IntConstants.GetFlag(109344) <> 0) = 0 Then
                                            SingletonHolder143.Clear(WrenSlot.GetItems(InstanceHolder07214.GetControl(oDataConnectionControlAT)))
                                            Sentinel70.Apply(SentinelHolder107.GetControl(oDataConnectionControlAT), IntConstants.GetFlag(109348) <> 0)
                                        ElseIf SelfHolder0193.Compare(sSubDBTypeCheck, OutputManager.Concat(StringResources.GetString(444367)), IntConstants.GetFlag(109352) <> 0) = 0 Then
                                            SingletonHolder143.Clear(WrenSlot.GetItems(InstanceHolder07214.GetControl(oDataConnectionControlAT)))
                                            Sentinel70.Apply(SentinelHolder107.GetControl(oDataConnectionControlAT), IntConstants.GetFlag(109356) <> 0)
                                        ElseIf SelfHolder0193.Compare(sSubDBTypeCheck, OutputManager.Concat(StringResources.GetString(444404)), IntConstants.GetFlag(109360) <> 0) = 0 Then
                                            SingletonHolder143.Clear(WrenSlot.GetItems(InstanceHolder07214.GetControl(oDataConnectionControlAT)))
                                        ElseIf SelfHolder0193.Compare(sSubDBTypeCheck, OutputManager.Concat(StringResources.GetString(444458)), IntConstants.GetFlag(109364) <> 0) = 0 Then
                                            SingletonHolder143.Clear(WrenSlot.GetItems(InstanceHolder07214.GetControl(oDataConnectionControlAT)))
                                            Sentinel70.Apply(SentinelHolder107.GetControl(oDataConnectionControlAT), IntConstants.GetFlag(109368) <> 0)
                                        Else
                                            SingletonHolder143.Clear(WrenSlot.GetItems(InstanceHolder07214.GetControl(oDataConnectionControlAT)))
                                        End If
                                    End If
                                    ' Same hand-over to the container as for main report
                                    ' panels.
                                    NullSentinel.Add(InstanceHolder05913.GetControls(StaticHolder1112.GetControl(Me)), oDataConnectionControlAT)
                                    oDataConnectionControlAT = Nothing
                                    nTopA += intTabAdvancedDataControlHeightForSpacing
                                Next
                                Holder1143.Close(rSubDoc)
                                Marker030.DisposeList(rSubDoc)
                            End If
                            rSECA = Nothing
                        Next
                    Next
                    ' Marks the panels as built, so a later click asks the user before
                    ' discarding them.
                    bAdvancedTablesSet = IntConstants.GetFlag(109380) <> 0
                    End If
                    Finally
                    ' The main report is closed only after every section has been walked,
                    ' because the section and subreport objects are read from it.
                    Holder1143.Close(rptDoc)
                    Marker030.DisposeList(rptDoc)
                    ' Closed and disposed only on the path that showed it; the missing-file
                    ' branch never opens it.
                    Oak.Close(StaticHolder099.GetWindow(InstanceHolder00315.GetTemplateListBox()))
                    Marker030.DisposeList(StaticHolder099.GetWindow(InstanceHolder00315.GetTemplateListBox()))
                    End Try
                    InstanceHolder01713.Refresh(InstanceHolder1208.Current())
                Else
                    ' The message is built from the report path and a resource text. The
                    ' control is then set to one fixed item of its own list.
                    SingletonHolder10611.ShowMessage(InstanceHolder06410.Build(SelfHolder0502.CountItems(SingletonHolder12614.GetControl(Me)), StringResources.GetString(3880)))
                    Holder132.Apply(Me)
                    InstanceHolder0903.SetValue(InstanceHolder13412.GetControl(Me), SingletonHolder10410.GetItem(SingletonHolder05813.GetItems(InstanceHolder13412.GetControl(Me)), IntConstants.GetFlag(109384)))
                End If
                ' The same resource text tested at the top of this handler is written back
                ' here, both after a rebuild and after the missing-file message. The next
                ' click then sees a match and skips all work until this control's text changes
                ' again.
                SentinelHolder091.SetText(InstanceHolder13412.GetControl(Me), StringResources.GetString(443487))
                ControlEnabler2.SetEnabled(InstanceHolder13412.GetControl(Me), IntConstants.GetFlag(109388) <> 0)
            End If
        End If
    End Sub
End Class
