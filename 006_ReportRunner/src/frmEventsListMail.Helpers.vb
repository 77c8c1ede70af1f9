Imports Singletons

' The helpers the mail rule list (frmEventsListMail.EditRule.vb, .ButtonsAndLoad.vb) calls: the rules table and its XML file, the
' grid's selection and deletion, the form's message, tag and settings, and the New button's handler, which adds a
' rule row and opens it in the editor as Edit does.
Partial Public Class frmEventsListMail

    ''' <summary>The rules table: every column of the grid's rule columns, empty text by default; the reply and delete
    ''' flags "FALSE", the form the editor's OK writes them in.</summary>
    Private Function jnDataTableTopFailSafeRows(ByVal dtRules As DataTable, ByVal strTableName As String) As DataTable
        dtRules.TableName = strTableName
        For Each gridColumn As DataGridViewColumn In DataGridViewEvents.Columns
            If gridColumn.DataPropertyName <> "" AndAlso Not dtRules.Columns.Contains(gridColumn.DataPropertyName) Then
                dtRules.Columns.Add(gridColumn.DataPropertyName, GetType(String))
            End If
            If gridColumn.DataPropertyName <> "" Then
                dtRules.Columns(gridColumn.DataPropertyName).DefaultValue = If(gridColumn Is colMail_Auto_Reply_To_From_Address OrElse gridColumn Is colMail_Delete_Email_After_Processing, "FALSE", "")
            End If
        Next
        Return dtRules
    End Function

    Private Function jnGetDataTableEmpty() As DataTable
        Return New DataTable
    End Function

    ''' <summary>The first table of the XML file, or an empty table when there is no file (or no rule in it).</summary>
    Private Function jnRetrieveXMLDataReader(ByVal strFileName As String) As DataTable
        If Not IO.File.Exists(strFileName) Then Return jnGetDataTableEmpty()
        Dim dsRules As New DataSet
        dsRules.ReadXml(strFileName)
        If dsRules.Tables.Count = 0 Then Return jnGetDataTableEmpty()
        Dim dtRules As DataTable = dsRules.Tables(0)
        dsRules.Tables.Remove(dtRules)
        Return dtRules
    End Function

    Private Function jnGetDataView(ByVal dtRules As DataTable) As DataView
        Return New DataView(dtRules)
    End Function

    ''' <summary>Keeps the binding source on the row the grid shows as current, before a row is deleted.</summary>
    Private Sub jnConfirmDeleteKey(ByVal frmOwner As Form, ByVal frmList As Form, ByVal objExtra As Object)
        If DataGridViewEvents.CurrentRow IsNot Nothing Then
            BindingSourceEventsMailRules.Position = DataGridViewEvents.CurrentRow.Index
        End If
    End Sub

    ''' <summary>Asks the question; gives the number of the button chosen: 0 Yes, 1 No.</summary>
    Private Function jnDisplayMessageForm(ByVal strMessage As String) As Integer
        Return If(MessageBox.Show(strMessage, Me.Text, MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = DialogResult.Yes, 0, 1)
    End Function

    ''' <summary>Deletes the rules whose key is the given one.</summary>
    Private Sub jnDeleteNamedSearchItem(ByVal frmList As Form, ByVal strKey As String)
        For Each drowRule As DataRow In XMLEventsMailRulesDataTable.Select()
            If CStr(drowRule(StringResources.GetString(111163))) = strKey Then drowRule.Delete()
        Next
        XMLEventsMailRulesDataTable.AcceptChanges()
    End Sub

    ''' <summary>Ends the grid's and the binding's pending edits before the rules are saved.</summary>
    Private Sub jnCancelSaveExit(ByVal frmList As Form)
        DataGridViewEvents.EndEdit()
        BindingSourceEventsMailRules.EndEdit()
    End Sub

    Private Sub jnDisposeObject(ByVal objToDispose As IDisposable)
        If objToDispose IsNot Nothing Then objToDispose.Dispose()
    End Sub

    Private Function jnWriteLogEntry(ByVal strMessage As String) As Boolean
        Return jnLog(strMessage)
    End Function

    Private Sub jnPauseSeconds(ByVal sngSeconds As Single)
        jnWait(sngSeconds)
    End Sub

    ''' <summary>Keeps the window inside the screen's working area.</summary>
    Private Sub jnFrmAdjustform(ByVal frm As Form)
        Dim rectWorkingArea As Rectangle = Screen.FromControl(frm).WorkingArea
        frm.Width = Math.Min(frm.Width, rectWorkingArea.Width)
        frm.Height = Math.Min(frm.Height, rectWorkingArea.Height)
    End Sub

    Private Sub jnFrmSetFormTag(ByVal frm As Form, ByVal strTag As String)
        frm.Tag = strTag
    End Sub

    Private Function jnGetFormTagValue() As String
        Return Me.Name
    End Function

    Private Sub jnSaveSetting(ByVal strSection As String, ByVal strKey As String, ByVal strValue As String)
        SaveSetting(Application.ProductName, strSection, strKey, strValue)
    End Sub

    ''' <summary>Turns off the tool strip's buttons while a rule is being edited.</summary>
    Private Sub DisableControlButtons(ByVal frm As Form, ByVal tsButtons As ToolStrip)
        For Each tsItem As ToolStripItem In tsButtons.Items
            tsItem.Enabled = False
        Next
    End Sub

    ''' <summary>Where a dialog opened from the list goes: a little below and to the right of the list.</summary>
    Private Function GetChildFormLocation(ByVal frm As Form) As Point
        Return New Point(frm.Left + 30, frm.Top + 30)
    End Function

    ''' <summary>Adds a rule row with a new key, selects it and opens it in the editor; a row left without a rule
    ''' name goes again.</summary>
    Private Sub JnButtonNew_Click(ByVal sender As Object, ByVal e As EventArgs)
        Dim drvNew As DataRowView = jnDataView.AddNew()
        Dim strKey As String = Guid.NewGuid().ToString()
        drvNew(StringResources.GetString(111163)) = strKey
        drvNew.EndEdit()
        jnResetGridToCurrentRecord(strKey)
        JnButtonEdit_Click(sender, e)
        If Trim(CStr(drvNew.Row(colMail_Rule_Name.DataPropertyName))) = "" Then
            drvNew.Row.Delete()
            XMLEventsMailRulesDataTable.AcceptChanges()
        End If
    End Sub

End Class
