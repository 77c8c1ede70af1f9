' Shows the file-event rules stored in an XML file in the settings folder as a grid, lets the user
' add, edit and delete them through the modal frmEventsEditorFiles dialog, and writes the whole
' table back to the file from the close button. On load, XMLEventsFileRulesDataTable is wrapped in
' jnDataView, and both the grid and BindingSourceEventsFileRules are bound to that view. The grid
' keeps its own currency manager, so the handlers copy the grid's current row index into the
' binding source's Position before they act. The dialog is filled from the view row, and its
' results are read back from this form's Friend str fields after ShowDialog returns. Edits change
' only the in-memory table until the close handler writes it.
Imports System.Xml

Public Class frmEventsListFiles

    ''' <summary>
    ''' Holds every rule row. The close handler writes this table, not the view, to disk.
    ''' </summary>
    Dim XMLEventsFileRulesDataTable As DataTable
    Public WithEvents BindingSourceEventsFileRules As BindingSource

    ''' <summary>
    ''' Built once, when the form instance is constructed, from whatever gAppSettingsFolder holds at
    ''' that moment.
    ''' </summary>
    Dim XMLEventsFileRulesDataFile As String = jnApplicationSettings.gAppSettingsFolder & "\" & "XMLEventsFileRules.xml"
    Dim jnDataView As DataView
    ''' <summary>
    ''' Results from the editor dialog, all kept as text. The flag and status values go into the row
    ''' as strings, which Edit later turns back into CheckState and Boolean with CInt and CBool.
    ''' </summary>
    Friend strRuleName As String = ""
    Friend strRunThisBatch As String = ""
    Friend strWatchThisFileName As String = ""
    Friend strMoveToThisDirectory As String = ""
    Friend strFlagMoveFile As String = ""
    Friend strFlagDeleteFile As String = ""
    Friend strFlagRenameFile As String = ""
    Friend strStatus As String = ""
    Friend strDateCreated As String = ""
    Friend strDateLastUpdated As String = ""

    Private Sub JnButtonNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles JnButtonNew.Click
        ' Dims this form while the modal editor is open; it is set back to 1 once the dialog
        ' closes.
        Me.Opacity = jnFunctions.intOpacity

        frmEventsEditorFiles.Icon = Me.Icon
        frmEventsEditorFiles.ReflectionImage1.Image = ReflectionImage1.Image

        'Clear the form
        frmEventsEditorFiles.TextBoxRuleName.Text = ""
        frmEventsEditorFiles.TextBoxWatchThisFile.Text = ""
        frmEventsEditorFiles.TextBoxBatchTemplate.Text = ""
        frmEventsEditorFiles.TextBoxMoveToDirectory.Text = ""
        frmEventsEditorFiles.RadioButtonMoveFile.CheckState = CheckState.Unchecked
        frmEventsEditorFiles.RadioButtonDeleteFile.CheckState = CheckState.Unchecked
        frmEventsEditorFiles.SwitchButtonEnableDisable.Value = True

        frmEventsEditorFiles.ShowDialog()
        ' Disposing the default instance means the next use of frmEventsEditorFiles builds a
        ' fresh form.
        frmEventsEditorFiles.Dispose()

        Me.Opacity = 1

        ' An empty rule name after the dialog counts as a cancel, and no row is added.
        If strRuleName <> "" Then
            ' The rule is written into the row AddNew returns: on the view sorted by Rulename,
            ' the row at Position can be another rule.
            Dim objNewRow As Object = BindingSourceEventsFileRules.AddNew()
            Dim strNewGUID As String = Guid.NewGuid().ToString
            ' The GUID is the key that jnResetGridToCurrentRecord later uses to find the new row
            ' in the grid's first column.
            objNewRow("PrimaryKey") = strNewGUID
            objNewRow("RecordType") = 0
            objNewRow("Rulename") = strRuleName
            objNewRow("WatchThisFileName") = strWatchThisFileName
            objNewRow("RunThisBatch") = strRunThisBatch
            objNewRow("FlagMoveFile") = strFlagMoveFile
            objNewRow("MoveToThisDirectory") = strMoveToThisDirectory
            objNewRow("DeleteFileYesNo") = strFlagDeleteFile
            objNewRow("RenameFileYesNo") = strFlagRenameFile
            objNewRow("ActiveInactiveStatus") = strStatus
            ' DateCreated and DateLastRun get the same current local time, as short date plus long
            ' time text in the current culture.
            objNewRow("DateCreated") = Now.ToShortDateString & " " & Now.ToLongTimeString
            objNewRow("DateLastRun") = Now.ToShortDateString & " " & Now.ToLongTimeString
            ' Commits the new row to the table. The EndEdit on the binding source then closes the
            ' source's pending add.
            objNewRow.EndEdit()
            BindingSourceEventsFileRules.EndEdit()
            ' Mono's view reports the committed row as added a second time: the grid is rebuilt
            ' from the view, so it shows no empty row.
            CType(BindingContext(jnDataView), CurrencyManager).Refresh()
            ' The row that finally becomes current is found by its GUID, not by position, because
            ' the sorted view can place the new rule anywhere.
            BindingSourceEventsFileRules.MoveLast()
            DataGridViewEvents.Refresh()
            DataGridViewEvents.Refresh()
            Dim blnFocus As Boolean = DataGridViewEvents.Focus()
            jnResetGridToCurrentRecord(strNewGUID)
        End If
    End Sub
    Private Sub JnButtonEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles JnButtonEdit.Click
        ' The grid is not bound through BindingSourceEventsFileRules, so Position is synced from
        ' the grid's current row before it is used.
        DataGridViewParameters_Click(Me, Nothing)

        If BindingSourceEventsFileRules.Position >= 0 Then
            'Clear the form
            strRuleName = ""
            strWatchThisFileName = ""
            strRunThisBatch = ""
            strFlagMoveFile = ""
            strMoveToThisDirectory = ""
            strFlagDeleteFile = ""
            strFlagRenameFile = ""
            strStatus = ""
            strDateCreated = ""
            strDateLastUpdated = ""

            'Set the form fields from the row data
            frmEventsEditorFiles.TextBoxRuleName.Text = jnDataView.Item(BindingSourceEventsFileRules.Position)("Rulename").ToString
            frmEventsEditorFiles.TextBoxWatchThisFile.Text = jnDataView.Item(BindingSourceEventsFileRules.Position)("WatchThisFileName").ToString
            frmEventsEditorFiles.TextBoxBatchTemplate.Text = jnDataView.Item(BindingSourceEventsFileRules.Position)("RunThisBatch").ToString
            ' The stored text is parsed as an integer and cast, so "0" gives Unchecked and "1"
            ' gives Checked. Text that is not an integer raises here.
            frmEventsEditorFiles.RadioButtonMoveFile.CheckState = CType(CInt(jnDataView.Item(BindingSourceEventsFileRules.Position)("FlagMoveFile").ToString), CheckState)
            frmEventsEditorFiles.TextBoxMoveToDirectory.Text = jnDataView.Item(BindingSourceEventsFileRules.Position)("MoveToThisDirectory").ToString
            frmEventsEditorFiles.RadioButtonDeleteFile.CheckState = CType(CInt(jnDataView.Item(BindingSourceEventsFileRules.Position)("DeleteFileYesNo").ToString), CheckState)
            frmEventsEditorFiles.RadioButtonRenameFile.CheckState = CType(CInt(jnDataView.Item(BindingSourceEventsFileRules.Position)("RenameFileYesNo").ToString), CheckState)
            ' CBool accepts "True"/"False" or numeric text. An empty status raises.
            frmEventsEditorFiles.SwitchButtonEnableDisable.Value = CBool(jnDataView.Item(BindingSourceEventsFileRules.Position)("ActiveInactiveStatus").ToString)

            Me.Opacity = jnFunctions.intOpacity

            frmEventsEditorFiles.Icon = Me.Icon
            frmEventsEditorFiles.ReflectionImage1.Image = ReflectionImage1.Image

            frmEventsEditorFiles.ShowDialog()
            frmEventsEditorFiles.Dispose()

            Me.Opacity = 1

            'Set each field to the row data
            If Trim(strRuleName) <> "" Then
                jnDataView.Item(BindingSourceEventsFileRules.Position)("Rulename") = strRuleName
                jnDataView.Item(BindingSourceEventsFileRules.Position)("WatchThisFileName") = strWatchThisFileName
                jnDataView.Item(BindingSourceEventsFileRules.Position)("RunThisBatch") = strRunThisBatch
                jnDataView.Item(BindingSourceEventsFileRules.Position)("FlagMoveFile") = strFlagMoveFile
                jnDataView.Item(BindingSourceEventsFileRules.Position)("MoveToThisDirectory") = strMoveToThisDirectory
                jnDataView.Item(BindingSourceEventsFileRules.Position)("DeleteFileYesNo") = strFlagDeleteFile
                jnDataView.Item(BindingSourceEventsFileRules.Position)("RenameFileYesNo") = strFlagRenameFile
                jnDataView.Item(BindingSourceEventsFileRules.Position)("ActiveInactiveStatus") = strStatus
                jnDataView.Item(BindingSourceEventsFileRules.Position)("DateCreated") = strDateCreated
                jnDataView.Item(BindingSourceEventsFileRules.Position)("DateLastRun") = strDateLastUpdated
            End If

            DataGridViewEvents.Refresh()
            Dim blnFocus As Boolean = DataGridViewEvents.Focus()
        End If
    End Sub
    Private Sub JnButtonDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles JnButtonDelete.Click
        DataGridViewParameters_Click(Me, Nothing)

        ' AndAlso keeps the confirmation text from reading Item(-1) when there is no current row.
        If BindingSourceEventsFileRules.Position >= 0 AndAlso jnShowMsgBoxYesNo("Are you sure you want to delete the event rule " & jnDataView.Item(BindingSourceEventsFileRules.Position)("Rulename").ToString & "?  This action can't be undone.  ") = DialogResult.Yes Then
            BindingSourceEventsFileRules.RemoveCurrent()
            BindingSourceEventsFileRules.EndEdit()
            BindingSourceEventsFileRules.RaiseListChangedEvents = True
            BindingSourceEventsFileRules.ResetCurrentItem()

            Dim strSearchGUID As String = ""

            ' After the removal, Position may point past the end or be -1. Reading Item there
            ' throws, and the catch falls back to the last row. When no rows remain, the key stays
            ' empty and nothing is reselected.
            Try
                strSearchGUID = Trim(jnDataView.Item(BindingSourceEventsFileRules.Position)("PrimaryKey").ToString)
            Catch ex As Exception
                BindingSourceEventsFileRules.MoveLast()
                BindingSourceEventsFileRules.RaiseListChangedEvents = True
                If BindingSourceEventsFileRules.Position >= 0 Then
                    strSearchGUID = Trim(jnDataView.Item(BindingSourceEventsFileRules.Position)("PrimaryKey").ToString)
                End If
            End Try

            If strSearchGUID <> "" Then
                jnResetGridToCurrentRecord(strSearchGUID)
            End If
        End If

        DataGridViewEvents.Refresh()
        Dim blnFocus As Boolean = DataGridViewEvents.Focus()
    End Sub

    ''' <summary>
    ''' Makes the grid row whose first cell equals strSearchGUID current. If no row matches, it
    ''' retries with the first row's key, so with keys A and B a search for C ends on row 0 after
    ''' two passes. The grid needs at least one row, because Rows(0) is read on a miss.
    ''' </summary>
    Private Sub jnResetGridToCurrentRecord(ByVal strSearchGUID As String)
        Do
            Dim intEventsCounter As Integer = 0
            Dim blnFound As Boolean = False
            For intEventsCounter = 0 To DataGridViewEvents.Rows.Count - 1
                If DataGridViewEvents.Rows(intEventsCounter).Cells(0).Value.ToString = strSearchGUID Then
                    'Find it and set it as the current record
                    blnFound = True
                    Exit For
                End If
            Next
            If blnFound Then
                ' Setting CurrentCell also scrolls the grid to that row and moves the grid's
                ' current row there.
                DataGridViewEvents.CurrentCell = DataGridViewEvents.Rows(intEventsCounter).Cells(1)
                Exit Sub
            End If
            strSearchGUID = DataGridViewEvents.Rows(0).Cells(0).Value.ToString
        Loop
    End Sub
    Private Sub JnButtonCloseGC_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles JnButtonCloseGC.Click
        ' Saves the table and closes the form. The form stays open if the file cannot be written
        ' after three tries.
        Me.UseWaitCursor = True
        jnDataView.Dispose()

        ' X counts the attempts, and the save is tried at most three times.
        Dim X As Integer = 0
        Do
            X += 1
            Try
                ' Creates or overwrites the file. WriteStartDocument(True) writes the XML
                ' declaration with standalone="yes".
                Dim objDataWriter As New XmlTextWriter(XMLEventsFileRulesDataFile, System.Text.Encoding.UTF8)
                Try
                    objDataWriter.Formatting = System.Xml.Formatting.Indented
                    objDataWriter.WriteStartDocument(True)
                    XMLEventsFileRulesDataTable.WriteXml(objDataWriter)
                Finally
                    ' Disposing in Finally closes the file even when WriteXml fails, so the next
                    ' attempt can open it again.
                    If Not objDataWriter Is Nothing Then objDataWriter.Dispose()
                End Try
            Catch ex As Exception
                Dim blnShown As Boolean = jnShowMsgBox("Unable to save the file:" & vbCrLf & XMLEventsFileRulesDataFile & vbCrLf & vbCrLf & ex.Message)

                jnFunctions.jnSelectASound(140)

                ' On the third failure the handler returns without disposing the table or closing
                ' the form, so the rules stay in memory.
                If X >= 3 Then
                    Dim blnFailed As Boolean = jnShowMsgBox("The event rules could not be saved.")
                    jnWriteToLog("The event rules could not be saved.")
                    Me.UseWaitCursor = False
                    Exit Sub
                End If
                Continue Do
            End Try
            Exit Do
        Loop

        ' Reached only after a write completed without an exception.
        XMLEventsFileRulesDataTable.Dispose()

        Me.Close()
    End Sub
    Private Sub frmEventsList_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        ' Gives the grid focus on every activation, so keys such as Enter reach the KeyDown
        ' handler.
        Dim X As Boolean = DataGridViewEvents.Focus()
    End Sub
    Private Sub frmEventsList_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        jnRefreshAllMDIControls(Me)

        jnLoadGridLayout_1()
    End Sub
    ''' <summary>
    ''' Reads the rules file into the table, builds the view the grid shows, renames the three
    ''' visible headers and creates the binding source over the same view.
    ''' </summary>
    Private Sub jnLoadGridLayout_1()
        XMLEventsFileRulesDataTable = jnCreateEventRulesTable()
        XMLEventsFileRulesDataTable = jnFileExistsReadXML(XMLEventsFileRulesDataFile)
        XMLEventsFileRulesDataTable = jnFileRuleParamsLayout(XMLEventsFileRulesDataTable, "EventListenerRules")
        jnDataView = jnGetDataViewAndResortGrid(XMLEventsFileRulesDataTable)
        DataGridViewEvents.DataSource = jnDataView

        ' Only the three columns named here stay visible, and every other column, PrimaryKey
        ' included, is hidden. The new header texts are the keys that jnSaveGridLayout and
        ' jnLoadGridLayout_2 match, so those methods depend on this loop having run.
        For T As Integer = 0 To DataGridViewEvents.Columns.Count - 1
            Dim G As String = DataGridViewEvents.Columns(T).HeaderText

            If G = "Rulename" Then
                DataGridViewEvents.Columns(T).HeaderText = "Rule Name"
            ElseIf G = "WatchThisFileName" Then
                DataGridViewEvents.Columns(T).HeaderText = "Watch This File"
            ElseIf G = "RunThisBatch" Then
                DataGridViewEvents.Columns(T).HeaderText = "Run This Batch"
            Else
                DataGridViewEvents.Columns(T).Visible = False
            End If
        Next

        DataGridViewEvents.SelectionMode = DataGridViewSelectionMode.FullRowSelect
        ' Several rows can be selected, but Position follows only the grid's current row, so Edit
        ' and Delete act on one rule.
        DataGridViewEvents.MultiSelect = True
        ' This is a separate source over the same view, not the grid's data source, so its
        ' Position is set by hand in the click handler.
        BindingSourceEventsFileRules = New BindingSource
        BindingSourceEventsFileRules.DataSource = jnDataView
        ' With no rule yet (no rules file) there is no row to select.
        If DataGridViewEvents.Rows.Count > 0 Then DataGridViewEvents.Rows(0).Selected = True
        BindingSourceEventsFileRules.Position = 0
    End Sub
    Private Sub jnSaveGridLayout()
        Dim T As Integer
        For T = 0 To DataGridViewEvents.Columns.Count - 1
            Dim G As String = DataGridViewEvents.Columns(T).HeaderText

            If G = "Rule Name" Then
                ' Each visible column's width is stored as text under its display header in the
                ' "EventsListFiles" settings.
                jnSaveGridSetting("EventsListFiles", DataGridViewEvents.Columns(T).HeaderText, CStr(DataGridViewEvents.Columns(T).Width))
            ElseIf G = "Watch This File" Then
                jnSaveGridSetting("EventsListFiles", DataGridViewEvents.Columns(T).HeaderText, CStr(DataGridViewEvents.Columns(T).Width))
            ElseIf G = "Run This Batch" Then
                jnSaveGridSetting("EventsListFiles", DataGridViewEvents.Columns(T).HeaderText, CStr(DataGridViewEvents.Columns(T).Width))
            End If
        Next
    End Sub
    Private Sub jnLoadGridLayout_2()
        Dim T As Integer
        For T = 0 To DataGridViewEvents.Columns.Count - 1
            Dim G As String = DataGridViewEvents.Columns(T).HeaderText

            If G = "Rule Name" Then
                ' The first column with no stored width stops the loop, so that column and any
                ' later ones keep their current widths. Stored text that is not numeric raises in
                ' CInt.
                If jnGetGridSetting("EventsListFiles", DataGridViewEvents.Columns(T).HeaderText) = "" Then
                    Exit For
                End If
                DataGridViewEvents.Columns(T).Width = CInt(jnGetGridSetting("EventsListFiles", DataGridViewEvents.Columns(T).HeaderText))
            ElseIf G = "Watch This File" Then
                If jnGetGridSetting("EventsListFiles", DataGridViewEvents.Columns(T).HeaderText) = "" Then
                    Exit For
                End If
                DataGridViewEvents.Columns(T).Width = CInt(jnGetGridSetting("EventsListFiles", DataGridViewEvents.Columns(T).HeaderText))
            ElseIf G = "Run This Batch" Then
                If jnGetGridSetting("EventsListFiles", DataGridViewEvents.Columns(T).HeaderText) = "" Then
                    Exit For
                End If
                DataGridViewEvents.Columns(T).Width = CInt(jnGetGridSetting("EventsListFiles", DataGridViewEvents.Columns(T).HeaderText))
            End If
        Next
    End Sub
    Private Sub DataGridViewParameters_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles DataGridViewEvents.Click
        Dim row As DataGridViewRow = Me.DataGridViewEvents.CurrentRow()
        If row IsNot Nothing Then
            ' The grid shows jnDataView directly, so a grid row index is also an index into the
            ' view and into the binding source.
            BindingSourceEventsFileRules.Position = row.Index
        End If
    End Sub
    Private Sub DataGridViewParameters_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles DataGridViewEvents.DoubleClick
        DataGridViewParameters_Click(Me, Nothing)

        JnButtonEdit_Click(Me, Nothing)
    End Sub
    Private Sub DataGridViewParameters_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles DataGridViewEvents.KeyDown
        If e.KeyCode = Keys.Enter Then
            ' Suppressing the key stops the grid from moving to the next row, so the editor opens
            ' for the row that was current.
            e.SuppressKeyPress = True
            JnButtonEdit_Click(Me, Nothing)
        End If
    End Sub
End Class
