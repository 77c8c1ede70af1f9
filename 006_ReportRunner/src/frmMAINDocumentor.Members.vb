' The members of the Documentor window that its code calls: the documented-reports list and the grid that shows it,
' the Cancel button of a documenting run, the window's settings names, the status, message and sound helpers, the
' sign-on and licence state, the help files and the small windows these open.
Imports System.Data.SqlClient
Imports System.IO
Imports DevComponents.DotNetBar

Partial Public Class frmMAINDocumentor

#Region "State"

    ' Copied by each report viewer window when it opens (frmCrystalViewer reads them through frmMain), as on the Viewer.
    Public bEnableClickAndCopyToClipboard As Boolean = False
    Public bEnableViewerRightClickAutoRefresh As Boolean = False
    Public bHideViewerToolBarOnMaximize As Boolean = False
    Public bHideViewerStatusBarOnMaximize As Boolean = False
    Public strShowAlerts As String = ""
    Public bSuppressParameterRefreshPrompt As Boolean = False

    ' Set only by a licensed logon (jnLogonRRDUnified); it enables the automatic e-mail.
    Private gLicenseCanViewDocumentor As Boolean = False
    ''' <summary>
    ''' Load sets this to True before anything reads it, so the knowledge-base item jnRRDSKB is
    ''' shown once Load has run.
    ''' </summary>
    Private gb_go_live As Boolean = False
    ''' <summary>
    ''' Load resets this to False on every load, and jnStartAutoEmailExecNow writes its start line
    ''' only when this and gLicenseCanViewDocumentor are both True.
    ''' </summary>
    Private gb_AutoEmailALLOnPersonalEvent As Boolean = False
    ''' <summary>
    ''' Load also resets this and the two simple-maintenance fields below, to False and to an empty
    ''' name, on each load.
    ''' </summary>
    Private gIsPortal As Boolean = False
    Private gb_Simple_Maint_Process As Boolean = False
    Private gs_Running_Simple_Maint_Process As String = ""
    Private blFormSignatureNeedsToBeVisible As Boolean = False
    Private second As Integer
    ''' <summary>
    ''' Filled by jnAddObjectToDisposeList and emptied by disposal only when the form closes.
    ''' ReadOnly keeps the list object fixed while its contents grow.
    ''' </summary>
    Private ReadOnly m_oDisposeList As New List(Of IDisposable)
    ''' <summary>
    ''' Set by jnAddMainFormToDisposeList, which Load calls with "frmMAIN". It records only the
    ''' name.
    ''' </summary>
    Private m_strMainFormName As String = ""

    ' The VB settings (registry) names the window reads and writes.
    Private Const SCRIPT_KEY_NAME As String = "ReportRunnerDocumentor"
    Private Const SCREEN_DEBUG_COMPONENT As String = "DebugComponent"
    ''' <summary>
    ''' Six names, indices 0 to 5. Load reads index 5, "Trace", from the DebugComponent section with
    ''' a default of 0, so a missing value converts to False. An index outside 0 to 5 throws
    ''' IndexOutOfRangeException.
    ''' </summary>
    Private ReadOnly SCREEN_DEBUG_COMPONENT_KEYS As String() = {"Grid", "Ribbon", "Filter", "SignOn", "StatusBar", "Trace"}
    ''' <summary>
    ''' Load reads section LabelStatus, key InitialStartup, through CBool with a default of 0. A
    ''' missing value gives False and no logging start. A stored true value makes Load call
    ''' jnStartLogging before the logon step.
    ''' </summary>
    Private Const SCREEN_LabelStatus As String = "LabelStatus"
    Private Const APP_RUN_MODE As String = "InitialStartup"
    ''' <summary>
    ''' This is the same text as SCRIPT_KEY_NAME. jnGetRegistrySetting therefore reads the same
    ''' application key, always in its "Settings" section.
    ''' </summary>
    Private Const APP_NAME As String = "ReportRunnerDocumentor"
    ''' <summary>
    ''' Load reads this key with Chr(126) as its default. It also replaces an empty stored value
    ''' with Chr(126), so strFlagCharacters is never left empty.
    ''' </summary>
    Private Const DOCUMENTOR_FLAG_CHAR As String = "FlagCharacters"

    ' The help files, in the program's folder (or in the shared folder when the documentation is on the server).
    Private Const gc_strPathToAPDFViewer As String = "ReportRunnerDocumentor.pdf"
    Private Const gc_strPathToMyReportWotRunTrouble As String = "MyReportWontRun.pdf"
    Private Const gc_strPathToODBCInstaller As String = "ODBCInstaller.pdf"
    Private Const gc_strPathToAllKBs As String = "KnowledgeBase.htm"
    Private Const gc_strPathToHelpDesk As String = "HelpDesk.htm"
    Private Const gc_strPathToTwitterFeed As String = "Updates.htm"
    Private Const gc_strPathToDownloads As String = "Downloads.htm"

    ' The documented reports as SQL Server holds them (the SQL form of the list, jnLoadDocumentorSQL).
    Private Const gc_strDefaultSQLExecuteReport As String = "SELECT *"
    Private Const gc_strFromClause As String = " FROM rrDocumentor"
    Private Const gc_lngNull As Long = 0
    Private Const DeleteFileOrSubdirectoryField As String = "DirectoryName"
    Private Const SQLAND As String = "AND"
    Private Const DoService As Boolean = False
    Private Const GBL_DATABASE_TYPE As String = "SQLServer"
    Private ReadOnly NL As String = vbCrLf
    ''' <summary>
    ''' ReadOnly rather than Const, because a ToString call is not a constant expression. On Windows
    ''' it holds a backslash.
    ''' </summary>
    Private ReadOnly Pathsep As String = Path.DirectorySeparatorChar.ToString()
    Private Const DP_REPORTS_DIRECTORY As String = "ReportsDirectory"

    Private NotInheritable Class jnDataGridViewHeaderedDocumentor
        ''' <summary>
        ''' The same column that jnAutoRunReportsFromCommandLine reads to find each report's folder.
        ''' </summary>
        Friend Const AbsOutFileName As String = "rmReportFileNameLong"
    End Class

    Private NotInheritable Class SXclsDP_Code_Formatting
        Friend Shared ReadOnly Property gc_ReportsLocation As String
            Get
                ' Evaluated on every access, so it follows the current user's Documents folder
                ' rather than a value cached at start.
                Return My.Computer.FileSystem.SpecialDirectories.MyDocuments
            End Get
        End Property
    End Class

    Private NotInheritable Class jnm
        Friend Const LicensingManager_UniqueLicensingKey As String = "ReportRunnerLicensingManager"
    End Class

    Private ReadOnly Property gMainForm As Form
        Get
            ' This can differ from this window, or be Nothing. jnCenterFormOnParentFormEx checks
            ' both cases before it uses it as a parent.
            Return My.Application.ApplicationContext.MainForm
        End Get
    End Property

    Private ReadOnly Property gbDebugSupportOn As Boolean
        Get
            ' Read live on each access. After jnStartLogging sets the flag, this returns True, and
            ' Load's final log line carries that value.
            Return ReportRunner.bDebugLogOn
        End Get
    End Property

    Private ReadOnly Property AppLogFileName As String
        Get
            Return ReportRunner.strProductLogFileName
        End Get
    End Property

    Private ReadOnly Property ApplicationConnectionString As String
        Get
            ' Decrypted again on every read through GetConnectionString. No decrypted copy is kept
            ' in a field.
            Return GetConnectionString()
        End Get
    End Property

    Private ReadOnly Property THIS_PROGRAM_TITLE_VB As String
        Get
            Return My.Application.Info.Title
        End Get
    End Property

    ' The sound a finished documenting run goes on with: the "next" sound (SOUND_PLAY_START's), on which the window
    ' refreshes the list and enables its buttons again.
    Private ReadOnly Property SOUND_COMPLETE_MESSAGE_SPEAK As String
        Get
            Return jnMedia.Sound_Batch_Next_Yes
        End Get
    End Property

#End Region

#Region "Documented-reports list and grid"

    ''' <summary>
    ''' Shows the documented-reports list in the grid: the whole list, or the reports alone when subreports are hidden,
    ''' sorted by the column chosen in the column list.
    ''' </summary>
    Friend Sub ButtonItemRefresh_Click(sender As Object, e As EventArgs)
        ' The list is read again first, so the grid, the column list and the total all reflect the
        ' new table rather than the previous one.
        RefreshDocumentorList()
        ' Binding a DataTable shows its DefaultView, so the subreport filter and the sort set in
        ' RefreshDocumentorList apply in the grid.
        jnDataGridView.DataSource = oCurrentDataTable
        ' On the first refresh the column list is empty, so RefreshDocumentorList could not sort.
        ' This fills the list, and later refreshes can then sort by the chosen column.
        gf_PopulateOpenRecentDocumentorSearchesDropDown(Me)
        ' RowCount counts the rows left after the filter. For example, 40 rows of which 12 are
        ' subreports, with Hide Subreports checked, shows "28 documented".
        LabelRecordTotal.Text = jnDataGridView.RowCount.ToString() & " documented"
    End Sub

    ''' <summary>Reads the documented-reports list into the window's table.</summary>
    Friend Sub RefreshDocumentorList()
        ' Each read returns a new table, so the filter and sort of the old view are lost. The next
        ' two lines set them again from the controls.
        oCurrentDataTable = jnClassReportRunnerDocumentor.jnReadDocumentorOutput()
        ' The filter compares the column as text. Rows whose rmIsASubReport is anything other than
        ' '0' are hidden from the view but stay in the table.
        If CheckBoxHideSubReports.Checked Then oCurrentDataTable.DefaultView.RowFilter = "rmIsASubReport = '0'"
        ' The Contains check matters because setting Sort to a column the new table lacks throws.
        ' The SelectedIndex check skips sorting while nothing is chosen.
        If ComboBoxExFieldNames.SelectedIndex >= 0 AndAlso oCurrentDataTable.Columns.Contains(ComboBoxExFieldNames.Text) Then
            oCurrentDataTable.DefaultView.Sort = ComboBoxExFieldNames.Text
        End If
    End Sub

    ''' <summary>The list as the window read it.</summary>
    Private Function jnGetCurrentDataTable() As DataTable
        ' Reads afresh and returns a new table. No filter or sort is applied, and
        ' oCurrentDataTable is left untouched.
        Return jnClassReportRunnerDocumentor.jnReadDocumentorOutput()
    End Function

    ''' <summary>
    ''' Clearing both view properties shows every row in stored order again. With no table yet read,
    ''' it does nothing.
    ''' </summary>
    Private Sub ResetJNDataGridViewXMainGrid(Optional ByVal oGrid As DataGridView = Nothing)
        If oCurrentDataTable IsNot Nothing Then
            oCurrentDataTable.DefaultView.RowFilter = ""
            oCurrentDataTable.DefaultView.Sort = ""
        End If
    End Sub

    Private Sub jnProcessMAINDocumentorSearchAllVersions(ByVal oForm As frmMAINDocumentor)
        oForm.ButtonItemRefresh_Click(oForm, EventArgs.Empty)
    End Sub

    Private Sub RestartDocumentorSearches(ByVal oForm As frmMAINDocumentor)
        oForm.ButtonItemRefresh_Click(oForm, EventArgs.Empty)
    End Sub

    ''' <summary>The column list of the filter holds the grid's columns.</summary>
    Private Sub gf_PopulateOpenRecentDocumentorSearchesDropDown(ByVal oForm As frmMAINDocumentor)
        ' Fills the list once. Later calls return as soon as it has items, and nothing is added
        ' when no table has been read yet.
        If oForm.ComboBoxExFieldNames.Items.Count > 0 OrElse oCurrentDataTable Is Nothing Then Return
        For Each oColumn As DataColumn In oCurrentDataTable.Columns
            oForm.ComboBoxExFieldNames.Items.Add(oColumn.ColumnName)
        Next
    End Sub

    ''' <summary>The list of all documented items (the quick export reads it) holds the rows of the list.</summary>
    Private Sub BindDocAllDataGrid(ByVal oForm As frmMAINDocumentor, ByVal sender As Object, ByVal e As EventArgs)
        ' Both the items and the columns are cleared first, so a second call rebuilds the list
        ' instead of appending to it.
        oForm.ListViewDocAll.Items.Clear()
        oForm.ListViewDocAll.Columns.Clear()
        If oCurrentDataTable Is Nothing Then Return
        For Each oColumn As DataColumn In oCurrentDataTable.Columns
            oForm.ListViewDocAll.Columns.Add(oColumn.ColumnName)
        Next
        ' Walks the DefaultView, so the subreport filter and the sort in force carry over into
        ' this list.
        For Each oRow As DataRowView In oCurrentDataTable.DefaultView
            ' The first column becomes the item text and the others become subitems. With three
            ' columns, column 0 is the text and columns 1 and 2 follow as subitems.
            Dim oItem As New ListViewItem(Convert.ToString(oRow(0)))
            For i As Integer = 1 To oCurrentDataTable.Columns.Count - 1
                oItem.SubItems.Add(Convert.ToString(oRow(i)))
            Next
            oForm.ListViewDocAll.Items.Add(oItem)
        Next
    End Sub

    ''' <summary>The column the filter searches, as the filter expression names it.</summary>
    Private Function CreateColumnNamesForFilter(ByVal strText As String) As String
        ' The brackets let a filter expression name a column that contains spaces. For example, "
        ' Report Name " becomes "[Report Name]" after Trim.
        Return "[" & Trim(strText) & "]"
    End Function

    Private Function jnRRDCellClick(ByVal oGrid As DataGridView) As Boolean
        ' True only while the grid has a current row. An empty grid gives False.
        Return oGrid.CurrentRow IsNot Nothing
    End Function

    Private Sub frmMAINDocumentor_RowEnter(ByVal sender As Object, ByVal e As EventArgs, ByVal strFrom As String)
        ' Shows the first cell of the row just entered in the status bar. Without a current row,
        ' the status text is left as it was.
        If jnDataGridView.CurrentRow IsNot Nothing Then lblBarStatus.Text = Convert.ToString(jnDataGridView.CurrentRow.Cells(0).Value)
    End Sub

    Private Sub jnSortArray(ByVal oGrid As DataGridView, ByVal oColumn As DataGridViewColumn, ByVal oComparer As IComparer, ByVal eDirection As System.ComponentModel.ListSortDirection)
        oGrid.Sort(oColumn, eDirection)
    End Sub

    Private NotInheritable Class JNSortArrayUsingNewComparer
        Friend Shared Function JNDataGridViewSortComparer() As IComparer
            ' Compares by the current culture and ignores case, so "report" and "REPORT" compare
            ' equal.
            Return StringComparer.CurrentCultureIgnoreCase
        End Function
    End Class

    Private Function jnGridRowCount(ByVal oTable As DataTable) As Integer
        ' A table not yet read counts as 0. This counts table rows, not view rows, so rows hidden
        ' by the subreport filter still count.
        Return If(oTable Is Nothing, 0, oTable.Rows.Count)
    End Function

    Private Sub jnDisableGridObjects(ByVal oForm As frmMAINDocumentor)
        ' jnDisableInterface calls this. Only the grid is disabled, not the other controls of the
        ' form.
        oForm.jnDataGridView.Enabled = False
    End Sub

    Private Function gf_GetReportRunnerDocumentor() As jnClassReportRunnerDocumentor
        ' Returns a new instance on every call and keeps no reference to it. Disposing it, for
        ' example through CLASS_DESTROY, is left to the caller.
        Return New jnClassReportRunnerDocumentor()
    End Function

    Private Function IsGood(ByVal oDocumentor As jnClassReportRunnerDocumentor) As Boolean
        ' AndAlso stops at Nothing, so IsValid is called only on a real instance.
        Return oDocumentor IsNot Nothing AndAlso oDocumentor.IsValid()
    End Function

    ''' <summary>Documents again, unattended, every folder of the documented-reports list.</summary>
    Private Sub jnAutoRunReportsFromCommandLine(ByVal oForm As frmMAINDocumentor, ByVal strTask As String)
        ' A SortedSet drops duplicates, so a folder holding several reports is documented only
        ' once, and the folders are visited in sorted order.
        Dim oFolders As New SortedSet(Of String)
        For Each oRow As DataRow In jnClassReportRunnerDocumentor.jnReadDocumentorOutput().Rows
            ' Subreport rows are skipped. For example, rows C:\R\a.rpt, C:\R\b.rpt and C:\S\c.rpt,
            ' all with flag "0", give the two folders C:\R and C:\S.
            If CStr(oRow("rmIsASubReport")) = "0" Then oFolders.Add(Path.GetDirectoryName(CStr(oRow("rmReportFileNameLong"))))
        Next
        For Each strFolder As String In oFolders
            ' Each folder gets its own documentor, which saves its output and is disposed before
            ' the next folder starts.
            Dim oDocumentor As New jnClassReportRunnerDocumentor()
            oDocumentor.LoopDirectoryAndDocumentReports(strFolder, True)
            oDocumentor.SaveDocumentation()
            oDocumentor.Dispose()
        Next
    End Sub

    ' The Cancel button of a documenting run: the run checks the flag between folders and between reports.
    Private Sub ButtonCancel_Click(sender As Object, e As EventArgs)
        ' The button stops nothing directly. It only sets the shared flag on ReportRunner, and
        ' CancelApplication then hides the progress display.
        ReportRunner.bCancelButtonPressed = True
    End Sub

    ''' <summary>Ends the documenting run's progress display after a cancel.</summary>
    Friend Sub CancelApplication()
        ButtonCancel.Visible = False
        jnProgressBarX1.Visible = False
        lblBarStatus.Text = "Cancelled"
    End Sub

    ''' <summary>The documented reports in SQL Server (the SQL form of the list).</summary>
    Private NotInheritable Class dataclass
        ''' <summary>
        ''' Shared across all calls. jnGetDataTable resets it to 0 at the start of each call, so
        ''' jnErrorRunningReport reports only the latest call: 0 on success, 1 on failure.
        ''' </summary>
        Private Shared m_intErrors As Integer = 0

        Friend Shared Function jnErrorRunningReport() As Integer
            Return m_intErrors
        End Function

        Friend Shared Function jnGetDataTable(ByVal strSQLBatch As String, ByVal strTableName As String, ByVal strSelect As String) As DataTable
            Dim oTable As New DataTable(strTableName)
            m_intErrors = 0
            Try
                ' The connection string is decrypted from the settings on each call. Fill opens
                ' and closes the connection itself.
                Using oConnection As New SqlConnection(My.Application.DecryptSettingsSimple(My.Settings.jnREPORTRUNNERCONNECTIONSTRING))
                    Using oAdapter As New SqlDataAdapter(strSelect, oConnection)
                        oAdapter.Fill(oTable)
                    End Using
                End Using
            Catch ex As Exception
                m_intErrors += 1
                ReportRunner.jnJNRRLogFileUpdate(ex.Message)
            End Try
            Return oTable
        End Function
    End Class

    Private NotInheritable Class prirarel
        Friend Shared Function GridHasRows(ByVal oGrid As DataGridView) As Boolean
            Return oGrid.RowCount > 0
        End Function

        Friend Shared Function StripTrailingSlash(ByVal strPath As String) As String
            ' A Nothing path becomes "". All trailing slashes of either kind are removed, so
            ' "C:\R\/" becomes "C:\R".
            Return If(strPath, "").TrimEnd("\"c, "/"c)
        End Function

        ''' <summary>The rows of a query on the named database of the connection's server.</summary>
        Friend Shared Function GetDataTable(ByVal strConnectionString As String, ByVal strDatabase As String, ByVal strSQL As String) As DataTable
            Dim oTable As New DataTable()
            Using oConnection As New SqlConnection(strConnectionString)
                ' The explicit Open is needed because ChangeDatabase works only on an open
                ' connection. The query then runs against strDatabase.
                oConnection.Open()
                oConnection.ChangeDatabase(strDatabase)
                ' There is no Try here, unlike dataclass.jnGetDataTable, so SQL errors reach the
                ' caller. Using still closes the connection when they do.
                Using oAdapter As New SqlDataAdapter(strSQL, oConnection)
                    oAdapter.Fill(oTable)
                End Using
            End Using
            Return oTable
        End Function

        Friend Shared Sub Dispose(ByVal oDocumentor As jnClassReportRunnerDocumentor)
            oDocumentor.Dispose()
        End Sub
    End Class

    ''' <summary>The Documentor's SQL Server connection string (stored encoded in the settings).</summary>
    Private Function GetConnectionString() As String
        ' If turns a Nothing setting into "" before decryption.
        ' jnSQLConnectionStringNetworkEnvCheck logs when the result is empty.
        Return My.Application.DecryptSettingsSimple(If(My.Settings.jnREPORTRUNNERCONNECTIONSTRING, ""))
    End Function

#End Region

#Region "Logon, licence and window state"

    Private Sub jnStartLogging(ByVal oForm As frmMAINDocumentor)
        ' Setting the shared flag makes gbDebugSupportOn True for the rest of the run. Load calls
        ' this only when the InitialStartup setting is true.
        ReportRunner.bDebugLogOn = True
        ReportRunner.jnJNRRLogFileUpdate("Documentor logging started")
    End Sub

    ''' <summary>A user may use the Documentor when the licence is authenticated and names the user (or names none).</summary>
    Private Function jnIsAuthenticated(ByVal strUser As String) As Boolean
        ' When the licence is not authenticated, this returns False without looking at the user
        ' list.
        If Not gbAuthenticated Then Return False
        ' An empty user list admits any user. Otherwise InStr compares as text and ignores case.
        ' For example, user "bob" in list "ANNA;BOB" is found at position 6, which is above 0, so
        ' access is allowed.
        Return Trim(My.Application.gLicenseUsers) = "" OrElse InStr(My.Application.gLicenseUsers, strUser, CompareMethod.Text) > 0
    End Function

    ''' <summary>The licensed logon: the documentor's licensed features (the automatic e-mail) are on.</summary>
    Private Sub jnLogonRRDUnified(ByVal oForm As frmMAINDocumentor)
        ' Load and ButtonLogon_Click both reach this. The flag it sets lets Load and
        ' jnLoadUserPermissions enable the automatic e-mail item, and lets jnStartAutoEmailExecNow
        ' run.
        gLicenseCanViewDocumentor = True
        oForm.LabelItemUserIDLoggedIn.Text = Environment.UserName
        oForm.LabelItemEdition.Text = gProductName
    End Sub

    ''' <summary>Without a licence the licensed features stay off and the status bar says so.</summary>
    Private Sub jnSetDocumentorLicenseNotValid(ByVal oForm As frmMAINDocumentor)
        ' Load calls this when gbAuthenticated is False, so the automatic e-mail item stays
        ' disabled.
        gLicenseCanViewDocumentor = False
        oForm.LabelItemEdition.Text = "Documentor licence not valid"
    End Sub

    Private Sub jnSetMainFormCustomer(ByVal oForm As frmMAINDocumentor)
        oForm.LabelItemCustomerName.Text = gCustomerName
    End Sub

    Private Sub jnSubProgramLogon(ByVal oForm As frmMAINDocumentor)
        ' ButtonLogon_Click reaches this after a refused user, with the user name box already
        ' emptied. Focus goes back to that box for a new try.
        oForm.lblBarStatus.Text = "Sign on"
        oForm.TextBoxPickListUserName.Focus()
    End Sub

    Private Sub jnLogOnRRD(ByVal strMessage As String, ByVal bFlag As Boolean, Optional ByVal dtSince As Date = Nothing)
        ' The flag's text follows the message after a space. For example, "Document Load Complete"
        ' with True logs "Document Load Complete True". Load's first call, with an empty message,
        ' logs a leading space before the flag.
        ReportRunner.jnJNRRLogFileUpdate(strMessage & " " & bFlag.ToString())
    End Sub

    ''' <summary>The start is over: settings changed from now on are applied and saved.</summary>
    Private Sub jnApplicationLoadComplete()
        ' Load calls this only when the batch-and-report licence is present. Without it,
        ' gbInitialStartup keeps the value read at start.
        gbInitialStartup = False
    End Sub

    Private Sub jnLoadKnowledgeBase(ByVal oForm As frmMAINDocumentor)
        ' Only the file name is stored, not a full path. Opening it goes through jnSystemOpenFile,
        ' which adds the folder.
        oForm.jnRRDSKB.Tag = gc_strPathToAllKBs
    End Sub

    Private Sub jnStartAutoEmailExecNow(ByVal oForm As frmMAINDocumentor)
        ' Both flags must be True. Because Load resets the personal-event flag to False just
        ' before, nothing is logged on a plain load.
        If gb_AutoEmailALLOnPersonalEvent AndAlso gLicenseCanViewDocumentor Then Singletons.SelfReferenceHolder70.Log("Automatic e-mail started")
    End Sub

    Private Sub jnSQLConnectionStringNetworkEnvCheck()
        ' A missing connection string is logged only. Load carries on, and SQL reads fail later
        ' instead.
        If GetConnectionString() = "" Then ReportRunner.jnJNRRLogFileUpdate("The Documentor has no SQL Server connection string")
    End Sub

    Private Sub jnCenterFormOnParentFormEx(ByVal oForm As Form, ByVal oParent As Form, ByVal eState As FormWindowState)
        ' CenterParent is set only for a parent that exists and is a different form. The window
        ' state is applied in every case, and Load asks for Maximized.
        If oParent IsNot Nothing AndAlso oParent IsNot oForm Then oForm.StartPosition = FormStartPosition.CenterParent
        oForm.WindowState = eState
    End Sub

    Private Sub jnAddObjectToDisposeList(ByVal oObject As Object)
        ' Objects that are not IDisposable are ignored. Load registers ButtonStripDocumentation
        ' here.
        If TypeOf oObject Is IDisposable Then
            ' The FormClosed handler is attached on the first registration only, so one handler
            ' disposes every registered object, in the order they were added.
            If m_oDisposeList.Count = 0 Then AddHandler Me.FormClosed, Sub() m_oDisposeList.ForEach(Sub(o) o.Dispose())
            m_oDisposeList.Add(CType(oObject, IDisposable))
        End If
    End Sub

    Private Sub jnAddMainFormToDisposeList(ByVal strFormName As String)
        ' Only the name is recorded. Nothing is added to m_oDisposeList.
        m_strMainFormName = strFormName
    End Sub

    Private Sub jnMenuItemsEnabled(ByVal oItem As Object, ByVal bEnabled As Boolean)
        ' A BaseItem is set directly. A string is matched against item texts, and any other type
        ' is ignored.
        If TypeOf oItem Is BaseItem Then
            CType(oItem, BaseItem).Enabled = bEnabled
        ElseIf TypeOf oItem Is String Then
            ' Only the top-level items of RibbonBars placed directly on RibbonPanel1 are searched.
            ' Every item with a matching text gets the new state, as with Load's "Transfer DRs To
            ' PSR".
            For Each oBar As Control In RibbonPanel1.Controls
                If TypeOf oBar Is RibbonBar Then
                    For Each oButton As BaseItem In CType(oBar, RibbonBar).Items
                        If oButton.Text = CStr(oItem) Then oButton.Enabled = bEnabled
                    Next
                End If
            Next
        End If
    End Sub

    Private Sub jnTreeControlSetEnabled(ByVal oControl As Control, ByVal bEnabled As Boolean)
        oControl.Enabled = bEnabled
    End Sub

    Private Sub jnSetMainFormDisabledEnabled(ByVal oForm As frmMAINDocumentor, ByVal bEnabled As Boolean, ByVal strMessage As String)
        oForm.PanelBackground.Enabled = bEnabled
        ' An empty message leaves the status bar as it was. jnDisableInterface passes "" here.
        If strMessage <> "" Then oForm.lblBarStatus.Text = strMessage
    End Sub

    Private Sub jnRibbonControlEnabled(ByVal oForm As frmMAINDocumentor, ByVal bEnabled As Boolean)
        oForm.RibbonControl1.Enabled = bEnabled
    End Sub

    Private Sub jnButtonSetEnabled(ByVal oButton As Object, ByVal bEnabled As Boolean)
        ' Late-bound through Object, so any control or item with an Enabled property works. One
        ' without it fails at run time with MissingMemberException.
        oButton.Enabled = bEnabled
    End Sub

    Private Sub jnRibbonControlVisibleOff(ByVal oControl As Control)
        oControl.Visible = False
    End Sub

    Private Sub jnRibbonControlVisibleOn(ByVal oControl As Control)
        oControl.Visible = True
    End Sub

    Private Sub jnHideControl(ByVal oControl As Object, ByVal bHide As Boolean)
        ' The value is inverted: bHide True sets Visible to False.
        oControl.Visible = Not bHide
    End Sub

    Private Function jnTextBoxText(ByVal oTextBox As TextBox) As String
        Return oTextBox.Text
    End Function

    Private Sub jnTextBoxSetText(ByVal oTextBox As TextBox, ByVal strText As String)
        oTextBox.Text = strText
    End Sub

    Private Sub jnTextBoxFocus(ByVal oTextBox As TextBox)
        oTextBox.Focus()
    End Sub

    Private Function jnCleanInputText(ByVal strText As String) As String
        ' VB's Trim removes spaces only, so ButtonLogon_Click still treats a name made only of tab
        ' characters as entered.
        Return Trim(strText)
    End Function

    Private Function jnStringToBoolean(ByVal strValue As String) As Boolean
        Dim strTrimmed As String = LCase(Trim(strValue))
        ' Case and surrounding spaces are ignored. " Yes " becomes "yes" and gives True, while "0"
        ' and any other text give False. Load passes "0" as the default of its done flag, so a
        ' missing flag reads as not done.
        Return strTrimmed = "1" OrElse strTrimmed = "true" OrElse strTrimmed = "yes"
    End Function

    ''' <summary>A value of the running program: 1 user, 2 machine, 3 domain, 4 system version, 8 program version.</summary>
    Private Function jnGetSystemVar(ByVal intVariable As Integer) As String
        ' Numbers 5 to 7 and any other value return "". Load adds variable 8 to "Command_Line", so
        ' each program version has its own section and its done flags start unset.
        Select Case intVariable
            Case 1 : Return Environment.UserName
            Case 2 : Return Environment.MachineName
            Case 3 : Return Environment.UserDomainName
            Case 4 : Return Environment.OSVersion.VersionString
            Case 8 : Return My.Application.Info.Version.ToString()
            Case Else : Return ""
        End Select
    End Function

    Private Function jnGetRegistrySetting(ByVal strApplication As String, ByVal strKey As String, ByVal strDefault As String) As String
        ' Always the "Settings" section. Since APP_NAME equals SCRIPT_KEY_NAME, this is the same
        ' section gf_FindDocumentorDirectoryTrailing uses.
        Return GetSetting(strApplication, "Settings", strKey, strDefault)
    End Function

    Private Sub jnCloseForm(ByVal oForm As Form)
        oForm.Close()
    End Sub

    Private Sub jnLabelExit_Right_Click(ByVal oForm As Form)
        oForm.Close()
    End Sub

    Private Sub jnRefreshControls(ByVal oForm As Form)
        oForm.Refresh()
    End Sub

    Private Sub jnBlockCheck(ByVal oForm As Form)
        ' Processes the pending window messages on the UI thread, so repaints and clicks are
        ' handled during long work.
        Application.DoEvents()
    End Sub

    Private Sub jnWait(ByVal dblSeconds As Double)
        ' Converts seconds to milliseconds, so 1.5 becomes 1500. The calling thread sleeps that
        ' long, and a window on that thread does not repaint meanwhile.
        Threading.Thread.Sleep(CInt(dblSeconds * 1000))
    End Sub

    Private Sub WaitCursor(ByVal bWait As Boolean)
        Me.Cursor = If(bWait, Cursors.WaitCursor, Cursors.Default)
    End Sub

    Private Sub jnClearCurrentUser()
        LabelItemUserIDLoggedIn.Text = ""
    End Sub

    Private Sub jnLoadUserPermissions()
        ' Applies the same rule Load uses: the automatic e-mail item is enabled exactly when
        ' gLicenseCanViewDocumentor is True.
        jnMenuItemsEnabled(ButtonItemDocumentorAutoEmailExecNow, gLicenseCanViewDocumentor)
    End Sub

    Private Sub jnSetRibbonAccess(ByVal oUser As Object)
        RibbonControl1.Enabled = True
    End Sub

    Private Function jnGetControl(ByVal strName As String, ByVal oForm As Form) As Control
        ' Find with True searches nested controls by Name. The first match is returned, and with
        ' no match the grid is returned.
        Dim oFound As Control() = oForm.Controls.Find(strName, True)
        Return If(oFound.Length > 0, oFound(0), jnDataGridView)
    End Function

    Private Sub jnLoadDataGridView(ByVal oTable As DataTable, ByVal oGrid As DataGridView)
        oGrid.DataSource = oTable
    End Sub

    Private Sub jnLoadPanel(ByVal oForm As frmMAINDocumentor, ByVal oTable As DataTable, ByVal bErrors As Boolean)
        oForm.lblBarStatus.Text = "The documented reports could not be read from SQL Server"
    End Sub

    Private Function jnCombinePath(ByVal ParamArray strParts As String()) As String
        ' Concat adds no separators. ("C:\R", "a.rpt") gives "C:\Ra.rpt", so callers must pass
        ' Pathsep between the parts.
        Return String.Concat(strParts)
    End Function

