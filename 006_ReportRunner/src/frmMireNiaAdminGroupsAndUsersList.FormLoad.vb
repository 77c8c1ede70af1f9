' Loads the groups-and-users list when the form opens. The load handler sets up the Active
' Directory checkbox, sizes the sort controls, clears the security checkboxes, applies the
' maximize setting and aliases, and then runs the grid layout routine. That routine fills a data
' table either from the configured users XML file or from the Enterprise Viewer database through a
' temp file. It wraps the table in one data view that both grids share, collects distinct group
' and folder values, and shows the first user. If the database step fails, the form closes before
' any grid is bound.
Imports DevComponents.DotNetBar
Imports System.Management
Imports System.IO
Imports System.Data.SqlClient
Imports System.Text.RegularExpressions
Imports System.DirectoryServices
Imports System.ServiceProcess
Imports Microsoft.Win32
Imports System.Security.Permissions
Imports System.Security.AccessControl
Imports System.Security
Imports System.Xml
Imports System.Xml.XPath
Imports Report_Runner.jfrmListUtilities

Partial Public Class frmMireNiaAdminGroupsAndUsersList
    Inherits DevComponents.DotNetBar.Office2007Form

#Region " Private Variables "
#End Region

    Private Sub frmMireNiaAdminGroupsAndUsers_Load(ByVal sender As System.Object, ByVal e As System.EventArgs)

        ' The checkbox is only changed when Active Directory is in use. Inside this branch the
        ' first flag is already true, so visibility depends only on whether the enterprise viewer
        ' security setting is enabled.
        If g().gbViewerEnterpriseUsesActiveDirectory Then
            Me.CheckBoxChangeActiveDirectoryUser.Text = "Allow Active Directory users to login to Report Runner Enterprise &Viewer (their Windows passwords will be required to login)"
            Me.CheckBoxChangeActiveDirectoryUser.Visible = (g().gbViewerEnterpriseUsesActiveDirectory And g().gbSecurityEnableEnterpriseViewer)
        End If


        jfrmListUtilities.SetButtonSizeFromLogic(Me.ColumnSortButton)
        jfrmListUtilities.SetTextBoxSizeFromLogic(Me.TextBoxSort)

        'UnCheck Security CheckBoxes
        Me.CheckBoxUncheckAll()

        Me.Maximized = g.gbMaximizeSecurityScreen
        Me.SetupAdditionalAliases()

        'Call jnLoadGridLayout_1
        jnLoadGridLayout_1()
    End Sub

