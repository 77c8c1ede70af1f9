' Loads a DataTable from an XML file in the app settings folder, filters it through a DataView
' chosen by the form's caption, and binds that view both to the grid and to a BindingSource. The
' New, Edit and Delete handlers open the modal GlobalParameterPane dialog, which reports back
' through the public str fields. After the dialog closes, a non-empty strMacroName means the
' values should be written into the current view row. strMacroType is set once during Load; it
' decides which pane controls show and which value type is stored. The close button writes the
' whole table back to the same XML file and retries on failure before giving up.
Imports Singletons

Public Class frmGlobalParameters
    ''' <summary>
    ''' Holds every row read from the file; the view only filters it, and the save writes this
    ''' table, so rows of the other macro types are kept.
    ''' </summary>
    Dim XMLGlobalParametersDataTable As DataTable
    ''' <summary>
    ''' Load and save both use this one path, which is built from the settings folder when the form
    ''' instance is created.
    ''' </summary>
    Dim XMLGlobalParametersDataFile As String = IO.Path.Combine(My.MySettings.Default.gAppSettingsFolder, StringResources.GetString(399490))
    ''' <summary>
    ''' BindingSource.Position is used as an index into this view everywhere, so the binding source
    ''' must stay bound to this same view.
    ''' </summary>
    Dim jnDataView As DataView
    ''' <summary>
    ''' Created in jnLoadGridLayout_1, so it is Nothing until Load has run; every handler relies on
    ''' that.
    ''' </summary>
    Public WithEvents BindingSourceGlobalParameters As BindingSource
    ''' <summary>
    ''' The pane fills strMacroName, strValueType and strExpression. A non-empty strMacroName after
    ''' ShowDialog is taken as a confirmed entry.
    ''' </summary>
    Public strMacroName As String = ""
    Public strValueType As String = ""
    Public strExpression As String = ""
    ''' <summary>
    ''' Set from the caption during Load; it selects one of the three pane setups and decides
    ''' whether the value type is fixed.
    ''' </summary>
    Public strMacroType As String = ""
    ''' <summary>
    ''' Sets up the pane for the current macro type and shows it modally. If a name came back, it
    ''' appends a row with a fresh GUID, commits the row, and moves the grid to that row by GUID.
    ''' </summary>
    Private Sub JnButtonNew_Click(ByVal sender As System.Object, ByVal e As EventArgs) Handles JnButtonNew.Click
        ' Each case sets the visibility of seven option controls and the value type combo from
        ' per-type flags; any other value leaves the pane as it was.
        Select Case strMacroType
            Case StringResources.GetString(258212)
                GlobalParameterPane.OptionControl1.Visible = IntConstants.GetFlag(100672) <> 0
                GlobalParameterPane.OptionControl2.Visible = IntConstants.GetFlag(100676) <> 0
                GlobalParameterPane.OptionControl3.Visible = IntConstants.GetFlag(100680) <> 0
                GlobalParameterPane.OptionControl4.Visible = IntConstants.GetFlag(100684) <> 0
                GlobalParameterPane.OptionControl5.Visible = IntConstants.GetFlag(100688) <> 0
                GlobalParameterPane.OptionControl6.Visible = IntConstants.GetFlag(100692) <> 0
                GlobalParameterPane.OptionControl7.Visible = IntConstants.GetFlag(100696) <> 0
                GlobalParameterPane.ComboBoxValueType.Visible = IntConstants.GetFlag(100700) <> 0
            Case StringResources.GetString(2070)
                GlobalParameterPane.OptionControl1.Visible = IntConstants.GetFlag(100708) <> 0
                GlobalParameterPane.OptionControl2.Visible = IntConstants.GetFlag(100712) <> 0
                GlobalParameterPane.OptionControl3.Visible = IntConstants.GetFlag(100716) <> 0
                GlobalParameterPane.OptionControl4.Visible = IntConstants.GetFlag(100720) <> 0
                GlobalParameterPane.OptionControl5.Visible = IntConstants.GetFlag(100724) <> 0
                GlobalParameterPane.OptionControl6.Visible = IntConstants.GetFlag(100728) <> 0
                GlobalParameterPane.OptionControl7.Visible = IntConstants.GetFlag(100732) <> 0
                GlobalParameterPane.ComboBoxValueType.Visible = IntConstants.GetFlag(100736) <> 0
            Case StringResources.GetString(407162)
                GlobalParameterPane.OptionControl1.Visible = IntConstants.GetFlag(100744) <> 0
                GlobalParameterPane.OptionControl2.Visible = IntConstants.GetFlag(100748) <> 0
                GlobalParameterPane.OptionControl3.Visible = IntConstants.GetFlag(100752) <> 0
                GlobalParameterPane.OptionControl4.Visible = IntConstants.GetFlag(100756) <> 0
                GlobalParameterPane.OptionControl5.Visible = IntConstants.GetFlag(100760) <> 0
                GlobalParameterPane.OptionControl6.Visible = IntConstants.GetFlag(100764) <> 0
                GlobalParameterPane.OptionControl7.Visible = IntConstants.GetFlag(100768) <> 0
                GlobalParameterPane.ComboBoxValueType.Visible = IntConstants.GetFlag(100772) <> 0
                ' Only this macro type gets a watermark hint in the expression box.
                GlobalParameterPane.TextBoxExpression.WatermarkText = StringResources.GetString(407165)
        End Select
        ' The form is dimmed while the modal pane is open, and its opacity is restored from a
        ' constant afterwards.
        Me.Opacity = jnFunctions.intOpacity
        GlobalParameterPane.Icon = Me.Icon
        GlobalParameterPane.ReflectionImage1.Image = ReflectionImage1.Image
        Dim drNew As DialogResult = GlobalParameterPane.ShowDialog
        GlobalParameterPane.Dispose()
        Me.Opacity = IntConstants.GetIntFactor(100776)
        If strMacroName <> "" Then
            ' AddNew appends a row and moves Position onto it, so the writes through
            ' jnDataView(Position) below fill the new row.
            Dim rw As Object = BindingSourceGlobalParameters.AddNew
            ' The GUID is the row's identity; jnResetGridToCurrentRecord uses it to find the row
            ' again after the grid refreshes.
            Dim strNewID As String = Guid.NewGuid.ToString
            jnDataView(BindingSourceGlobalParameters.Position).Item(StringResources.GetString(111163)) = strNewID
            jnDataView(BindingSourceGlobalParameters.Position).Item(StringResources.GetString(233949)) = IntConstants.GetFlag(100788)
            jnDataView(BindingSourceGlobalParameters.Position).Item(StringResources.GetString(399698)) = strMacroName
            jnDataView(BindingSourceGlobalParameters.Position).Item(StringResources.GetString(407447)) = strMacroType
            ' For this macro type a fixed value type string is stored, and whatever the pane
            ' returned is ignored.
            If strMacroType = StringResources.GetString(407162) Then
                jnDataView(BindingSourceGlobalParameters.Position).Item(StringResources.GetString(407466)) = StringResources.GetString(7613)
            Else
                jnDataView(BindingSourceGlobalParameters.Position).Item(StringResources.GetString(407466)) = strValueType
            End If
            jnDataView(BindingSourceGlobalParameters.Position).Item(StringResources.GetString(407485)) = strExpression
            ' EndEdit commits the pending AddNew row. Without it, the row would still be an
            ' uncommitted new row in the view.
            BindingSourceGlobalParameters.EndEdit()
            BindingSourceGlobalParameters.MoveLast()
            DataGridViewParameters.Refresh()
            DataGridViewParameters.Refresh()
            DataGridViewParameters.Focus()
            ' The row's place in the grid is not assumed; it is found by its GUID instead.
            jnResetGridToCurrentRecord(strNewID)
        End If
    End Sub
    ''' <summary>
    ''' Syncs the position from the grid, clears the output fields, preloads the pane with the
    ''' current row, and shows the pane. The row is overwritten only if the pane set a name.
    ''' </summary>
    Private Sub JnButtonEdit_Click(ByVal sender As System.Object, ByVal e As EventArgs) Handles JnButtonEdit.Click
        DataGridViewParameters_Click(Me, Nothing)
        ' Position is -1 when nothing is current; the guard compares Position against a configured
        ' lower bound before any row is read.
        If BindingSourceGlobalParameters.Position >= IntConstants.GetFlag(100796) Then
            ' These are cleared first, so closing the pane without confirming leaves strMacroName
            ' empty and the row unchanged.
            strMacroName = ""
            strValueType = ""
            strExpression = ""
            ' A DBNull cell gives an empty string through ToString, so null columns load into the
            ' pane as blank text.
            GlobalParameterPane.TextBoxMacroName.Text = jnDataView(BindingSourceGlobalParameters.Position).Item(StringResources.GetString(399698)).ToString
            GlobalParameterPane.ComboBoxValueType.Text = jnDataView(BindingSourceGlobalParameters.Position).Item(StringResources.GetString(407466)).ToString
            GlobalParameterPane.TextBoxExpression.Text = jnDataView(BindingSourceGlobalParameters.Position).Item(StringResources.GetString(407485)).ToString
            If String.Equals(GlobalParameterPane.TextBoxExpression.Text & "", StringResources.GetString(407506)) Then
                GlobalParameterPane.TextBoxExpression.Text = GlobalParameterPane.TextBoxExpression.Text & ""
            End If
            Select Case strMacroType
                Case StringResources.GetString(258212)
                    GlobalParameterPane.OptionControl1.Visible = IntConstants.GetFlag(100804) <> 0
                    GlobalParameterPane.OptionControl2.Visible = IntConstants.GetFlag(100808) <> 0
                    GlobalParameterPane.OptionControl3.Visible = IntConstants.GetFlag(100812) <> 0
                    GlobalParameterPane.OptionControl4.Visible = IntConstants.GetFlag(100816) <> 0
                    GlobalParameterPane.OptionControl5.Visible = IntConstants.GetFlag(100820) <> 0
                    GlobalParameterPane.OptionControl6.Visible = IntConstants.GetFlag(100824) <> 0
                    GlobalParameterPane.OptionControl7.Visible = IntConstants.GetFlag(100828) <> 0
                    GlobalParameterPane.ComboBoxValueType.Visible = IntConstants.GetFlag(100832) <> 0
                Case StringResources.GetString(2070)
                    GlobalParameterPane.OptionControl1.Visible = IntConstants.GetFlag(100840) <> 0
                    GlobalParameterPane.OptionControl2.Visible = IntConstants.GetFlag(100844) <> 0
                    GlobalParameterPane.OptionControl3.Visible = IntConstants.GetFlag(100848) <> 0
                    GlobalParameterPane.OptionControl4.Visible = IntConstants.GetFlag(100852) <> 0
                    GlobalParameterPane.OptionControl5.Visible = IntConstants.GetFlag(100856) <> 0
                    GlobalParameterPane.OptionControl7.Visible = IntConstants.GetFlag(100860) <> 0
                    GlobalParameterPane.ComboBoxValueType.Visible = IntConstants.GetFlag(100864) <> 0
                Case StringResources.GetString(407162)
                    GlobalParameterPane.OptionControl1.Visible = IntConstants.GetFlag(100872) <> 0
                    GlobalParameterPane.OptionControl2.Visible = IntConstants.GetFlag(100876) <> 0
                    GlobalParameterPane.OptionControl3.Visible = IntConstants.GetFlag(100880) <> 0
                    GlobalParameterPane.OptionControl4.Visible = IntConstants.GetFlag(100884) <> 0
                    GlobalParameterPane.OptionControl5.Visible = IntConstants.GetFlag(100888) <> 0
                    GlobalParameterPane.OptionControl6.Visible = IntConstants.GetFlag(100892) <> 0
                    GlobalParameterPane.OptionControl7.Visible = IntConstants.GetFlag(100896) <> 0
                    GlobalParameterPane.ComboBoxValueType.Visible = IntConstants.GetFlag(100900) <> 0
                    GlobalParameterPane.TextBoxExpression.WatermarkText = StringResources.GetString(407165)
            End Select
            ' Same dim, show, dispose and restore sequence as in New, but the dialog result is not
            ' used; only strMacroName decides whether anything is saved.
            Me.Opacity = jnFunctions.intOpacity
            GlobalParameterPane.Icon = Me.Icon
            GlobalParameterPane.ReflectionImage1.Image = ReflectionImage1.Image
            GlobalParameterPane.ShowDialog()
            GlobalParameterPane.Dispose()
            Me.Opacity = IntConstants.GetIntFactor(100904)
            If strMacroName <> "" Then
                ' Writes go straight into the current DataRowView. Unlike New, there is no AddNew,
                ' so no EndEdit or reselection by GUID follows.
                jnDataView(BindingSourceGlobalParameters.Position).Item(StringResources.GetString(399698)) = strMacroName
                jnDataView(BindingSourceGlobalParameters.Position).Item(StringResources.GetString(407447)) = strMacroType
                If strMacroType = StringResources.GetString(407162) Then
                    jnDataView(BindingSourceGlobalParameters.Position).Item(StringResources.GetString(407466)) = StringResources.GetString(7613)
                Else
                    jnDataView(BindingSourceGlobalParameters.Position).Item(StringResources.GetString(407466)) = strValueType
                End If
                jnDataView(BindingSourceGlobalParameters.Position).Item(StringResources.GetString(407485)) = strExpression
            End If
            DataGridViewParameters.Refresh()
            Dim blnFocused As Boolean = DataGridViewParameters.Focus()
        End If
    End Sub
    ''' <summary>
    ''' Asks Yes/No with the row's name in the prompt, removes the current row, then reselects a
    ''' neighbour by its GUID.
    ''' </summary>
    Private Sub JnButtonDelete_Click(ByVal sender As System.Object, ByVal e As EventArgs) Handles JnButtonDelete.Click
        DataGridViewParameters_Click(Me, Nothing)
        ' AndAlso short-circuits, so jnDataView(-1) is never read when there is no current row.
        ' The MessageBox result is cast to Integer and compared with a constant.
        If BindingSourceGlobalParameters.Position >= 0 AndAlso CInt(MessageBox.Show(StringResources.GetString(234174) & jnDataView(BindingSourceGlobalParameters.Position).Item(StringResources.GetString(399698)).ToString & StringResources.GetString(110980), Me.Text, MessageBoxButtons.YesNo)) = IntConstants.GetFlag(100920) Then
            BindingSourceGlobalParameters.RemoveCurrent()
            BindingSourceGlobalParameters.EndEdit()
            BindingSourceGlobalParameters.ResetBindings(IntConstants.GetFlag(100924) <> 0)
            ' Moves back from where the removed row was. At position 0, MovePrevious stays at 0,
            ' so the row that slid up into that place becomes current.
            BindingSourceGlobalParameters.MovePrevious()
            Dim strError As String = ""
            ' Reading the ID throws when Position is outside the view. For example, when the last
            ' remaining row was deleted, Position is -1, the catch's MoveLast leaves it at -1,
            ' strError stays blank, and Count 0 skips the reselect.
            Try
                strError = jnDataView(BindingSourceGlobalParameters.Position).Item(StringResources.GetString(111163)).ToString.Trim
            Catch ex As Exception
                BindingSourceGlobalParameters.MoveLast()
                BindingSourceGlobalParameters.ResetBindings(IntConstants.GetFlag(100928) <> 0)
                If BindingSourceGlobalParameters.Position >= 0 Then strError = jnDataView(BindingSourceGlobalParameters.Position).Item(StringResources.GetString(111163)).ToString.Trim
            End Try
            ' Reselects only when rows remain, because the search reads grid rows.
            If BindingSourceGlobalParameters.Count > 0 Then jnResetGridToCurrentRecord(strError)
        End If
        DataGridViewParameters.Refresh()
        DataGridViewParameters.Focus()
    End Sub

    ''' <summary>
    ''' Scans the grid rows in order and compares one cell's text with the given GUID; on a match it
    ''' sets CurrentCell, which also moves the grid's selection. On a miss it takes the ID from a
    ''' fixed row and searches again, and that second pass matches the fixed row.
    ''' </summary>
    Private Sub jnResetGridToCurrentRecord(ByVal strSearchGUID As String)
' The GoTo target sits above the declarations, so each retry resets the counter and the found
' flag.
NEXTGLOBALPARAMETER:
        Dim intCycles As Integer = 0
        Dim blnCurrentRecordFound As Boolean = False
        For intCycles = 0 To DataGridViewParameters.Rows.Count - 1
            If DataGridViewParameters.Rows(intCycles).Cells(IntConstants.GetFlag(100948)).Value.ToString = strSearchGUID Then
                blnCurrentRecordFound = True
                Exit For
            End If
        Next
        If blnCurrentRecordFound = True Then
            DataGridViewParameters.CurrentCell = DataGridViewParameters.Rows(intCycles).Cells(IntConstants.GetFlag(100964))
            Exit Sub
        Else
            strSearchGUID = DataGridViewParameters.Rows(IntConstants.GetFlag(100968)).Cells(IntConstants.GetFlag(100972)).Value.ToString
            GoTo NEXTGLOBALPARAMETER
        End If
    End Sub

    ''' <summary>
    ''' Validate pushes any pending grid edit into the table before it is written. The form is
    ''' disabled during the write. Each failed write is logged and retried, and after a set number
    ''' of attempts a warning is shown and the form is re-enabled and left open.
    ''' </summary>
    Private Sub JnButtonCloseGC_Click(ByVal sender As System.Object, ByVal e As EventArgs) Handles JnButtonCloseGC.Click
        Me.Validate()
        Me.Enabled = IntConstants.GetFlag(100976) <> 0
        Dim intAttempts As Integer = 0
