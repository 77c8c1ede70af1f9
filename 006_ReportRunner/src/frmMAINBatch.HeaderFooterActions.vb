' Switches the batch editor between its INI header and INF footer sections, keeps the job list and
' properties box placed on resize, moves the grid and binding source to a record found by GUID,
' and permanently deletes the open batch file. Both section buttons run one fixed sequence:
' editability check, edit timer restart, column naming for the section, filename suffix, XML round
' trip, select mode, reload into the interface, field protection and visibility, then moving the
' job list. State is shared through gfrmHandleOfMainBatchrWindow and form fields such as
' iRowLocation, bBatchEditActive and XMLCurrentDataTable.
Partial Public Class frmMAINBatch
    Inherits DevComponents.DotNetBar.Office2007RibbonForm


#Region "INI"
    Private Sub ButtonItemINIHeader_Click(sender As Object, e As EventArgs)


        ' The check runs before the timer or columns are touched, so a non-editable batch leaves
        ' the view on its current section.
        If CheckIfCurrentBatchFileIsEditableInHeaderTab(gfrmHandleOfMainBatchrWindow) = False Then

            clsMessages.MessageBoxWindowsStyle(clsBatch.strBatchIsNotEditableMessage)
            Exit Sub
        End If

        ResetEditTimer
        EditTimerStart(gfrmHandleOfMainBatchrWindow)

        ' NameOf(clsBatch.INI) yields the literal "INI", the same text passed as the suffix below,
        ' so column naming, job list columns and filename all use one section key.
        SetColumnsNameMode(gfrmHandleOfMainBatchrWindow, strWhichHeader:=NameOf(clsBatch.INI))

        SetJobListColumnsBasedOnCurrentHeader(gfrmHandleOfMainBatchrWindow, strCurrentHeaderActive:=NameOf(clsBatch.INI))
        ButtonItemINIHeader.Checked = True

        SetHeaderFileNameSuffix(gfrmHandleOfMainBatchrWindow, "INI")
        ' The batch is read from XML into a string and written back for editing before
        ' ReportFileExcluded is read from the data table.
        GetBatchFileFromXMLAndSaveToString(gfrmHandleOfMainBatchrWindow)
        UpdateBatchFileForEditToXML(gfrmHandleOfMainBatchrWindow)

        ' CBool raises an exception for a value it cannot convert, and nothing in this handler
        ' catches it.
        CheckIfReportFileExcludedFromXML = CBool(GetValueDataTable(gfrmHandleOfMainBatchrWindow, "ReportFileExcluded"))

        'Select mode may have to be set twice because changes may lead
        'to correction on the way.

        Dim bSelectMode As String = GetSelectMode(gfrmHandleOfMainBatchrWindow)

        SetSelectMode(gfrmHandleOfMainBatchrWindow, bSelectMode)

        ' Loading into the interface comes before protection and show/hide, so those two act on
        ' the freshly loaded fields.
        LoadBatchFromXMLToInterface(gfrmHandleOfMainBatchrWindow)

        ProtectFieldsUsingRDL(gfrmHandleOfMainBatchrWindow)
        ShowAndHideFieldsBasedOnBatchType(gfrmHandleOfMainBatchrWindow)


        MoveJobListToFolder(gfrmHandleOfMainBatchrWindow)
        ' Checked is set again after all loading steps, so the button ends checked whatever ran in
        ' between.
        ButtonItemINIHeader.Checked = True

    End Sub

    ''' <summary>
    ''' Same sequence as the header button, keyed by clsBatch.INF and the "INF" suffix.
    ''' </summary>
    Private Sub ButtonItemINIFooter_Click(sender As Object, e As EventArgs)


        If CheckIfCurrentBatchFileIsEditableInHeaderTab(gfrmHandleOfMainBatchrWindow) = False Then

            clsMessages.MessageBoxWindowsStyle(clsBatch.strBatchIsNotEditableMessage)
            Exit Sub
        End If

        ResetEditTimer
        EditTimerStart(gfrmHandleOfMainBatchrWindow)


        SetColumnsNameMode(gfrmHandleOfMainBatchrWindow, strWhichHeader:=NameOf(clsBatch.INF))

        SetJobListColumnsBasedOnCurrentHeader(gfrmHandleOfMainBatchrWindow, strCurrentHeaderActive:=NameOf(clsBatch.INF))
        ButtonItemINIFooter.Checked = True

        SetHeaderFileNameSuffix(gfrmHandleOfMainBatchrWindow, "INF")
        GetBatchFileFromXMLAndSaveToString(gfrmHandleOfMainBatchrWindow)
        UpdateBatchFileForEditToXML(gfrmHandleOfMainBatchrWindow)

        CheckIfReportFileExcludedFromXML = CBool(GetValueDataTable(gfrmHandleOfMainBatchrWindow, "ReportFileExcluded"))

        'Select mode may have to be set twice because changes may lead
        'to correction on the way.

        Dim bSelectMode As String = GetSelectMode(gfrmHandleOfMainBatchrWindow)

        SetSelectMode(gfrmHandleOfMainBatchrWindow, bSelectMode)

        LoadBatchFromXMLToInterface(gfrmHandleOfMainBatchrWindow)

        ProtectFieldsUsingRDL(gfrmHandleOfMainBatchrWindow)
        ShowAndHideFieldsBasedOnBatchType(gfrmHandleOfMainBatchrWindow)


        MoveJobListToFolder(gfrmHandleOfMainBatchrWindow)
        ButtonItemINIFooter.Checked = True

    End Sub

#End Region


    Private Sub frmMainBatch_Resize(sender As Object, e As EventArgs)

        ' The group sits at 7.85/8.1 of the free space, near the bottom right; with form height
        ' 810 and group height 200, (610 / 8.1) * 7.85 ≈ 591.2, which CInt rounds to 591.
        jnGroupListJobs.Top = CInt((Me.Height - jnGroupListJobs.Height) / 8.1 * 7.85)
        jnGroupListJobs.Left = CInt((Me.Width - jnGroupListJobs.Width) / 8.1 * 7.85)
        If GroupBoxExProperties.Visible = True Then
            ' Centres the properties box over the notes panel, adding the panel's offset.
            GroupBoxExProperties.Left = CInt((jnLinePanelNotesBelowList.Width - GroupBoxExProperties.Width) / 2) + jnLinePanelNotesBelowList.Left
            GroupBoxExProperties.Top = CInt((jnLinePanelNotesBelowList.Height - GroupBoxExProperties.Height) / 2) + jnLinePanelNotesBelowList.Top
            ' No offset is added here, so these positions are taken inside the properties box
            ' itself.
            jnGroupBoxHardCodedDataRunComputerFile.Left = CInt((GroupBoxExProperties.Width - jnGroupBoxHardCodedDataRunComputerFile.Width) / 2)
            jnGroupBoxHardCodedDataRunComputerFile.Top = CInt((GroupBoxExProperties.Height - jnGroupBoxHardCodedDataRunComputerFile.Height) / 2)
        End If


    End Sub
#Region "Batch Form Action Items"

    Private Sub jnDataGridViewXBatchJobList_RowsAdded(sender As Object, e As DataGridViewRowsAddedEventArgs)

    End Sub


    ''' <summary>
    ''' Scans grid rows from LocationFirstRowToDisplayFromBottom to Count minus that value, e.g.
    ''' rows 5 to 45 for 50 rows and a value of 5, and scrolls the matching row to the top. On a
    ''' miss it searches again for the start row's own GUID, which matches on the first check, so
    ''' recursion stops after one level.
    ''' </summary>
    Private Sub jnResetGridToCurrentRecord(strSearchGUID As String)


        Dim bFoundInList As Boolean = False

        Dim iFirstSelectedRecord As Integer

        iFirstSelectedRecord = DirectCast(jnDataGridViewXBatchJobList.DataSource, DataView).Count - LocationFirstRowToDisplayFromBottom
        ' iRowLocation is a form field, left holding the found row index after the scan.
        iRowLocation = LocationFirstRowToDisplayFromBottom

        While iRowLocation <= iFirstSelectedRecord
            If GetDataGridViewValue(gfrmHandleOfMainBatchrWindow, iRowLocation, strColumnLetterID) = strSearchGUID Then
                bFoundInList = True
                Exit While
            End If
            iRowLocation += 1
        End While

        If bFoundInList = True Then
            jnDataGridViewXBatchJobList.FirstDisplayedScrollingRowIndex = iRowLocation
        ElseIf LocationFirstRowToDisplayFromBottom <= iFirstSelectedRecord Then
            strSearchGUID = GetDataGridViewValue(gfrmHandleOfMainBatchrWindow, LocationFirstRowToDisplayFromBottom, strColumnLetterID)
            jnResetGridToCurrentRecord(strSearchGUID)
        End If


    End Sub

    ''' <summary>
    ''' Walks BindingSourceBatch with MoveNext while comparing zero-based rows of
    ''' XMLCurrentDataTable, then passes the one-based counter of the match to
    ''' MoveBatchPositionInBindingSource. The table must have at least BindingSourceBatch.Count
    ''' rows, or the exception path runs.
    ''' </summary>
    Private Sub jnResetBindingSourceToCurrentRecord(strSearchGUID As String)

        ' Static keeps the flag across calls, so the exception path retries only once.
        Static bResetRetryActive As Boolean

        Try

            Dim bFoundInList As Boolean = False

            Dim iFirstSelectedRecord As Integer = 0

            ClearAllSelectedMarkers(gfrmHandleOfMainBatchrWindow)


            iFirstSelectedRecord = BindingSourceBatch.Count

            For intCounter As Integer = 1 To iFirstSelectedRecord
                If GetValueFromColumnFromXMLDataTable(XMLCurrentDataTable.Rows(intCounter - 1), strColumnLetterID).ToString = strSearchGUID Then

                    Dim strTraceString As String = ""

                    LogThis("Relocating in BindingSource ID: " + strSearchGUID + " to:" + CStr(intCounter) + strTraceString)
                    MoveBatchPositionInBindingSource(gfrmHandleOfMainBatchrWindow, intCounter)
                    bFoundInList = True

                    Exit For

                End If


                BindingSourceBatch.MoveNext()

            Next

            ' The fallback GUID comes from row 0, so the repeated call matches at counter 1.
            If bFoundInList = False Then
                strSearchGUID = GetValueFromColumnFromXMLDataTable(XMLCurrentDataTable.Rows(0), cgstrGUIDColHeadder)
                jnResetBindingSourceToCurrentRecord(strSearchGUID)
            End If

        Catch ex As Exception
            LogThis("Reset Exception")
            LogThis(ex.ToString)
            ' Leaving when a retry is already running or the table is empty limits the exception
            ' path to one nested call.
            If bResetRetryActive OrElse XMLCurrentDataTable.Rows.Count = 0 Then Exit Sub
            ' After an exception the same restart on the first row's GUID is attempted once.
            strSearchGUID = GetValueFromColumnFromXMLDataTable(XMLCurrentDataTable.Rows(0), cgstrGUIDColHeadder)
            LogThis("Attempting again: " + strSearchGUID)

            bResetRetryActive = True
            Try
                jnResetBindingSourceToCurrentRecord(strSearchGUID)
            Finally
                ' Finally clears the flag even if the retry throws, so later calls can retry
                ' again.
                bResetRetryActive = False
            End Try


        End Try


    End Sub

    Private Sub jnCloseAndDeleteCurrentBatchFilePermanently(Optional bWithConfirmationMessages As Boolean = True)


        ' The path is read before the close event, so the file deleted is the one that was open on
        ' entry.
        Dim currentFileLocationAndName As String = GetFileLocationAndName(gfrmHandleOfMainBatchrWindow)
        bBatchEditActive = False
        bNewBatchThatNeedsToBeSaved = False

        ' Flags are cleared and the batch closed before any prompt, so cancelling later still
        ' leaves it closed with the file kept.
        RaiseEvent CloseBatchFile(Me, Nothing)

        If GeneralUtilities.IsFileExists(currentFileLocationAndName) Then
            If bWithConfirmationMessages = True Then

                ' Deletion needs Yes, then OK; No or Cancel exits, and with
                ' bWithConfirmationMessages False the file is deleted without asking.
                If DialogResult.Yes = clsMessages.MessageBoxWindowsStyleYesNo(clsMessages.strDeleteBatchFileConfirmation + " " + currentFileLocationAndName) Then
                    If clsMessages.MessageBoxWindowsStyleOkCancel(clsMessages.strConfirmYouCanNotGetABackup(currentFileLocationAndName), "Confirm Delete Batch File") = MsgBoxResult.Cancel Then Exit Sub
                Else
                    Exit Sub
                End If
            End If
            System.IO.File.Delete(currentFileLocationAndName)
        Else
            If bWithConfirmationMessages = True Then
                ' This prompt only informs; neither answer leads to further action.
                If DialogResult.Yes = clsMessages.MessageBoxWindowsStyleYesNo(clsMessages.strCurrentBatchFileAlreadyDeleted(currentFileLocationAndName), "Batch File Not Found") = True Then


                End If
            End If
        End If


    End Sub


#End Region

    Private Sub Timer1_Tick(sender As Object, e As EventArgs)
        ' Each tick hands off to EditTimerWarning.
        EditTimerWarning()
    End Sub
End Class