#End Region

#Region "Messages, logs, sounds and files"

    Private Function jnDisplayMessage(ByVal strMessage As String) As Boolean
        lblBarStatus.Text = strMessage
        ' The status bar shows the message, and the log's result is passed back to the caller.
        Return ReportRunner.jnJNRRLogFileUpdate(strMessage)
    End Function

    Private Sub jnLogException(ByVal ex As Exception)
        ' ToString includes the exception type and stack trace, unlike the lines elsewhere that
        ' log only ex.Message.
        ReportRunner.jnJNRRLogFileUpdate(ex.ToString())
    End Sub

    Private Sub jnForm_MsgBox(ByVal strMessage As String)
        MessageBox.Show(Me, strMessage, Me.Text)
    End Sub

    Private Sub gf_MsgBox(ByVal strMessage As String)
        MessageBox.Show(Me, strMessage, Me.Text)
    End Sub

    Private Function gf_Logging(ByVal strMessage As String) As Boolean
        Return ReportRunner.jnJNRRLogFileUpdate(strMessage)
    End Function

    ''' <summary>The window's own message texts are looked up by their number, as a token made from it.</summary>
    Private Function GetTextForDisplay(ByVal strMessageID As String) As String
        ' The token is "s" followed by the number. For example, "12" becomes "s12", and
        ' jnRaiseApplicationMessage shows that token as the message text.
        Return "s" & strMessageID
    End Function

    Private Sub jnRaiseApplicationErrorMessage(ByVal strMessage As String)
        MessageBox.Show(Me, strMessage, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
    End Sub

    Private Sub jnRaiseApplicationMessage(ByVal strMessageID As String, ByVal bError As Boolean)
        MessageBox.Show(Me, GetTextForDisplay(strMessageID), Me.Text, MessageBoxButtons.OK, If(bError, MessageBoxIcon.Error, MessageBoxIcon.Information))
    End Sub

    Private Sub jnShowStatusMessageForm(ByVal oOwner As Form, ByVal oForm As Form, ByVal oArgs As Object, ByVal strTitle As String)
        ' The box shows the status bar text as it stands at that moment, owned by oOwner.
        MessageBox.Show(oOwner, lblBarStatus.Text, Me.Text)
    End Sub

    Private Sub jnPlaySound(ByVal strWave As String)
        jnMedia.jnPlayWAV(strWave)
    End Sub

    Private Sub gf_PlaySound(ByVal strWave As String)
        jnMedia.jnPlayWAV(strWave)
    End Sub

    Private Sub PlaySoundMaybe(ByVal strWave As String)
        ' Only this helper checks gPlaySounds. jnPlaySound and gf_PlaySound play regardless, which
        ' is how Load's sounds are played.
        If My.Application.gPlaySounds Then jnMedia.jnPlayWAV(strWave)
    End Sub

    Private Sub jnXMLSetNode(ByVal strSection As String, ByVal strKey As String, ByVal strValue As String)
        ' Writes through ReportRunner's own settings store, not through the VB registry settings
        ' used by GetSetting and SaveSetting.
        ReportRunner.jnSetJNRRSetting(strSection, strKey, strValue)
    End Sub

    ''' <summary>Opens a help file of the program's folder, or of the shared folder when the documentation is on the server.</summary>
    Private Sub jnSystemOpenFile(ByVal strFile As String, ByVal bOnServer As Boolean)
        Dim strPath As String = Path.Combine(If(bOnServer, gMireNiaFolder, gAppFolder), strFile)
        ' A missing file throws FileNotFoundException with the full path before any process
        ' starts.
        If Not File.Exists(strPath) Then Throw New FileNotFoundException(strPath)
        ' UseShellExecute must be True so the file opens with the program the system associates
        ' with it.
        Process.Start(New ProcessStartInfo(strPath) With {.UseShellExecute = True})
    End Sub

    Private Function gf_ShellExecute(ByVal strFile As String, ByVal oArguments As Object) As Boolean
        ' Errors are logged and reported as False instead of being thrown. A folder opens in the
        ' shell, and a link opens in the default browser.
        Try
            Process.Start(New ProcessStartInfo(strFile) With {.UseShellExecute = True})
            Return True
        Catch ex As Exception
            ReportRunner.jnJNRRLogFileUpdate(ex.Message)
            Return False
        End Try
    End Function

    Private Sub OpenTextFileInNotepad(ByVal strFile As String)
        ' Despite the name, the file opens with whatever program is associated with its type.
        gf_ShellExecute(strFile, "")
    End Sub

    Private Sub OpenDirectoryOrFolder(ByVal strFolder As String)
        gf_ShellExecute(strFolder, "")
    End Sub

    Private Sub jnOpenJNLinksForm(ByVal strURL As String, ByVal strTitle As String)
        gf_ShellExecute(strURL, "")
    End Sub

    Private Function gf_APP_PATH() As String
        Return AppDomain.CurrentDomain.BaseDirectory
    End Function

    Private Function gf_WriteTextToFile(ByVal strFile As String, ByVal strText As String, ByVal bReplace As Boolean) As Boolean
        ' True overwrites or creates the file, and False appends, creating it if missing. Errors
        ' propagate, so True is returned only after a successful write.
        If bReplace Then File.WriteAllText(strFile, strText) Else File.AppendAllText(strFile, strText)
        Return True
    End Function

    Private Sub gf_Copy_to_CLipboard(ByVal strText As String)
        ' Clipboard access needs an STA thread, which is why this must run on the window's UI
        ' thread.
        Clipboard.SetText(strText)
    End Sub

    Private Function gf_Is_Directory_Or_File_Exists(ByVal strPath As String) As Boolean
        Return Directory.Exists(strPath) OrElse File.Exists(strPath)
    End Function

    ''' <summary>The folder to document, typed by the user (starting from the last one used).</summary>
    Private Function gf_FindDocumentorDirectoryTrailing(ByVal strDefault As String, ByVal strKey As String, ByVal strTitle As String) As String
        ' The box starts with the folder last saved under strKey. Cancel returns "", and an empty
        ' answer is not saved, so the previous folder stays the default.
        Dim strFolder As String = InputBox("Folder to document", Me.Text, GetSetting(SCRIPT_KEY_NAME, "Settings", strKey, strDefault))
        If strFolder <> "" Then SaveSetting(SCRIPT_KEY_NAME, "Settings", strKey, strFolder)
        Return strFolder
    End Function

    ''' <summary>An answer the user saved for a question of the window (none saved: not Yes).</summary>
    Private NotInheritable Class gg_ProgramID
        Friend Shared Function GetProgramID(ByVal strName As String) As Object
            ' A question with no saved answer returns "0", which the summary counts as not Yes.
            Return GetSetting(SCRIPT_KEY_NAME, "ProgramID", strName, "0")
        End Function
    End Class

    ''' <summary>The window that lists what a folder-by-name documenting run reads.</summary>
    Private NotInheritable Class dpUI
        Private Shared m_frmPicker As jnFilePicker
        Friend Shared ReadOnly Property frmFILE_PICKER2 As jnFilePicker
            Get
                ' Created on first use and again once the previous window has been disposed, for
                ' example by closing it. One shared instance serves the whole application.
                If m_frmPicker Is Nothing OrElse m_frmPicker.IsDisposed Then m_frmPicker = New jnFilePicker()
                Return m_frmPicker
            End Get
        End Property
    End Class

    Friend Class jnFilePicker
        Inherits Form
        ''' <summary>
        ''' A list-mode ListView that fills the picker window.
        ''' </summary>
        Friend ReadOnly ListView1 As New jnFilePickerList() With {.Dock = DockStyle.Fill, .View = View.List}
        Public Sub New()
            Me.Text = "Report Documentor"
            Me.ClientSize = New Size(480, 240)
            Me.Controls.Add(ListView1)
        End Sub
    End Class

    Friend Class jnFilePickerList
        Inherits ListView
        Friend Sub AddItems(ByVal strText As String)
            Me.Items.Add(strText)
        End Sub
    End Class

    Private Sub frmFILE_PICKER2Form_Load(ByVal oOwner As Form)
        ' Clears the previous run's list before a new run fills it. Reading the property first
        ' creates the window if needed.
        dpUI.frmFILE_PICKER2.ListView1.Items.Clear()
    End Sub

    Private NotInheritable Class jnFunction
        Friend Shared Function jnAddDateToProductLog(ByVal strMessage As String) As Boolean
            ' The timestamp is year first with a 24-hour clock, so log lines sort by time.
            Return ReportRunner.jnJNRRLogFileUpdate(Now.ToString("yyyy-MM-dd HH:mm:ss") & " " & strMessage)
        End Function
    End Class

    Private NotInheritable Class jnGetArrayExtension
        Friend Shared Function jnConcatAllArrayIndexValues(ByVal strValues As String()) As String
            ' {"a", "b"} becomes "a | b".
            Return String.Join(" | ", strValues)
        End Function
    End Class

    Private NotInheritable Class jnString
        Friend Shared Function jnCheckandAddEllipsisToStringWithNumVariable(ByVal strPrefix As String, ByVal strTask As String, ByVal intValue As Integer) As String
            ' ("Run ", "Docs", 3) becomes "Run Docs... 3".
            Return strPrefix & strTask & "... " & intValue.ToString()
        End Function
    End Class

    ''' <summary>The customer-service report of the debug log: no customer-service address is set here, so it goes to the log.</summary>
    Private Sub jnRRAdminEmailReportContentCS(ByVal strContent As String)
        ReportRunner.jnJNRRLogFileUpdate(strContent)
    End Sub

    ''' <summary>Opens the selected report with the program the system gives it.</summary>
    Private Sub jnToolStripDropDownRunBatch_OnClicked(ByVal oForm As frmMAINDocumentor, ByVal e As EventArgs, ByVal strBatch As String)
        ' The first cell of the current row is opened with its associated program. With no current
        ' row nothing happens, and a failure is logged by gf_ShellExecute.
        If jnDataGridView.CurrentRow IsNot Nothing Then gf_ShellExecute(Convert.ToString(jnDataGridView.CurrentRow.Cells(0).Value), "")
    End Sub

    Private Function jnIsNullOrEmpty(ByVal strValue As String, ByVal strDefault As String) As Boolean
        ' True for Nothing or "".
        Return String.IsNullOrEmpty(strValue)
    End Function

    Private Function jnSpace(ByVal intCount As Integer) As String
        ' Returns intCount spaces. A negative count raises ArgumentException.
        Return Space(intCount)
    End Function

    Private Function strProduct() As String
        Return gProductName
    End Function

    Private Function PRODUCT_LENGTH() As Integer
        ' VB's Len returns 0 for Nothing, so an unset product name gives 0.
        Return Len(gProductName)
    End Function