wrttextfl:
        intAttempts += 1
        Try
            ' Writes UTF-16 text. Using closes the file even when WriteXml throws, so the next
            ' attempt can reopen it.
            Using writer As New System.Xml.XmlTextWriter(XMLGlobalParametersDataFile, System.Text.Encoding.Unicode)
                writer.Formatting = System.Xml.Formatting.Indented
                writer.WriteStartDocument(IntConstants.GetFlag(100992) <> 0)
                ' DataTable.WriteXml writes all rows of the table, whatever the view's filter is.
                XMLGlobalParametersDataTable.WriteXml(writer)
            End Using
        Catch ex As Exception
            Dim blnLogged As Boolean = ReportRunner.jnJNRRLogFileUpdate(StringResources.GetString(144760) & XMLGlobalParametersDataFile & StringResources.GetString(9867) & ex.Message)
            AudioContext.Increment(IntConstants.GetFloat(100996))
            ' intAttempts rises once per pass through the label, so the number of tries equals the
            ' constant tested here.
            If intAttempts >= IntConstants.GetFlag(101000) Then
                ReportRunner.jnJNRRLogFileUpdate(StringResources.GetString(234239))
                jnFunctions.jnMsgBoxOKWarningExclamation(StringResources.GetString(234239))
                Me.Enabled = IntConstants.GetFlag(101004) <> 0
                Exit Sub
            End If
            ' Jumps back to the label, which increments the counter and tries the write again.
            GoTo wrttextfl
        End Try
        ' Disposal happens only after a successful write; the failure path exits above with the
        ' form still open and using the view and table.
        jnDataView.Dispose()
        XMLGlobalParametersDataTable.Dispose()
        Me.Close()
    End Sub
    ''' <summary>
    ''' Gives the grid focus each time the form is activated, so keys such as the delete key reach
    ''' the grid's KeyDown handler.
    ''' </summary>
    Private Sub frmGlobalParameters_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        Dim blnvisible As Boolean = DataGridViewParameters.Focus()
    End Sub
    ''' <summary>
    ''' The order matters: the grid's columns only exist after the data is bound, and only then can
    ''' saved widths be applied to them.
    ''' </summary>
    Private Sub frmGlobalParameters_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        jnLoadGridLayout_1()
        jnLoadGridLayout_2()
    End Sub
    Private Sub jnLoadGridLayout_1()
        XMLGlobalParametersDataTable = New DataTable
        ' The table returned from ReadXmlFileIntoTable, and then from ChangeXMLFileSchema,
        ' replaces the reference; the view is built on that final table.
        XMLGlobalParametersDataTable = ReadXmlFileIntoTable(XMLGlobalParametersDataFile, StringResources.GetString(399533))
        XMLGlobalParametersDataTable = ChangeXMLFileSchema(XMLGlobalParametersDataTable, StringResources.GetString(399548))
        jnDataView = New DataView(XMLGlobalParametersDataTable)
        ' The caption picks both the row filter and the macro type. A caption matching no case
        ' leaves the view unfiltered and strMacroType at its initial value.
        Select Case Me.Text
            Case StringResources.GetString(407529)
                jnDataView.RowFilter = StringResources.GetString(399598)
                strMacroType = StringResources.GetString(258212)
            Case StringResources.GetString(407592)
                jnDataView.RowFilter = StringResources.GetString(399644)
                strMacroType = StringResources.GetString(2070)
            Case StringResources.GetString(407651)
                jnDataView.RowFilter = StringResources.GetString(399671)
                strMacroType = StringResources.GetString(407162)
        End Select
        ' Binding the view generates the grid's columns, and the loop below then relabels or hides
        ' them.
        DataGridViewParameters.DataSource = jnDataView
        'Hide peripheral columns
        For C As Integer = 0 To DataGridViewParameters.Columns.Count - 1
            ' The name and value type columns get display headers. The expression column, and
            ' columns already carrying those header names, stay as generated. Every other column's
            ' visibility comes from a flag.
            Select Case DataGridViewParameters.Columns.Item(CInt(C)).Name
                Case StringResources.GetString(399698)
                    DataGridViewParameters.Columns.Item(CInt(C)).HeaderText = StringResources.GetString(309181)
                Case StringResources.GetString(407466)
                    DataGridViewParameters.Columns.Item(CInt(C)).HeaderText = StringResources.GetString(407738)
                Case StringResources.GetString(407485), StringResources.GetString(309181), StringResources.GetString(407738)
                Case Else
                    DataGridViewParameters.Columns.Item(CInt(C)).Visible = IntConstants.GetFlag(101048) <> 0
            End Select
        Next
        DataGridViewParameters.SelectionMode = DataGridViewSelectionMode.FullRowSelect
        DataGridViewParameters.MultiSelect = IntConstants.GetFlag(101060) <> 0
        ' The grid is bound to the view directly, not through this BindingSource, so the two keep
        ' separate current positions; DataGridViewParameters_Click copies the grid's row into
        ' Position.
        BindingSourceGlobalParameters = New BindingSource
        BindingSourceGlobalParameters.DataSource = jnDataView
        ' For this macro type, when the view's count equals a configured constant, a default row
        ' is seeded with fixed name, value type and expression strings. And evaluates both tests.
        If strMacroType = StringResources.GetString(407162) And jnDataView.Count = IntConstants.GetFlag(101072) Then
            BindingSourceGlobalParameters.AddNew()
            Dim strNewID As String = Guid.NewGuid.ToString
            jnDataView(BindingSourceGlobalParameters.Position).Item(StringResources.GetString(111163)) = strNewID
            jnDataView(BindingSourceGlobalParameters.Position).Item(StringResources.GetString(233949)) = IntConstants.GetFlag(101076)
            jnDataView(BindingSourceGlobalParameters.Position).Item(StringResources.GetString(399698)) = StringResources.GetString(407757)
            jnDataView(BindingSourceGlobalParameters.Position).Item(StringResources.GetString(407447)) = StringResources.GetString(407162)
            jnDataView(BindingSourceGlobalParameters.Position).Item(StringResources.GetString(407466)) = StringResources.GetString(7613)
            jnDataView(BindingSourceGlobalParameters.Position).Item(StringResources.GetString(407485)) = StringResources.GetString(407788)
            BindingSourceGlobalParameters.EndEdit()
            BindingSourceGlobalParameters.MoveLast()
            DataGridViewParameters.Refresh()
            DataGridViewParameters.Refresh()
            Dim blnFocused As Boolean = DataGridViewParameters.Focus()
            jnResetGridToCurrentRecord(strNewID)
        End If
        ' The first selected row and the binding position are set to fixed indexes taken from
        ' constants.
        DataGridViewParameters.Rows(IntConstants.GetFlag(101080)).Selected = IntConstants.GetFlag(101084) <> 0
        BindingSourceGlobalParameters.Position = IntConstants.GetFlag(101088)
    End Sub
    ''' <summary>
    ''' Stores the widths of the three named columns under one settings section through
    ''' SaveGridSetting, keyed by column name.
    ''' </summary>
    Private Sub jnSaveGridLayout()
        For C As Integer = 0 To DataGridViewParameters.Columns.Count - 1
            Select Case DataGridViewParameters.Columns.Item(CInt(C)).Name
                Case StringResources.GetString(309181)
                    SaveGridSetting(StringResources.GetString(407127), DataGridViewParameters.Columns.Item(CInt(C)).Name, CStr(DataGridViewParameters.Columns.Item(CInt(C)).Width))
                Case StringResources.GetString(407738)
                    SaveGridSetting(StringResources.GetString(407127), DataGridViewParameters.Columns.Item(CInt(C)).Name, CStr(DataGridViewParameters.Columns.Item(CInt(C)).Width))
                Case StringResources.GetString(407485)
                    SaveGridSetting(StringResources.GetString(407127), DataGridViewParameters.Columns.Item(CInt(C)).Name, CStr(DataGridViewParameters.Columns.Item(CInt(C)).Width))
            End Select
        Next
    End Sub
    ''' <summary>
    ''' Reads each width back from the same settings section. CInt throws during Load if a stored
    ''' setting is not numeric.
    ''' </summary>
    Private Sub jnLoadGridLayout_2()
        For C As Integer = 0 To DataGridViewParameters.Columns.Count - 1
            Select Case DataGridViewParameters.Columns.Item(CInt(C)).Name
                Case StringResources.GetString(309181)
                    DataGridViewParameters.Columns.Item(CInt(C)).Width = CInt(ReportRunner.jnGetJNRRSetting(StringResources.GetString(407127), DataGridViewParameters.Columns.Item(CInt(C)).Name))
                Case StringResources.GetString(409542)
                    DataGridViewParameters.Columns.Item(CInt(C)).Width = CInt(ReportRunner.jnGetJNRRSetting(StringResources.GetString(407127), DataGridViewParameters.Columns.Item(CInt(C)).Name))
                Case StringResources.GetString(407485)
                    DataGridViewParameters.Columns.Item(CInt(C)).Width = CInt(ReportRunner.jnGetJNRRSetting(StringResources.GetString(407127), DataGridViewParameters.Columns.Item(CInt(C)).Name))
            End Select
        Next
    End Sub
    ''' <summary>
    ''' Copies the grid's current row index into the binding source. Edit and Delete call this first
    ''' so that jnDataView(Position) refers to the row the user sees selected.
    ''' </summary>
    Private Sub DataGridViewParameters_Click(ByVal sender As System.Object, ByVal e As EventArgs) Handles DataGridViewParameters.Click
        Dim RowIndex As DataGridViewRow = DataGridViewParameters.CurrentRow
        If RowIndex IsNot Nothing Then
            BindingSourceGlobalParameters.Position = RowIndex.Index
        End If
    End Sub

    ''' <summary>
    ''' A double-click edits the clicked row; the position is synced here, and Edit syncs it again
    ''' on entry.
    ''' </summary>
    Private Sub DataGridViewParameters_DoubleClick(ByVal sender As System.Object, ByVal e As EventArgs) Handles DataGridViewParameters.DoubleClick
        DataGridViewParameters_Click(Me, Nothing)
        JnButtonEdit_Click(Me, Nothing)
    End Sub

    Private Sub DataGridViewParameters_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles DataGridViewParameters.KeyDown
        ' One key code from a constant triggers delete. SuppressKeyPress stops the grid from also
        ' handling that key itself.
        If CInt(e.KeyCode) = IntConstants.GetFlag(101140) Then
            e.SuppressKeyPress = IntConstants.GetFlag(101144) <> 0
            JnButtonDelete_Click(Me, Nothing)
        End If
    End Sub
End Class