#Region " Form Level Functions "
    Private Sub jnLoadGridLayout_1()


        ' This empty table is replaced in both branches below once loading succeeds; on a database
        ' error it is never bound because the form closes.
        Me.XMLGroupsAndUsersDataTable = GetNewDataTable()
        ' Unless the users file name ends in XML (any case), rows come from the database through a
        ' temp file instead of from a file.
        If Strings.Right(UCase(g().gViewerEnterpriseUsersFile), 3) <> "XML" Then
            cpIO.Utils.WriteToLogSpace("Loading Groups and Users from the Enterprise Viewer Database...")
            Dim bEntError As Boolean = False
            ' GetTempFileName creates an empty file and returns its path. The table XML is written
            ' to that file and then imported, just as the file branch imports the configured file.
            Dim sTempFile As String = Path.GetTempFileName()
            Dim oEVToSQL As jnClassReportRunnerEVToSQL = New jnClassReportRunnerEVToSQL()
            oEVToSQL._ConnectionString = g().gEnterpriseViewerConnectionString
            oEVToSQL._DatabaseOwner = g().gEnterpriseViewerSchema
            oEVToSQL.Connect()
            ' Both the connected flag and a zero return code are required; either one failing
            ' counts as a connection error.
            If oEVToSQL._IsConnected And oEVToSQL._LastReturnCode = 0 Then
                cpIO.Utils.WriteToLogSpace("Connected to the Enterprise Viewer Database...")
                ' The XML is written to the temp file before the return code is checked, so the
                ' file exists even when the load failed.
                cpIO.WriteStringToFile(sTempFile, oEVToSQL.GetTableXML("GroupsAndUsers"), False)
                If oEVToSQL._LastReturnCode = 0 Then
                    cpIO.Utils.WriteToLogSpace("Groups and Users Loaded Successfully...")
                Else
                    cpIO.Utils.WriteToLogSpace("Groups and Users Load Failed... " & oEVToSQL._LastErrorMessage)
                    MsgBox("Error Loading Groups and Users: " & oEVToSQL._LastErrorMessage)
                    bEntError = True
                End If
                oEVToSQL.Disconnect()
            Else
                cpIO.Utils.WriteToLogSpace("Could Not Connect to the Enterprise Viewer Database: " & oEVToSQL._LastErrorMessage)
                MsgBox("Could Not Connect to the Enterprise Viewer Database: " & oEVToSQL._LastErrorMessage)
                bEntError = True
            End If
            oEVToSQL = Nothing
            ' bIsSQLViewer is only set here; the XML-file branch leaves it as it was.
            If Not bEntError Then
                Me.bIsSQLViewer = True
                Me.XMLGroupsAndUsersDataFile = sTempFile
                Me.XMLGroupsAndUsersDataTable = cpIO.ImportXMLFileData(Me.XMLGroupsAndUsersDataFile, False, False)
            Else
                ' Return after Close keeps the rest of the routine from binding grids or reading
                ' rows that were never loaded.
                Me.Close()
                Return
            End If
        Else
            Me.XMLGroupsAndUsersDataFile = g.gViewerEnterpriseUsersFile
            Me.XMLGroupsAndUsersDataTable = cpIO.ImportXMLFileData(Me.XMLGroupsAndUsersDataFile, False, False)
        End If

        Me.jnDataView = GetNewDataView(Me.XMLGroupsAndUsersDataTable)
        SetDataGridViewCombo(Me.jnDataView, "UserId")
        SetDataGridViewCombo(Me.jnDataView, "GroupsSelected")


        ' One entry per view row is added for the group and for the folders, so repeats are
        ' expected until the duplicate clearing below.
        For c As Integer = 0 To Me.jnDataView.Count - 1
            'Get Group Information Into The ArrayLists
            Me.aArrayListGroups.Add(CStr(Me.jnDataView.Item(c).Item("GroupsSelected")))
            Me.aArrayListReportTags.Add(CStr(Me.jnDataView.Item(c).Item("SelectedFolders")))
        Next

        Me.aArrayListGroups = jnClearDuplicateString(Me.aArrayListGroups, False)
        Me.aArrayListReportTags = jnClearDuplicateString(Me.aArrayListReportTags, False)

        Me.GridListFoldersScGrPath.DataSource = Me.jnDataView
        ' Selected Folders is renamed, and it, SubGroup and SqlViewer sort automatically. UserId
        ' keeps the grid's defaults. Every other column is hidden and made not sortable.
        For i As Integer = 0 To Me.GridListFoldersScGrPath.Columns.Count - 1
            Dim columnName As String = Me.GridListFoldersScGrPath.Columns(i).Name
            If columnName = "SelectedFolders" Then
                Me.GridListFoldersScGrPath.Columns(i).HeaderText = "Selected Folders"
                Me.GridListFoldersScGrPath.Columns(i).SortMode = DataGridViewColumnSortMode.Automatic
            ElseIf columnName = "SubGroup" Then
                Me.GridListFoldersScGrPath.Columns(i).SortMode = DataGridViewColumnSortMode.Automatic
            ElseIf columnName = "SqlViewer" Then
                Me.GridListFoldersScGrPath.Columns(i).SortMode = DataGridViewColumnSortMode.Automatic
            ElseIf columnName <> "UserId" Then
                Me.GridListFoldersScGrPath.Columns(i).Visible = False
                Me.GridListFoldersScGrPath.Columns(i).SortMode = DataGridViewColumnSortMode.NotSortable
            End If
        Next
        Me.GridListFoldersScGrPath.SelectionMode = DataGridViewSelectionMode.FullRowSelect
        Me.GridListFoldersScGrPath.MultiSelect = False

        'Sets Combobox Defaults, from jfrmListUtilities
        SetDefaultDropDownComboValue(Me)
        ' Both grids are bound to the same DataView, so a sort or filter on the view shows in
        ' both.
        Me.DataGridView1.DataSource = Me.jnDataView

        SetDefaultSelectColumns(Me)

        Me.GridListFoldersScGrPath.Rows(0).Selected = True
        Me.DataGridView1.FirstDisplayedScrollingRowIndex = 0
        ' The scroll index was just set to 0, so this reads the UserId of the first row in the
        ' view's current order, the same row selected in the first grid.
        Dim sSelectedUserId As String = CStr(Me.jnDataView.Item(Me.DataGridView1.FirstDisplayedScrollingRowIndex).Item("UserId"))
        Me.ShowSelectedUser(sSelectedUserId)


        'This code will show the row count in the footer
        Try
            ' The count comes from the view, so it reflects any row filter on it rather than the
            ' table's full size.
            Me.LabelReportTotalRowCount.Text = "Total Rows: " & Me.jnDataView.Count.ToString()
        Catch ex As Exception
            Me.LabelReportTotalRowCount.Text = ""
        End Try


    End Sub

#End Region

End Class
