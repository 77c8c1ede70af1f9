' Lists SQL event rules kept in an XML settings file, lets the user add, edit and delete them in a
' grid, and writes them back when the form's close button is used. Loading patches the file text,
' reads it into a DataTable and shows it through a DataView bound to the grid, and every change
' goes through that view. New and Edit open frmEventsEditorSQL modally, read the Friend str fields
' after it closes, and act only when strRuleName is not blank. Option Compare Text makes the = and
' <> string tests in this file case-insensitive.
Option Compare Text

Imports System.Xml
Public Class frmEventsListSQL
    ''' <summary>
    ''' Rows loaded from the rules file. The grid, the view and the binding source all work over
    ''' this one table, and the close handler writes it back to the file.
    ''' </summary>
    Dim XMLEventsSQLRulesDataTable As DataTable
    Dim XMLEventsSQLRulesDataFile As String = jEML.eml_IO.CombinePath(gAppSettingsFolder, "XMLEventsSQLRules.xml")
    ''' <summary>
    ''' Neither sorted nor filtered, so view index and grid row index name the same rule. Edit,
    ''' Delete and the reselect search rely on this.
    ''' </summary>
    Dim jnDataView As DataView

    ''' <summary>
    ''' These fields carry one rule between this form and the editor. Edit fills them from the
    ''' current row before opening it, and New and Edit copy them into the view after it closes. A
    ''' blank strRuleName at that point means nothing is stored.
    ''' </summary>
    Friend strRuleName As String = ""
    Friend strRunThisBatch As String = ""
    Friend strTriggerBatchQuery As String = ""
    Friend strPreBatchQuery As String = ""
    Friend strAfterBatchQuery As String = ""
    Friend strTimeStart As String = ""
    Friend strTimeEnd As String = ""
    Friend strStatus As String = ""
    Friend strDateCreated As String = ""
    Friend strDateLastUpdated As String = ""

    ''' <summary>
    ''' Opens an empty editor. If it closes with a non-blank strRuleName, a row is appended through
    ''' the view with a fresh GUID and both dates set to now, and that row is then selected.
    ''' </summary>
    Private Sub JnButtonNew_Click(sender As Object, e As EventArgs) Handles JnButtonNew.Click
        Dim frmNew As New frmEventsEditorSQL
        ' The list is dimmed to intOpacity while the modal editor is open and set back to 1 after
        ' the editor is disposed.
        jnFormResetOpacity(Me, intOpacity)

        frmNew.BringToFront()

        frmNew.TextBoxRuleName.Text = ""
        frmNew.TextBoxTriggerBatchQuery.Text = ""
        frmNew.CheckBoxRunThisBatch.CheckState = CheckState.Unchecked
        frmNew.TextBoxPreBatchQuery.Text = ""
        frmNew.TextBoxPostBatchQuery.Text = ""
        frmNew.TimeStart.Text = ""
        frmNew.TimeEnd.Text = ""
        frmNew.SwitchButtonEnableDisable.Value = False
        frmNew.TextBoxDateCreated.Text = ""
        frmNew.TextBoxDateLastUpdated.Text = ""
        Dim QueryResult As System.Windows.Forms.DialogResult = frmNew.ShowDialog()

        frmNew.Dispose()
        jnFormResetOpacity(Me, 1)

        If String.IsNullOrWhiteSpace(strRuleName) = False Then
            ' AddNew starts a pending row in the view. It joins the table only at EndEdit below.
            Dim BlankRecordItem As DataRowView = jnDataView.AddNew()
            ' The new rule's key, by which the grid selects it again.
            Dim xstr As String = Guid.NewGuid().ToString

            BlankRecordItem("GUID") = xstr
            BlankRecordItem("RuleName") = strRuleName
            BlankRecordItem("TriggerBatchQuery") = strTriggerBatchQuery
            BlankRecordItem("RunThisBatch") = strRunThisBatch
            BlankRecordItem("PreBatchQuery") = strPreBatchQuery
            BlankRecordItem("AfterBatchQuery") = strAfterBatchQuery
            BlankRecordItem("TimeStart") = strTimeStart
            BlankRecordItem("TimeEnd") = strTimeEnd
            BlankRecordItem("Status") = strStatus
            ' Both dates get the same timestamp, stored as text formatted by dateFormatDataView.
            ' The strDateCreated and strDateLastUpdated fields are not used for a new rule.
            BlankRecordItem("DateCreated") = Date.Now.ToString(dateFormatDataView)
            BlankRecordItem("DateLastUpdated") = Date.Now.ToString(dateFormatDataView)
            BlankRecordItem.EndEdit()
            ' Mono's view reports the committed row as added a second time: the grid is rebuilt
            ' from the view, so it shows no empty row.
            CType(BindingContext(jnDataView), CurrencyManager).Refresh()

            ' Makes the row carrying the new GUID the grid's current row.
            jnResetGridToCurrentRecord(xstr)
        End If

    End Sub


    Private Sub JnButtonEdit_Click(sender As Object, e As EventArgs) Handles JnButtonEdit.Click
        fAddLogFileEntry(Me, gblnDebugMode, Nothing, Nothing)

        If DataGridViewEvents.CurrentRow.Index >= 0 Then
            'Save -Current Record-
            strRuleName = ""
            strTriggerBatchQuery = ""
            strRunThisBatch = ""
            strPreBatchQuery = ""
            strAfterBatchQuery = ""
            strTimeStart = ""
            strTimeEnd = ""
            strStatus = ""
            strDateCreated = ""
            strDateLastUpdated = ""

            ' CStr throws InvalidCastException on a DBNull cell, so each column read here must
            ' hold a value for the editor to open.
            strRuleName = CStr(jnDataView.Item(DataGridViewEvents.CurrentRow.Index).Item("RuleName"))
            strTriggerBatchQuery = CStr(jnDataView.Item(DataGridViewEvents.CurrentRow.Index).Item("TriggerBatchQuery"))
            strRunThisBatch = CStr(jnDataView.Item(DataGridViewEvents.CurrentRow.Index).Item("RunThisBatch"))
            strPreBatchQuery = CStr(jnDataView.Item(DataGridViewEvents.CurrentRow.Index).Item("PreBatchQuery"))
            strAfterBatchQuery = CStr(jnDataView.Item(DataGridViewEvents.CurrentRow.Index).Item("AfterBatchQuery"))
            strTimeStart = CStr(jnDataView.Item(DataGridViewEvents.CurrentRow.Index).Item("TimeStart"))
            strTimeEnd = CStr(jnDataView.Item(DataGridViewEvents.CurrentRow.Index).Item("TimeEnd"))
            strStatus = CStr(jnDataView.Item(DataGridViewEvents.CurrentRow.Index).Item("Status"))

            strDateCreated = CStr(jnDataView.Item(DataGridViewEvents.CurrentRow.Index).Item("DateCreated"))
            strDateLastUpdated = CStr(jnDataView.Item(DataGridViewEvents.CurrentRow.Index).Item("DateLastUpdated"))

            '.....Here I call the Edit Row Form, watching for the DialogResult after it closes back here
            Dim frmEdit As New frmEventsEditorSQL
            jnFormResetOpacity(Me, intOpacity)
            frmEdit.BringToFront()


            '.....Load the current values into the form before showing the form
            frmEdit.TextBoxRuleName.Text = strRuleName
            frmEdit.TextBoxTriggerBatchQuery.Text = Nz(strTriggerBatchQuery, "")
            frmEdit.TextBoxBatchTemplate.Text = strRunThisBatch
            frmEdit.TextBoxPreBatchQuery.Text = Nz(strPreBatchQuery, "")
            frmEdit.TextBoxPostBatchQuery.Text = Nz(strAfterBatchQuery, "")
            ' TimeStart is filled only when the stored text parses as a date. TimeEnd is copied as
            ' it is.
            If IsDate(strTimeStart) Then
                frmEdit.TimeStart.Text = strTimeStart
            End If
            frmEdit.TimeEnd.Text = strTimeEnd
            ' The time-window box follows whether any start time is stored, even one that failed
            ' IsDate above.
            frmEdit.CheckBoxCanONLYRunBetween.Checked = (strTimeStart <> "")
            ' Only a Status of Active, in any letter case under Option Compare Text, switches the
            ' rule on.
            frmEdit.SwitchButtonEnableDisable.Value = (strStatus = "Active")
            frmEdit.TextBoxDateCreated.Text = strDateCreated
            frmEdit.TextBoxDateLastUpdated.Text = strDateLastUpdated

            '.....ShowDialog catches any value returned from ShowDialog
            Dim QueryResult As System.Windows.Forms.DialogResult = frmEdit.ShowDialog()


            frmEdit.Dispose() 'Creating wrapper objects to the underlying Win32 object, Dispose() is the programmatic equivalent to deleting the wrapper, which causes it to release the underlying Win32 object. 
            jnFormResetOpacity(Me, 1)

            '.....If QUERY result is OK or YES then update values, for example
            If String.IsNullOrWhiteSpace(strRuleName) = False Then
                ' The row is found again by the grid's current index. BeginEdit and EndEdit commit
                ' the ten fields as one change, including whatever dates the editor left in the
                ' fields.
                jnDataView.Item(DataGridViewEvents.CurrentRow.Index).BeginEdit()
                jnDataView.Item(DataGridViewEvents.CurrentRow.Index).Item("RuleName") = strRuleName
                jnDataView.Item(DataGridViewEvents.CurrentRow.Index).Item("TriggerBatchQuery") = strTriggerBatchQuery
                jnDataView.Item(DataGridViewEvents.CurrentRow.Index).Item("RunThisBatch") = strRunThisBatch
                jnDataView.Item(DataGridViewEvents.CurrentRow.Index).Item("PreBatchQuery") = strPreBatchQuery
                jnDataView.Item(DataGridViewEvents.CurrentRow.Index).Item("AfterBatchQuery") = strAfterBatchQuery
                jnDataView.Item(DataGridViewEvents.CurrentRow.Index).Item("TimeStart") = strTimeStart
                jnDataView.Item(DataGridViewEvents.CurrentRow.Index).Item("TimeEnd") = strTimeEnd
                jnDataView.Item(DataGridViewEvents.CurrentRow.Index).Item("Status") = strStatus
                jnDataView.Item(DataGridViewEvents.CurrentRow.Index).Item("DateCreated") = strDateCreated
                jnDataView.Item(DataGridViewEvents.CurrentRow.Index).Item("DateLastUpdated") = strDateLastUpdated
                jnDataView.Item(DataGridViewEvents.CurrentRow.Index).EndEdit()

            End If
        End If

    End Sub

    Private Sub JnButtonDelete_Click(sender As Object, e As EventArgs) Handles JnButtonDelete.Click
        Dim strErr As String = ""

        fAddLogFileEntry(Me, gblnDebugMode, Nothing, Nothing)


        ' The rule name is read from the view item at the grid's current index; with no current
        ' rule (an empty grid, or the new-row line) there is nothing to delete.
        If Me.DataGridViewEvents.CurrentRow IsNot Nothing AndAlso Not Me.DataGridViewEvents.CurrentRow.IsNewRow AndAlso MsgBox("Do you really want to DELETE Batches with Rule Name: " & Me.jnDataView.Item(Me.DataGridViewEvents.CurrentRow.Index).Item("RuleName") & " ?", MsgBoxStyle.YesNo, "Warning!") = jnFunctions.MsgboxResponse.YesConst Then
            ' CancelEdit drops any half-typed cell value before the row is touched.
            Me.DataGridViewEvents.CancelEdit()
            Me.DataGridViewEvents.CurrentRow.ReadOnly = False
            Me.DataGridViewEvents.BeginEdit(True)

            Try
                ' strErr keeps the rule's name for the reselect below. If reading it throws, the
                ' grid edit is ended and the read is tried again outside the Try.
                strErr = jnDataView.Item(Me.DataGridViewEvents.CurrentRow.Index).Item("RuleName")
            Catch ex As Exception
                Me.DataGridViewEvents.EndEdit()
                Me.DataGridViewEvents.CurrentRow.ReadOnly = True

                strErr = Me.jnDataView.Item(Me.DataGridViewEvents.CurrentRow.Index).Item("RuleName")
            End Try

            Dim drvDeleted As DataRowView = jnDataView.Item(Me.DataGridViewEvents.CurrentRow.Index)
            ' Clearing the current cell first keeps the grid from holding a cell on the row being
            ' removed.
            Me.DataGridViewEvents.CurrentCell = Nothing
            drvDeleted.Delete()
            ' DoEvents lets the grid process the view's change before the reselect.
            Application.DoEvents()
            ' The search matches GUID values, and when none equals strErr it selects the first
            ' row. The Count test keeps that fallback from reading row 0 of an empty view.
            If jnDataView.Count > 0 Then jnResetGridToCurrentRecord(strErr)
        End If

        Me.DataGridViewEvents.Refresh()
        Me.Refresh()
    End Sub


    ''' <summary>
    ''' Scans the view in grid-row order for the GUID and makes column 0 of the matching row
    ''' current. For example, with three rows and a match on the third, the loop exits at
    ''' intInnerLoop = 2 and cell (0, 2) becomes current. With no match the loop ends with
    ''' intInnerLoop at 3, so the method recurses once with row 0's GUID, which matches at index 0.
    ''' The view must have at least one row.
    ''' </summary>
    Private Sub jnResetGridToCurrentRecord(strSearchGUID As String)
        '---------------------------------------------------------------------------------------
        ' Date      : 11/9/2015
        ' Time      : 4:35 PM
        ' Name      : jnResetGridToCurrentRecord
        ' Notes     : Done after the Events Rule Editor is Saved so the current record selected in the grid is also the current record in the EventsList.xml file
        '---------------------------------------------------------------------------------------
        '

        Dim intInnerLoop As Integer = 0
        Dim blnFoundGUIDMatch As Boolean = False

        For intInnerLoop = 0 To jnDataView.Count - 1
            If jnDataView.Item(Me.DataGridViewEvents.Rows.Item(intInnerLoop).Index).Item("GUID") = strSearchGUID Then
                blnFoundGUIDMatch = True
                Exit For
            End If

        Next

        If blnFoundGUIDMatch = True Then
            DataGridViewEvents.CurrentCell = DataGridViewEvents.Item(0, intInnerLoop)
            Exit Sub
        Else
            strSearchGUID = jnDataView.Item(Me.DataGridViewEvents.Rows.Item(0).Index).Item("GUID")
            jnResetGridToCurrentRecord(strSearchGUID)
            Exit Sub
        End If

    End Sub


    ''' <summary>
    ''' Saves the table to the rules file and closes the form. The form closes even when every save
    ''' attempt fails.
    ''' </summary>
    Private Sub JnButtonCloseGC_Click(sender As Object, e As EventArgs) Handles JnButtonCloseGC.Click
        Dim strErr As String
        Dim intLoopCount As Integer

        fAddLogFileEntry(Me, gblnDebugMode, Nothing, Nothing)


        'Write XML data to file
        jnFormUnloading = True
        jnDataView.Dispose()
        ' Only rules are saved: a row with no rule name is the grid's new-row line.
        For Each drowBlank As DataRow In XMLEventsSQLRulesDataTable.Select("ISNULL(RuleName, '') = ''")
            XMLEventsSQLRulesDataTable.Rows.Remove(drowBlank)
        Next

        ' Makes up to three attempts, with a 0.5 delay after each failure. Every failure is passed
        ' to gdelegateCatchAction, and in unattended mode the third also reports giving up.
        intLoopCount = 0
        Do
            intLoopCount += 1
            Try
                ' The writer opens the file here, so a locked file throws inside the Try and
                ' counts as an attempt. The file is written as UTF-16 with a standalone
                ' declaration.
                Dim XMLDataWriter As New XmlTextWriter(XMLEventsSQLRulesDataFile, System.Text.Encoding.Unicode)
                Using (XMLDataWriter)
                    'Formatting = Indented is VERY IMPORTANT because the file is read LINE BY LINE...
                    XMLDataWriter.Formatting = System.Xml.Formatting.Indented
                    XMLDataWriter.WriteStartDocument(True)

                    Call XMLEventsSQLRulesDataTable.WriteXml(XMLDataWriter)
                End Using
                Exit Do

            Catch ex As Exception
                strErr = gdelegateCatchAction(EngineParameters(strXMLDataFilePathAndName, XMLEventsSQLRulesDataFile, CurrentModuleName, ex.ToString))
                jnDelay(0.5)

                If intLoopCount >= 3 Then
                    If gblnUnattendedMode = True Then
                        gdelegateCatchAction(EngineParameters("Unable to save XML data file due to an open or locked file. Gave up after 3 retries.", Nothing, CurrentModuleName, ex.ToString))
                    End If

                    Exit Do
                End If
            End Try
        Loop

        ' The table is disposed whether or not the write succeeded.
        XMLEventsSQLRulesDataTable.Dispose()

        Me.Close()
    End Sub

    ''' <summary>
    ''' Each time the form is activated the grid takes focus, so Enter and the arrow keys act on it.
    ''' </summary>
    Private Sub frmEventsList_Activated(sender As Object, e As EventArgs) Handles MyBase.Activated
        Dim blnFocused As Boolean = DataGridViewEvents.Focus()

    End Sub

    Private Sub frmEventsList_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        fAddLogFileEntry(Me, gblnDebugMode, Nothing, Nothing)

        Call jnLoadGridLayout_1()

    End Sub

    Private Sub jnLoadGridLayout_1()
        XMLEventsSQLRulesDataTable = New DataTable
        Dim strFileInput As String
        Dim strFileOut As String

        '.....This function was added because the schema, especially with the
        '.....checkboxes was different between XML files 
        If Not jIO.fEof(jIO.fCreateStreamReader(XMLEventsSQLRulesDataFile), "<Table>") Then
            strFileInput = jIO.ReadWholeFile(XMLEventsSQLRulesDataFile)

            strFileOut = jTextControl.fReplaceString(strFileInput, "<VerifyIfRunning>0</VerifyIfRunning>", "<VerifyIfRunning>false</VerifyIfRunning>")
            Dim MyBool As Boolean = jIO.WriteWholeFile(XMLEventsSQLRulesDataFile, strFileOut)
        End If

        If Not jIO.fEof(jIO.fCreateStreamReader(XMLEventsSQLRulesDataFile), "<Table><VerifyIfRunning>true</VerifyIfRunning>") Then
            strFileInput = jIO.ReadWholeFile(XMLEventsSQLRulesDataFile)

            strFileOut = jTextControl.fReplaceString(strFileInput, "<VerifyIfRunning>1</VerifyIfRunning>", "<VerifyIfRunning>true</VerifyIfRunning>")
            Dim MyBool As Boolean = jIO.WriteWholeFile(XMLEventsSQLRulesDataFile, strFileOut)
        End If

        ' The table is passed through gOS.DedupeDataTable with RuleName, and the view and grid are
        ' built on the table it returns.
        XMLEventsSQLRulesDataTable = jio.ReadXMLFileIntoDataTable(XMLEventsSQLRulesDataFile)
        XMLEventsSQLRulesDataTable = gOS.DedupeDataTable(XMLEventsSQLRulesDataTable, "RuleName")

        jnDataView = New DataView(XMLEventsSQLRulesDataTable)
        DataGridViewEvents.DataSource = jnDataView

        ' Colours rows by Status: None is grey, Running is blue, Disabled and Maint are black, and
        ' any other value keeps the default colour. Table row and grid row can share Rowcount
        ' because the new view is neither sorted nor filtered.
        For Rowcount = 0 To jnDataView.Count - 1
            Dim strCompare As String = XMLEventsSQLRulesDataTable.Rows(Rowcount).Item("Status")
            If jnutility.jnEqual(strCompare, "None") Then
                DataGridViewEvents.Rows(Rowcount).DefaultCellStyle.ForeColor = Color.DimGray
                Continue For
            End If
            If jnutility.jnEqual(strCompare, "Running") Then
                DataGridViewEvents.Rows(Rowcount).DefaultCellStyle.ForeColor = Color.Blue
                Continue For
            End If
            If jnutility.jnEqual(strCompare, "Disabled") Then
                DataGridViewEvents.Rows(Rowcount).DefaultCellStyle.ForeColor = Color.Black
                Continue For
            End If
            If jnutility.jnEqual(strCompare, "Maint") Then
                DataGridViewEvents.Rows(Rowcount).DefaultCellStyle.ForeColor = Color.Black
                Continue For
            End If
        Next

        DataGridViewEvents.SelectionMode = DataGridViewSelectionMode.FullRowSelect
        ' This adds the grid's new-row line. Rows left with no RuleName are removed when the list
        ' is saved.
        DataGridViewEvents.AllowUserToAddRows = True
        ' A new BindingSource over the same view. The grid itself is bound to the view directly,
        ' and the click handler keeps this source's Position on the clicked row.
        Me.BindingSourceEventsFileRules = New BindingSource
        BindingSourceEventsFileRules.DataSource = jnDataView

        ' CurrentRowPosition must be a valid grid row index, or the Item lookup throws.
        DataGridViewEvents.CurrentCell = DataGridViewEvents.Item(0, CurrentRowPosition)

    End Sub

    ''' <summary>
    ''' For each row whose RuleName jnEqual matches Maint, logs the row and stores
    ''' CheckState.Unchecked in RuleName.
    ''' </summary>
    Private Sub jnSaveGridLayout()
        Dim strDisplayThis As String
        For intCurrentRow As Integer = 0 To Me.jnDataView.Count - 1
            strDisplayThis = Me.jnDataView.Item(intCurrentRow).Item("RuleName")
            If jnutility.jnEqual(strDisplayThis, "Maint", True) Then
                jIO.WriteToTextFile(gLogFileName, "Maint : RowLocation = " & CStr(Me.jnDataView.Item(intCurrentRow).Item("RuleName")))
                Me.jnDataView.Item(intCurrentRow).Item("RuleName") = CheckState.Unchecked
            End If
        Next
    End Sub

    ''' <summary>
    ''' Works like jnSaveGridLayout but stores CheckState.Indeterminate. It stops the whole scan at
    ''' the first Maint row whose third column is Automatic, so later rows are left unchanged.
    ''' </summary>
    Private Sub jnLoadGridLayout_2()
        Dim strDisplayThis As String
        For intCurrentRow As Integer = 0 To Me.jnDataView.Count - 1
            strDisplayThis = Me.jnDataView.Item(intCurrentRow).Item("RuleName")
            If jnutility.jnEqual(strDisplayThis, "Maint", True) Then
                If jnutility.jnEqual(Me.jnDataView.Item(intCurrentRow).Item(2), "Automatic", True) Then
                    Exit For
                End If
                jIO.WriteToTextFile(gLogFileName, "Maint : RowLocation = " & CStr(Me.jnDataView.Item(intCurrentRow).Item("RuleName")))
                Me.jnDataView.Item(intCurrentRow).Item("RuleName") = CheckState.Indeterminate
            End If
        Next
    End Sub

    Private Sub DataGridViewParameters_Click(sender As Object, e As EventArgs) Handles DataGridViewEvents.Click
        Dim dg As DataGridViewRow = DataGridViewEvents.CurrentRow
        BindingSourceEventsFileRules.Position = dg.Index
    End Sub

    ''' <summary>
    ''' Edits the current rule and then runs the close handler, so the list is saved and the form
    ''' closes right after the editor.
    ''' </summary>
    Private Sub DataGridViewParameters_DoubleClick(sender As Object, e As EventArgs) Handles DataGridViewEvents.DoubleClick
        Call JnButtonEdit_Click(Me, Nothing)
        Call JnButtonCloseGC_Click(Me, Nothing)
    End Sub

    Private Sub DataGridViewParameters_KeyDown(sender As Object, e As KeyEventArgs) Handles DataGridViewEvents.KeyDown
        If e.KeyCode = Keys.Enter Then
            ' SuppressKeyPress stops the grid from also handling Enter and moving down a row
            ' before the editor opens.
            e.SuppressKeyPress = True
            Call JnButtonEdit_Click(Me, Nothing)
        End If
    End Sub

End Class
