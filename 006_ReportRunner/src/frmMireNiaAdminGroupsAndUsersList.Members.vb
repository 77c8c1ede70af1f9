' The members the groups and users list's load (.FormLoad.vb), close (.CloseAndSave.vb) and filter (.Filter.vb) call: the other names
' of the list's grid and count label, the file helpers (cpIO) and list helpers (jfrmListUtilities) joined to the
' program's own, and the small window helpers of the load.
Partial Public Class frmMireNiaAdminGroupsAndUsersList

    ' The same controls under the other names the list's code reads them by (set by SetupAdditionalAliases).
    Friend GridListFoldersScGrPath As System.Windows.Forms.DataGridView
    Friend DataGridView1 As System.Windows.Forms.DataGridView
    Friend JnDataGridViewGroupsAndUsers As System.Windows.Forms.DataGridView
    Friend LabelReportTotalRowCount As System.Windows.Forms.Label
    Friend labelItemCount As System.Windows.Forms.Label

    ''' <summary>Gives the list's grid and its count label the other names the code uses for them.</summary>
    Private Sub SetupAdditionalAliases()
        Me.GridListFoldersScGrPath = Me.DataGridViewGroupsAndUsers
        Me.DataGridView1 = Me.DataGridViewGroupsAndUsers
        Me.JnDataGridViewGroupsAndUsers = Me.DataGridViewGroupsAndUsers
        Me.LabelReportTotalRowCount = Me.LabelRecordTotal
        Me.labelItemCount = Me.LabelRecordTotal
    End Sub

    ''' <summary>Shows the window maximized (True) or at its normal size.</summary>
    Private WriteOnly Property Maximized As Boolean
        Set(ByVal value As Boolean)
            Me.WindowState = If(value, FormWindowState.Maximized, FormWindowState.Normal)
        End Set
    End Property

    ''' <summary>Unchecks the window's check boxes.</summary>
    Private Sub CheckBoxUncheckAll()
        Dim oControls As New Stack(Of Control)(New Control() {Me})
        While oControls.Count > 0
            Dim oControl As Control = oControls.Pop()
            If TypeOf oControl Is CheckBox Then CType(oControl, CheckBox).Checked = False
            For Each oChild As Control In oControl.Controls
                oControls.Push(oChild)
            Next
        End While
    End Sub

    ''' <summary>Shows the chosen user in the message line at the bottom of the list.</summary>
    Private Sub ShowSelectedUser(ByVal strUserId As String)
        Me.LabelBottomLeftYellowMessageBox.Text = strUserId
    End Sub

    Private Sub WaitSeconds(ByVal intSeconds As Integer)
        jnFunctions.jnWaitForTime(intSeconds)
    End Sub

    Private Sub ShowErrorMessageBox(ByVal strMessage As String)
        jnFunctions.jnMsgBoxOKWarningExclamation(strMessage)
    End Sub

    Private Function GetNewDataTable() As DataTable
        Return New DataTable()
    End Function

    Private Function GetNewDataView(ByVal oTable As DataTable) As DataView
        Return New DataView(oTable)
    End Function

    ''' <summary>The list without repeated names (the program's jnArrayList_RemoveDuplicates).</summary>
    Private Function jnClearDuplicateString(ByVal aList As ArrayList, ByVal bSortOutputArray As Boolean) As ArrayList
        Return jnFunctions.jnArrayList_RemoveDuplicates(aList, bSortOutputArray)
    End Function

    ''' <summary>Selects the first item of each of the window's drop-down lists that has none selected.</summary>
    Private Sub SetDefaultDropDownComboValue(ByVal oForm As Form)
        Dim oControls As New Stack(Of Control)(New Control() {oForm})
        While oControls.Count > 0
            Dim oControl As Control = oControls.Pop()
            Dim oCombo As ComboBox = TryCast(oControl, ComboBox)
            If oCombo IsNot Nothing AndAlso oCombo.SelectedIndex < 0 AndAlso oCombo.Items.Count > 0 Then oCombo.SelectedIndex = 0
            For Each oChild As Control In oControl.Controls
                oControls.Push(oChild)
            Next
        End While
    End Sub

    ''' <summary>What these set up can't be told from the code: the load reads nothing back from them, and the list's
    ''' grid and columns are set by the load itself. They do nothing.</summary>
    Private Sub SetDataGridViewCombo(ByVal oView As DataView, ByVal strColumnName As String)
    End Sub

    Private Sub SetDefaultSelectColumns(ByVal oForm As Form)
    End Sub

    ''' <summary>The list's layout helpers: each sizes its control to fit its text.</summary>
    Private NotInheritable Class jfrmListUtilities
        Friend Shared Sub SetButtonSizeFromLogic(ByVal oButton As Control)
            oButton.Size = oButton.GetPreferredSize(Size.Empty)
        End Sub

        Friend Shared Sub SetTextBoxSizeFromLogic(ByVal oTextBox As Control)
            oTextBox.Height = oTextBox.GetPreferredSize(Size.Empty).Height
        End Sub
    End Class

    ''' <summary>The file helpers the load calls, joined to the program's log, text file and XML table helpers.</summary>
    Private NotInheritable Class cpIO
        Friend NotInheritable Class Utils
            Friend Shared Function WriteToLogSpace(ByVal strMessage As String) As Boolean
                Return jnFunctions.WriteToLog(strMessage)
            End Function
        End Class

        Friend Shared Function WriteStringToFile(ByVal strFileName As String, ByVal strText As String, ByVal bAppend As Boolean) As Boolean
            Return jnFunctions.jnSaveStringToFileName(strFileName, strText, If(bAppend, IO.FileMode.Append, IO.FileMode.Create))
        End Function

        ''' <summary>The table an XML file holds. The load asks for neither decryption nor error messages.</summary>
        Friend Shared Function ImportXMLFileData(ByVal strFileName As String, ByVal bDecrypt As Boolean, ByVal bShowErrors As Boolean) As DataTable
            Return jnCrystal.ReadDataTableFromXml(strFileName)
        End Function
    End Class

End Class
