Imports Singletons

Partial Public Class frmMAINBatch
    Inherits DevComponents.DotNetBar.Office2007RibbonForm

    Private Sub ButtonItemAddJob_Click(sender As Object, e As EventArgs) Handles ButtonItemAddJob.Click
        '-----------------------------------------------------------------------------------------------------------------------
        '   Add button on the Batch Editor Jobs TAB
        '-----------------------------------------------------------------------------------------------------------------------
        bBatchEditActive = IntConstants.GetFlag(112528) <> 0
        ' Read from the selected row before any grid or table changes, because later steps rewrite
        ' that row; reused by the guard below and for bMustSelectNotificationReportOnly.
        Dim bRowMatches As Boolean = SelfHolder0193.Compare(Token132.ToText(SingletonHolder0742.GetField(StaticHolder0182.GetRow(Ipe.GetRows(XMLCurrentDataTable), SingletonHolder03911.GetRowIndex(InstanceHolder01420.GetGrid(Me))), StringResources.GetString(456467))), StringResources.GetString(296225), IntConstants.GetFlag(112532) <> 0) = IntConstants.GetFlag(112536)
        WalnutSlot.Invoke(Me)
        ' This guard exits before a new id is created, so a refused add writes nothing to the grid
        ' or the table.
        If (If(Marker0222.GetRowCount(InstanceHolder01420.GetGrid(Me)) < IntConstants.GetFlag(112540), 1, 0) = IntConstants.GetFlag(112544)) And (bThisIsABurstBatch Or bRowMatches) Then
            SingletonHolder10611.Show(StringResources.GetString(461507))
            InstanceHolder1206.Invoke(BatchContextProvider.GetContext(Me), IntConstants.GetFlag(112548) <> 0)
            Exit Sub
        End If

        ' Each add gets a fresh id; it is stored in the selected row and used to reload the batch.
        strCurrentRecordGUID = InstanceHolder02719.NewId().ToString()

        ' When a new batch has been started these grid calls are skipped, so the id is written
        ' into whichever row is already selected.
        If Not bNewBatchStarted Then
            SelfHolder0753.Invoke(InstanceHolder01420.GetGrid(Me))
            SentinelIndigo.Invoke(InstanceHolder01420.GetGrid(Me))
        End If

        ' Every write fetches the selected row again, so the id and the row index land in the same
        ' row only if the selection does not change in between.
        Holder0893.SetField(StaticHolder0182.GetRow(Ipe.GetRows(XMLCurrentDataTable), SingletonHolder03911.GetRowIndex(InstanceHolder01420.GetGrid(Me))), StringResources.GetString(111163), strCurrentRecordGUID)
        Holder0893.SetField(StaticHolder0182.GetRow(Ipe.GetRows(XMLCurrentDataTable), SingletonHolder03911.GetRowIndex(InstanceHolder01420.GetGrid(Me))), StringResources.GetString(233949), SingletonHolder03911.GetRowIndex(InstanceHolder01420.GetGrid(Me)))

        InstanceHolder0397.LoadBatch(Me, strCurrentRecordGUID)
        ' This is set after LoadBatch, so it is the burst path the batch holds when the job editor
        ' opens.
        If intOption = IntConstants.GetFlag(112552) Then
            BatchRegistry.GetBatch(InstanceHolder00315.GetTemplateListBox()).strBurstRSFile = Holder1332.BuildPath(StringResources.GetString(461803), InstanceHolder04916.Resolve(StringResources.GetString(6647)), StringResources.GetString(461816))
        End If

        If bThisIsAPDFBoardBatch Then
            Holder0893.SetField(StaticHolder0182.GetRow(Ipe.GetRows(XMLCurrentDataTable), SingletonHolder03911.GetRowIndex(InstanceHolder01420.GetGrid(Me))), StringResources.GetString(247594), StringResources.GetString(431453))
            Holder0893.SetField(StaticHolder0182.GetRow(Ipe.GetRows(XMLCurrentDataTable), SingletonHolder03911.GetRowIndex(InstanceHolder01420.GetGrid(Me))), StringResources.GetString(212367), StringResources.GetString(434965))
        End If

        InstanceHolder02311.Invoke(BatchRegistry.GetBatch(InstanceHolder00315.GetTemplateListBox()), StringResources.GetString(461825))
        InstanceHolder1204.Invoke(BatchRegistry.GetBatch(InstanceHolder00315.GetTemplateListBox()), InstanceHolder1199.Invoke())
        Holder1294.Invoke(SingletonHolder02211.Invoke(BatchRegistry.GetBatch(InstanceHolder00315.GetTemplateListBox())), InstanceHolder14515.Invoke(BatchContextProvider.GetContext(Me)))

        bBatchEditActive = IntConstants.GetFlag(112556) <> 0
        BatchRegistry.GetBatch(InstanceHolder00315.GetTemplateListBox()).bIsNew = IntConstants.GetFlag(112560) <> 0
        ' Only true when the batch is a burst batch or the row check matched, and the grid row
        ' count is above the flag value.
        BatchRegistry.GetBatch(InstanceHolder00315.GetTemplateListBox()).bMustSelectNotificationReportOnly = (bThisIsABurstBatch Or bRowMatches) And Marker0222.GetRowCount(InstanceHolder01420.GetGrid(Me)) > IntConstants.GetFlag(112564)

        Dim dgr As DialogResult = SingletonHolder0434.ShowDialog(BatchRegistry.GetBatch(InstanceHolder00315.GetTemplateListBox()), Me)

        ' A result of zero from this comparison means the editor's last button matched the
        ' resource string.
        If SelfHolder0193.Compare(BatchRegistry.GetBatch(InstanceHolder00315.GetTemplateListBox()).strLastButton, StringResources.GetString(139511), IntConstants.GetFlag(112568) <> 0) = 0 Then
            If Marker0222.GetRowCount(InstanceHolder01420.GetGrid(Me)) = IntConstants.GetFlag(112572) Then
                InstanceHolder13022.Invoke(Me, IntConstants.GetFlag(112576) <> 0)
                SingletonHolder10611.Show(StringResources.GetString(461858))
            Else
                InstanceHolder0365.Invoke(InstanceHolder01420.GetGrid(Me))
                SentinelIndigo.Invoke(InstanceHolder01420.GetGrid(Me))
                XMLCurrentDataTable.AcceptChanges()
                QuarrySlot.Invoke(InstanceHolder01420.GetGrid(Me))
                ' After the grid is rebuilt and the table's changes accepted, the id is read again from the
                ' newly selected row so the final reload targets that row and not the discarded
                ' new id.
                strCurrentRecordGUID = Token132.ToText(SingletonHolder0742.GetField(StaticHolder0182.GetRow(Ipe.GetRows(XMLCurrentDataTable), SingletonHolder03911.GetRowIndex(InstanceHolder01420.GetGrid(Me))), StringResources.GetString(111163)))
            End If
        End If

        If bNewBatchStarted And SelfHolder0193.Compare(BatchRegistry.GetBatch(InstanceHolder00315.GetTemplateListBox()).strLastButton, StringResources.GetString(139511), IntConstants.GetFlag(112580) <> 0) <> IntConstants.GetFlag(112584) Then
            bNewBatchStarted = IntConstants.GetFlag(112588) <> 0
        End If

        ' This cleanup runs whatever the dialog returned, and it resets intOption so the next add
        ' or edit does not inherit the burst setting.
        InstanceHolder01713.Invoke(InstanceHolder1208.Current())
        Marker030.DisposeList(BatchRegistry.GetBatch(InstanceHolder00315.GetTemplateListBox()))
        intOption = IntConstants.GetFlag(112592)

        InstanceHolder0397.LoadBatch(Me, strCurrentRecordGUID)

    End Sub

    Private Sub ButtonItemEditJob_Click(sender As Object, e As EventArgs) Handles ButtonItemEditJob.Click, EditToolStripMenuItem.Click, jnDataGridViewXBatchJobList.CellDoubleClick
        '-----------------------------------------------------------------------------------------------------------------------
        '   Edit button on the Batch Editor Jobs TAB
        '-----------------------------------------------------------------------------------------------------------------------
        If SingletonHolder03911.GetRowIndex(InstanceHolder01420.GetGrid(Me)) >= IntConstants.GetFlag(112596) Then
            WalnutSlot.Invoke(Me)

            bBatchEditActive = IntConstants.GetFlag(112600) <> 0
            BatchRegistry.GetBatch(InstanceHolder00315.GetTemplateListBox()).bIsNew = IntConstants.GetFlag(112604) <> 0

            InstanceHolder02311.Invoke(BatchRegistry.GetBatch(InstanceHolder00315.GetTemplateListBox()), StringResources.GetString(418005))
            InstanceHolder1204.Invoke(BatchRegistry.GetBatch(InstanceHolder00315.GetTemplateListBox()), ButtonIdSource.Invoke())
            Holder1294.Invoke(SingletonHolder02211.Invoke(BatchRegistry.GetBatch(InstanceHolder00315.GetTemplateListBox())), InstanceHolder14515.Invoke(Marker0962.Invoke(Me)))

            If SelfHolder0193.Compare(InstanceHolder01320.Invoke(Token132.ToText(SingletonHolder0742.GetField(StaticHolder0182.GetRow(Ipe.GetRows(XMLCurrentDataTable), SingletonHolder03911.GetRowIndex(InstanceHolder01420.GetGrid(Me))), StringResources.GetString(455967))), IntConstants.GetFlag(112608)), StringResources.GetString(455988), IntConstants.GetFlag(112612) <> 0) = 0 Then
                InstanceHolder01719.Invoke(ThemeCache.Invoke(Me), IntConstants.GetFlag(112616))
                InstanceHolder13619.Invoke(ThemeCache.Invoke(Me), SelfHolder1352.Format(Token132.ToText(SingletonHolder0742.GetField(StaticHolder0182.GetRow(Ipe.GetRows(XMLCurrentDataTable), SingletonHolder03911.GetRowIndex(InstanceHolder01420.GetGrid(Me))), StringResources.GetString(455967))), StringResources.GetString(461919), ""))
                SingletonHolder0027.Invoke(ThemeCache.Invoke(Me), StringResources.GetString(461932))
                SharedHolder115.Invoke(ThemeCache.Invoke(Me), IntConstants.GetFlag(112620))
            End If

            ' When the row's stored burst file passes this check, the batch takes that path;
            ' otherwise the path is cleared so the editor always gets an explicit value.
            If Sentinel121.Invoke(Token132.ToText(SingletonHolder0742.GetField(StaticHolder0182.GetRow(Ipe.GetRows(XMLCurrentDataTable), SingletonHolder03911.GetRowIndex(InstanceHolder01420.GetGrid(Me))), StringResources.GetString(456209)))) > IntConstants.GetFlag(112624) Then
                intOption = IntConstants.GetFlag(112628)

                BatchRegistry.GetBatch(InstanceHolder00315.GetTemplateListBox()).strBurstRSFile = Token132.ToText(SingletonHolder0742.GetField(StaticHolder0182.GetRow(Ipe.GetRows(XMLCurrentDataTable), SingletonHolder03911.GetRowIndex(InstanceHolder01420.GetGrid(Me))), StringResources.GetString(456209)))

                ' When this check is true, the user is told and the path falls back to the same
                ' built path the add handler uses.
                If FileExistenceChecker2.Check(BatchRegistry.GetBatch(InstanceHolder00315.GetTemplateListBox()).strBurstRSFile) Then
                    SingletonHolder10611.Show(StringResources.GetString(461949))
                    BatchRegistry.GetBatch(InstanceHolder00315.GetTemplateListBox()).strBurstRSFile = Holder1332.BuildPath(StringResources.GetString(461803), InstanceHolder04916.Resolve(StringResources.GetString(6647)), StringResources.GetString(461816))
                End If
            Else
                BatchRegistry.GetBatch(InstanceHolder00315.GetTemplateListBox()).strBurstRSFile = ""
            End If

            ' This check runs after the burst branch, so when it matches it overrides the
            ' intOption set above.
            If SelfHolder0193.Compare(Token132.ToText(SingletonHolder0742.GetField(StaticHolder0182.GetRow(Ipe.GetRows(XMLCurrentDataTable), SingletonHolder03911.GetRowIndex(InstanceHolder01420.GetGrid(Me))), StringResources.GetString(456467))), StringResources.GetString(296225), IntConstants.GetFlag(112632) <> 0) = 0 Then
                intOption = IntConstants.GetFlag(112636)
            End If

            Dim dgr As DialogResult = SingletonHolder0434.ShowDialog(BatchRegistry.GetBatch(InstanceHolder00315.GetTemplateListBox()), Me)

            InstanceHolder01713.Invoke(InstanceHolder1208.Current())
            Marker030.DisposeList(BatchRegistry.GetBatch(InstanceHolder00315.GetTemplateListBox()))
            intOption = IntConstants.GetFlag(112640)

            ' Edit never assigns strCurrentRecordGUID, so the reload uses whatever value the field
            ' already holds.
            InstanceHolder0397.LoadBatch(Me, strCurrentRecordGUID)
        End If

    End Sub
End Class