#End Region

#Region "The typed-folder and chosen-folder documenting (frmMAIN.Documentor.vb)"

    Friend Enum ENUM_BUTTONS
        OK
        Yes_No_Cancel
    End Enum

    ''' <summary>
    ''' Only Error gets its own icon. jnMessageBoxIcon maps both document icons to the question
    ''' icon.
    ''' </summary>
    Friend Enum ENUM_ICONS
        [Error]
        Reports_Database_Document_Any
        Reports_Database_Document_large
    End Enum

    Private NotInheritable Class jnDatabase
        ''' <summary>Why the last connect failed, for the window's error box.</summary>
        Friend Shared LastErrorMessage As String = ""

        ''' <summary>True when the database's server takes a connection.</summary>
        Friend Shared Function DATABASE_CONNECT(ByVal strType As String, ByVal strConnectionString As String) As Boolean
            Try
                ' Opening and immediately closing is the whole test. A server that accepts the
                ' connection counts as success.
                Using oConnection As New SqlConnection(strConnectionString)
                    oConnection.Open()
                End Using
                Return True
            Catch ex As Exception
                ' The failure reason is stored with the "SQLServer_Connect - " prefix and also
                ' written to the log.
                LastErrorMessage = "SQLServer_Connect - " & ex.Message
                ReportRunner.jnJNRRLogFileUpdate(LastErrorMessage)
                Return False
            End Try
        End Function
    End Class

    Private Function Database_DRIVER_DISCONNECT(ByVal oConnection As SqlConnection) As Boolean
        ' A Nothing connection is skipped, and True is returned either way.
        If oConnection IsNot Nothing Then oConnection.Close()
        Return True
    End Function

    Private Sub CLASS_DESTROY(ByVal oDocumentor As jnClassReportRunnerDocumentor)
        oDocumentor.Dispose()
    End Sub

    Private Sub DATA_CLEAR_PARAMETERS()
        ' Empties jnCrystal's shared parameter list, so values from one report do not carry over
        ' to the next.
        jnCrystal.myParameterArrayList.Clear()
    End Sub

    Private Sub FORM_BUSY_SHOW(ByVal oForm As Form)
        oForm.Cursor = Cursors.WaitCursor
        ' DoEvents lets the wait cursor appear before the long work that follows holds the UI
        ' thread.
        Application.DoEvents()
    End Sub

    Private Sub FORM_BUSY_HIDE(ByVal oForm As Form)
        oForm.Cursor = Cursors.Default
    End Sub

    Private Sub SOUND_PLAY_START()
        PlaySoundMaybe(jnMedia.Sound_Batch_Next_Yes)
    End Sub

    Private Sub SOUND_PLAY_STOP()
    End Sub

    Private Sub COLOR_FORM_TEMPLATE_BUTTON_CLICKED(ByVal oForm As frmMAINDocumentor)
        oForm.lblBarStatus.Text = "Documenting..."
    End Sub

    Private Sub COLOR_FORM_ALL_BUTTONS_DISABLE(ByVal oForm As frmMAINDocumentor, ByVal oManager As DotNetBarManager, ByVal bRibbon As Boolean)
        ' Disables every top-level item of RibbonBarJobs while a run is in progress.
        ' COLOR_FORM_ALL_BUTTONS_ENABLE below reverses it.
        For Each oButton As BaseItem In oForm.RibbonBarJobs.Items
            oButton.Enabled = False
        Next
    End Sub

    Private Sub COLOR_FORM_ALL_BUTTONS_ENABLE(ByVal oForm As frmMAINDocumentor, ByVal oManager As DotNetBarManager, ByVal bRibbon As Boolean)
        For Each oButton As BaseItem In oForm.RibbonBarJobs.Items
            oButton.Enabled = True
        Next
    End Sub

    Private Sub COLOR_CONTROL_BUTTON_ENABLE(ByVal oButton As BaseItem)
        oButton.Enabled = True
    End Sub

    Private Sub CONTROL_REFRESH(ByVal oForm As frmMAINDocumentor)
        ' Reads the list again after a run, so the grid shows the new documentation.
        oForm.ButtonItemRefresh_Click(oForm, EventArgs.Empty)
    End Sub

    Private Function COLOR_FORM_TEMPLATE_BUTTON_IN(ByVal oForm As frmMAINDocumentor) As Boolean
        Return oForm.jnDataGridView.CurrentRow IsNot Nothing
    End Function

    Private Function COLOR_FORM_TEMPLATE_BUTTON_DGVR(ByVal oForm As frmMAINDocumentor) As DataGridViewRow
        Return oForm.jnDataGridView.CurrentRow
    End Function

    Private Function THIS_COMPUTER_GET_SPECIAL_FOLDER_LOCATION(ByVal oForm As Form, ByVal eFolder As Environment.SpecialFolder) As String
        Return Environment.GetFolderPath(eFolder)
    End Function

    Private Function DialogFileFolderSelect(ByVal oForm As frmMAINDocumentor, ByVal strFilter As String, ByVal strStartFolder As String, ByVal bFiles As Boolean, ByVal bFolders As Boolean, ByVal strPrompt As String, ByVal strSound As String, ByVal oImage As Image, ByVal strDefault As String, ByVal oArgs As Object, ByVal strTitle As String) As DialogResult
        ' The dialog opens at strStartFolder with strPrompt as its description.
        oForm.FolderBrowserDialog1.SelectedPath = strStartFolder
        oForm.FolderBrowserDialog1.Description = strPrompt
        Dim eResult As DialogResult = oForm.FolderBrowserDialog1.ShowDialog(oForm)
        ' The chosen folder is the one Refresh Folder documents again (it reads it from its tooltip).
        If eResult = DialogResult.OK Then oForm.ButtonItemRefreshDirectory.Tooltip = oForm.FolderBrowserDialog1.SelectedPath
        Return eResult
    End Function

    Private Function DialogFileFolderCurrentName(ByVal oForm As frmMAINDocumentor) As String
        Return oForm.FolderBrowserDialog1.SelectedPath
    End Function

    Private Shared Function jnMessageBoxButtons(ByVal eButtons As ENUM_BUTTONS) As MessageBoxButtons
        ' Any value other than OK maps to Yes, No and Cancel.
        Return If(eButtons = ENUM_BUTTONS.OK, MessageBoxButtons.OK, MessageBoxButtons.YesNoCancel)
    End Function

    Private Shared Function jnMessageBoxIcon(ByVal eIcon As ENUM_ICONS) As MessageBoxIcon
        Return If(eIcon = ENUM_ICONS.Error, MessageBoxIcon.Error, MessageBoxIcon.Question)
    End Function

    Private Function MESSAGE_BOX_SHOW(ByVal strColour As String, ByVal strKind As String, ByVal strTitle As String, ByVal strMessage As String, ByVal strLine2 As String, ByVal strLine3 As String, ByVal eButtons As ENUM_BUTTONS, ByVal eIcon As ENUM_ICONS) As DialogResult
        ' The box shows strMessage under strTitle, with buttons and icon mapped by the two helpers
        ' above. The user's answer comes back as the DialogResult.
        Return MessageBox.Show(Me, strMessage, strTitle, jnMessageBoxButtons(eButtons), jnMessageBoxIcon(eIcon))
    End Function

    Private Function MESSAGE_BOX_SHOW2(ByVal strColour As String, ByVal strKind As String, ByVal strTitle As String, ByVal strMessage As String, ByVal strLine2 As String, ByVal strLine3 As String, ByVal strLine4 As String, ByVal eButtons As ENUM_BUTTONS, ByVal eIcon As ENUM_ICONS, ByVal intMessageID As Integer) As DialogResult
        Return MessageBox.Show(Me, strMessage, strTitle, jnMessageBoxButtons(eButtons), jnMessageBoxIcon(eIcon))
    End Function

    Private Sub MESSAGE_BOX_PUT(ByVal oForm As Form, ByVal ex As Exception)
        ' Shows only the exception's message, with an error icon and the owner's title as caption.
        MessageBox.Show(oForm, ex.Message, oForm.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
    End Sub

#End Region

End Class

Namespace jnReportRunner_20XX

    ''' <summary>The licensing manager window the Documentor opens: the program's licensing window, for one customer.</summary>
    Friend Class frmDocumentLicensing
        Inherits frmLicensing2030

        Friend Sub ShowSearchDialog(ByVal strCustomerName As String)
            ' Appends " - " and the customer name to the title. A second call appends again,
            ' giving the name twice.
            Me.Text = Me.Text & " - " & strCustomerName
        End Sub
    End Class

End Namespace

Namespace My
    Partial Friend Module MyProject
        Partial Friend NotInheritable Class MyForms
            ' The Documentor reports window, as the Documentor's report button names it when it fails (frmMAINDocumentor.RibbonButtons.vb:234).
            Public ReadOnly Property frmMainAccess As frmJNRRDReportsAssistant
                Get
                    ' Goes through the My.Forms default instance, which creates a new window when
                    ' none exists or the last one was disposed.
                    Return Me.frmJNRRDReportsAssistant
                End Get
            End Property
        End Class
    End Module
End Namespace
