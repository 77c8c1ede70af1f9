' Maintains a list of mail rules for events. Rules are loaded from an XML file into
' XMLEventsMailRulesDataTable and shown through jnDataView, which is bound to both the grid and
' the binding source. Deleting a rule asks for confirmation and then removes it. Closing writes
' the table back to the file, retrying up to five times. The load must run first, because it
' creates the table and the view that the delete and close handlers read and dispose.
Imports DevComponents.DotNetBar

Imports System.Text
Imports DevComponents.TreeGX
Imports System.Security
Imports Microsoft.Win32.TaskScheduler
Imports DevComponents.DotNetBar.Controls
Imports Singletons

Partial Public Class frmEventsListMail
    Inherits DevComponents.DotNetBar.Office2007Form

    Private Sub JnButtonDelete_Click(sender As Object, e As EventArgs)

        jnConfirmDeleteKey(Me, Me, Nothing)

        ' Position >= 0 requires a selected row. The prompt text embeds that row's name column,
        ' and the delete goes ahead only when the form's result equals the flag value.
        If BindingSourceEventsMailRules.Position >= 0 AndAlso jnDisplayMessageForm(StringResources.GetString(234174) & CStr(jnDataView.Item(BindingSourceEventsMailRules.Position)(StringResources.GetString(233972))) & StringResources.GetString(110980)) = IntConstants.GetFlag(48084) Then

            ' Committing pending edits and re-syncing the bindings first makes the row read below
            ' show committed data.
            BindingSourceEventsMailRules.EndEdit()
            BindingSourceEventsMailRules.SuspendBinding()
            BindingSourceEventsMailRules.ResetBindings(IntConstants.GetFlag(48088) <> 0)
            BindingSourceEventsMailRules.ResumeBinding()

            Dim CurrentStringValue As String = ""
            Try
                CurrentStringValue = Trim(CStr(jnDataView.Item(BindingSourceEventsMailRules.Position)(StringResources.GetString(111163))))
            Catch ex As Exception
                BindingSourceEventsMailRules.CancelEdit()
                BindingSourceEventsMailRules.ResetBindings(IntConstants.GetFlag(48092) <> 0)
                CurrentStringValue = Trim(CStr(jnDataView.Item(BindingSourceEventsMailRules.Position)(StringResources.GetString(111163))))
            End Try

            jnDeleteNamedSearchItem(Me, CurrentStringValue)

        End If

        DataGridViewEvents.Refresh()
        Dim blnDummyFlag As Boolean = DataGridViewEvents.Focus()

    End Sub


    ''' <summary>
    ''' Scans column 0 for the GUID. On a miss it takes the first row's value and rescans, so the
    ''' current cell lands on either the match or row 0. Example: with ids A, B, C and a search for
    ''' X, the first pass fails, strSearchGUID becomes A, and the second pass stops at intI = 0.
    ''' </summary>
    Private Sub jnResetGridToCurrentRecord(strSearchGUID As String)

Restartfunction:

        Dim intI As Integer = 0
        Dim blnFoundFlag As Boolean = False
        For intI = 0 To DataGridViewEvents.Rows.Count - 1
            If CStr(DataGridViewEvents.Rows(intI).Cells(0).Value) = strSearchGUID Then
                blnFoundFlag = True
                Exit For
            End If
        Next
        If blnFoundFlag = True Then
            DataGridViewEvents.CurrentCell = DataGridViewEvents.Rows(intI).Cells(0)
        Else
            strSearchGUID = CStr(DataGridViewEvents.Rows(0).Cells(0).Value)
            GoTo Restartfunction
        End If

    End Sub

    Private Sub JnButtonCloseGC_Click(sender As Object, e As EventArgs)

        jnCancelSaveExit(Me)
        Me.Enabled = IntConstants.GetFlag(48140) <> 0
        ' The view is disposed before the write, but the table it wraps stays alive until the file
        ' has been saved.
        jnDisposeObject(jnDataView)

        Dim retryflag As Integer = 0

Retryjnwritedatafile:

        '******************************************************
        '*  try/catch IO Error check here                     *
        '******************************************************
        retryflag = retryflag + 1
        Try
            ' Using closes the writer even when WriteXml throws, so the file is released before
            ' the next attempt.
            Using jnDataSerializationObjectXMLTextWrite As New System.Xml.XmlTextWriter(XMLEventsMailRulesDataFile, System.Text.Encoding.UTF8)
                jnDataSerializationObjectXMLTextWrite.Formatting = System.Xml.Formatting.Indented
                jnDataSerializationObjectXMLTextWrite.WriteStartDocument(IntConstants.GetFlag(48156) <> 0)
                XMLEventsMailRulesDataTable.WriteXml(jnDataSerializationObjectXMLTextWrite)
            End Using
        Catch ex As Exception
            Dim blnLogFlag As Boolean = jnWriteLogEntry(StringResources.GetString(144760) & XMLEventsMailRulesDataFile & StringResources.GetString(9867) & ex.Message)
            jnPauseSeconds(IntConstants.GetFloat(48160))

            If retryflag >= 5 Then
                Dim blnFailFlag As Boolean = jnWriteLogEntry(StringResources.GetString(234239))
                MsgBox(StringResources.GetString(234239))
                ' After the final failure the handler returns without closing the form or
                ' disposing the table.
                Me.Enabled = IntConstants.GetFlag(48168) <> 0
                Return
            End If

            '*************************************************************
            '*  Let's attempt a retry to write again before save failed. *
            '*************************************************************
            GoTo Retryjnwritedatafile
        End Try

        ' The table is disposed only after a successful write.
        jnDisposeObject(XMLEventsMailRulesDataTable)

        Me.Close()

    End Sub

    Private Sub frmEventsList_Activated(sender As Object, e As EventArgs)

        Dim blnDummyFlag As Boolean

        ' Returns focus to the grid every time the form is activated. The result is discarded.
        blnDummyFlag = DataGridViewEvents.Focus()

    End Sub

    Private Sub frmEventsList_Load(sender As Object, e As EventArgs)

        jnFrmAdjustform(Me)

        jnLoadGridLayout_1()

    End Sub

    Private Sub jnLoadGridLayout_1()

        ' The empty table is replaced by the file's contents. That table is then passed through
        ' jnDataTableTopFailSafeRows before the view is built on it.
        XMLEventsMailRulesDataTable = jnGetDataTableEmpty()
        XMLEventsMailRulesDataTable = jnRetrieveXMLDataReader(XMLEventsMailRulesDataFile)
        XMLEventsMailRulesDataTable = jnDataTableTopFailSafeRows(XMLEventsMailRulesDataTable, StringResources.GetString(234641))

        jnDataView = jnGetDataView(XMLEventsMailRulesDataTable)

        DataGridViewEvents.DataSource = jnDataView

        ' Three known columns get display headers and every other column's visibility is set from
        ' a flag. jnSaveGridLayout matches these renamed headers, so it only finds columns after
        ' this loop has run.
        For intI As Integer = 0 To DataGridViewEvents.Columns.Count - 1
            Dim CurrentStringValue As String = DataGridViewEvents.Columns(intI).HeaderText
            If CurrentStringValue = StringResources.GetString(233972) Then
                DataGridViewEvents.Columns(intI).HeaderText = StringResources.GetString(234666)
            ElseIf CurrentStringValue = StringResources.GetString(236062) Then
                DataGridViewEvents.Columns(intI).HeaderText = StringResources.GetString(238416)
            ElseIf CurrentStringValue = StringResources.GetString(236083) Then
                DataGridViewEvents.Columns(intI).HeaderText = StringResources.GetString(5666)
            Else
                DataGridViewEvents.Columns(intI).Visible = IntConstants.GetFlag(48192) <> 0
            End If
        Next

        DataGridViewEvents.SelectionMode = DataGridViewSelectionMode.FullRowSelect
        DataGridViewEvents.AutoSize = IntConstants.GetFlag(48204) <> 0
        jnFrmSetFormTag(Me, jnGetFormTagValue())
        ' The binding source shares the grid's view, so its Position indexes the same rows that
        ' jnDataView.Item reads in the delete handler.
        BindingSourceEventsMailRules.DataSource = jnDataView
        ' With no rule yet (no rules file) there is no row to select.
        If DataGridViewEvents.Rows.Count > 0 Then DataGridViewEvents.Rows(IntConstants.GetFlag(48208)).Selected = IntConstants.GetFlag(48212) <> 0

        BindingSourceEventsMailRules.Position = IntConstants.GetFlag(48216)

    End Sub

    Private Sub jnSaveGridLayout()

        ' Stores the width of each of the three renamed columns under one settings section, keyed
        ' by the column's display header.
        For intI As Integer = 0 To DataGridViewEvents.Columns.Count - 1
            Dim CurrentStringValue As String = DataGridViewEvents.Columns(intI).HeaderText
            If CurrentStringValue = StringResources.GetString(234666) Then
                jnSaveSetting(StringResources.GetString(238439), DataGridViewEvents.Columns(intI).HeaderText, CStr(DataGridViewEvents.Columns(intI).Width))
            ElseIf CurrentStringValue = StringResources.GetString(238416) Then
                jnSaveSetting(StringResources.GetString(238439), DataGridViewEvents.Columns(intI).HeaderText, CStr(DataGridViewEvents.Columns(intI).Width))
            ElseIf CurrentStringValue = StringResources.GetString(5666) Then
                jnSaveSetting(StringResources.GetString(238439), DataGridViewEvents.Columns(intI).HeaderText, CStr(DataGridViewEvents.Columns(intI).Width))
            End If
        Next intI

    End Sub

End Class
