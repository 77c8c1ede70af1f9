' These routines switch the batch form's ribbon commands and panel on when a batch XML file opens
' and off when it closes, and load its data table into the grid. The open pair enables the
' editing, filtering and conversion commands, sets the window title and stores the panel title as
' the global current file name. The close pair reverses this and clears bBatchEditActive and
' bThisIsABurstBatch. jnEnableINIButtons reads sCurrentXMLFileName, so that name must be set
' before the open routine runs. Grid columns are built once, guarded by bGridColumnsDefined.
Imports DevComponents.DotNetBar
Imports jn.General

Partial Public Class frmMAINBatch
    Inherits Office2007RibbonForm

    ''' <summary>
    ''' The save commands are enabled only while a current XML file name is set, so they follow
    ''' whatever that field holds when this runs.
    ''' </summary>
    Private Sub jnEnableINIButtons()
        efSaveBatchToXML.Enabled = sCurrentXMLFileName.HasLen()
        efSaveBatchAsNewFile.Enabled = sCurrentXMLFileName.HasLen()
        eiSaveBatchDescription.Enabled = sCurrentXMLFileName.HasLen()
    End Sub

    Private Sub jnButtonsOnAfterBatchOpen(ByVal bEnableINIButtons As Boolean)
        eiNewBatch.Enabled = bBatchEditActive
        If bEnableINIButtons Then
            Call jnEnableINIButtons()
        End If

        ' The size comes from the file at sCurrentXMLFileName, so that file must exist on disk
        ' when this runs.
        Dim lBatchXMLFileSize As Long = goFSO.GetFile(sCurrentXMLFileName).Length()
        If lBatchXMLFileSize.jnGT(400000) Then
            ' This compares data table rows with grid rows, rounded to two places. For example,
            ' 950 table rows over 1000 grid rows gives 0.95, which keeps conversion available. 940
            ' over 1000 gives 0.94, which disables conversion and marks the batch as a burst.
            If jnRound(XMLCurrentDataTable.Rows.Count.jnConvertToDecimal() / eiBatchGrid.Rows.Count.jnConvertToDecimal(), 2) >= 0.95 Then
                EiConvertToTextButtons.Enabled = bEnableINIButtons
            Else
                EiConvertToTextButtons.Enabled = False
                ' The burst flag stays True until the close routine resets it.
                bThisIsABurstBatch = True
            End If

        Else
            EiConvertToTextButtons.Enabled = bEnableINIButtons
        End If

        eiBatchSortButton.Enabled = bEnableINIButtons
        eiReverseSelectedItems.Enabled = bEnableINIButtons
        eiDeleteInvoices.Enabled = bEnableINIButtons
        eiUndoReverses.Enabled = bEnableINIButtons
        eiNewInvoiceAdd.Enabled = bEnableINIButtons
        eiSaveBatchChanges.Enabled = bEnableINIButtons
        eiCancelEdits.Enabled = bEnableINIButtons
        eiFilterByBrand.Enabled = bEnableINIButtons
        eiFilterByClientID.Enabled = bEnableINIButtons
        eiFilterByFacility.Enabled = bEnableINIButtons
        eiFilterByInvoice.Enabled = bEnableINIButtons
        bBatchEditActive = True
    End Sub


    Private Sub jnButtonsOffAfterBatchClose()
        eiNewBatch.Enabled = True
        Call jnEnableINIButtons()
        EiConvertToTextButtons.Enabled = False
        eiBatchSortButton.Enabled = False
        eiReverseSelectedItems.Enabled = False
        eiDeleteInvoices.Enabled = False
        eiUndoReverses.Enabled = False
        eiNewInvoiceAdd.Enabled = False
        eiSaveBatchDescription.Enabled = False
        eiSaveBatchChanges.Enabled = False
        eiCancelEdits.Enabled = False
        eiFilterByBrand.Enabled = False
        eiFilterByClientID.Enabled = False
        eiFilterByFacility.Enabled = False
        eiFilterByInvoice.Enabled = False
        bBatchEditActive = False
        bThisIsABurstBatch = False

    End Sub


    Private Sub jnPanelSettingsOnAfterBatchOpen(ByVal strPanelTitle As String)
        ' The description is shown only when the key exists and converts to True, so a missing key
        ' gives False.
        bShowDescriptionInBatchList = (gINI.Get(sINISection.SETTINGS, sINIKeys.ShowDescriptionInBatchList) IsNot Nothing AndAlso
                                       gINI.jnGetINIandConvertToBoolean(sINISection.SETTINGS, sINIKeys.ShowDescriptionInBatchList, False))
        Call jnAddDescriptionToBatchGrid()
        Call jnCloseOpenPanels()
        jnPanelLayout.Visible = True
        efBatchPanel.Enabled = True
        Call jnChangePanelHeight(jnPanelLayout, eiBatchPanel, "Location")
        eiBatchPanel.Text = strPanelTitle
        Dim strInvoiceText As String = jnSetInvoiceText()

        ' The panel title doubles as the global current file name, which the close routine clears.
        gCurrentXMLFileName = strPanelTitle
        gWindow.Text = "Batch   " & strPanelTitle & If(strInvoiceText.HasLen(), " contains " & strInvoiceText, "")
        Dim strLastBatchesAccessed As String = gINI.Get(sINISection.CurrentBatch, sINIKeys.LastBatchesAccessed, "")
        Dim bResult As Boolean = objItemAlreadyIsInCSV(strPanelTitle, strLastBatchesAccessed)
        Dim bEnabled As Boolean = Not bResult
        jntrkbtnRecent.Enabled = True
        gLastFolderAccessed = gBatchFolder
        bGridRecordsLoaded = False
        eiBatchGrid.Enabled = True

        efToday6.Value = DateTime.Today
        efToday7.Value = DateTime.Today
        Dim btest As Boolean = jnCompare(XMLCurrentDataTable, gObjects.blankDtTable)
    End Sub


    Private Sub jnPanelSettingsOffAfterBatchClose()
        eiBatchPanel.Text = ""
        eiBatchGrid.Enabled = False
        gCurrentXMLFileName = ""
        eiAddBatchDescription.Enabled = False
        ' This restores the grid selection color to the system highlight.
        eiBatchGrid.DefaultCellStyle.SelectionBackColor = Color.FromKnownColor(KnownColor.Highlight)
    End Sub

    Private Sub jnLoadXMLToGrid(ByVal XMLCurrentDataTable As DataTable)
        bGridRecordsLoaded = False

        If Not bGridColumnsDefined Then
            efBatchGridToDefaultSettings = True
            Call jnDefineGridDataColumns(eiBatchGrid, XMLCurrentDataTable)
            ' This walks backward from the last column in steps of two and adds one text column
            ' per step. For example, 20 table columns give indexes 19, 17 and 15, so three columns
            ' are added with those names as headers. A table with fewer than 16 columns adds none.
            For c = (XMLCurrentDataTable.Columns.Count - 1) To 15 Step -2
                Dim CurrentCol = New DataGridViewTextBoxColumn
                CurrentCol.HeaderText = XMLCurrentDataTable.Columns(c).jnToString
                CurrentCol.SortMode = DataGridViewColumnSortMode.Programmatic
                CurrentCol.Visible = True
                eiBatchGrid.Columns.Add(CurrentCol)
            Next
            bGridColumnsDefined = True
        Else
            Call jnDefineGridDataColumns(eiBatchGrid, XMLCurrentDataTable)
        End If

        ' Each load leaves the grid unsorted before columns are hidden and subtotals are built.
        jnChangeGridToUNSORTED()
        Call jnHideColumns_HideAllColumnsExcept54321_CreateSubTotals(bShowDescriptionInBatchList)

    End Sub


    Private Sub jnResetGridSortTracking()
        bBatchIsSorted = False
        intBatchIsSortedColumn = 0
        strBatchIsSortedDirection = ""
    End Sub

    Private Sub jnSetGridBackground()
        Try
            ' The form, grid and panel all take eiBatchOnlyConvert's color. A failure logs its
            ' message, and the closing log line is written either way.
            Dim bLogStart As Boolean = jnWriteLog("")
            BackColor = eiBatchOnlyConvert.Color
            eiBatchGrid.BackgroundColor = eiBatchOnlyConvert.Color
            eiBatchPanel.BackColor = eiBatchOnlyConvert.Color
            Call jnCloseOtherConvertButtons(Me)
        Catch ex As Exception
            Dim bLogError As Boolean = jnWriteLog("" & ex.Message)
        End Try
        Dim bLogEnd As Boolean = jnWriteLog("")

    End Sub
End Class
