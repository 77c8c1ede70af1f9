' Lets the user view a report selected in the main viewer form, and lists reports when a tree node
' is clicked. The view buttons check the license and that a list item is selected, then pass the
' selected report path to ViewTheReport with a flag for keeping saved data. ViewTheReport copies
' menu checks, login globals, the language and the group onto jnCrystal, then calls
' ViewTheCrystalReportSavedData. The context-menu items call the button handlers only when a list
' item is selected and the button is enabled, so disabling a button also blocks its menu path.
Imports CrystalDecisions.CrystalReports
Imports CrystalDecisions.Shared
Imports System.IO
Imports jnStored
Imports Microsoft.Win32.TaskScheduler

Partial Public Class frmMAINViewer
    Inherits DevComponents.DotNetBar.Office2007RibbonForm

    ''' <summary>
    ''' The rto report runner code calls this code to view reports for the user initated process.
    ''' </summary>
    ''' <param name="pstrReportName">The report name to view</param>
    Private Sub ViewTheReport(ByVal pstrReportName As String, ByVal bKeepSavedData As Boolean)
        Call InitalizeTheReportViewer()

        ' Only the file name part is looked up, so "C:\Reports\sales.rpt" is searched as
        ' "sales.rpt". The result is stored in pbCrystalCommandTableLocated near the end of this
        ' method.
        Dim bLocatedCommandTable As Boolean = clsReportInformation.LoadReportMasterTableTheCommandTable(Path.GetFileName(pstrReportName))
        jnCrystal.pCrystalFileName = pstrReportName
        ' Convert.ToInt32 turns the check state into 1 or 0, and Trim turns that into the string
        ' "1" or "0". The DSN and database override flags below are passed the same way.
        jnCrystal.pCrystalSetLogon = Trim(Convert.ToInt32(UseLogonTableToolStripMenuItem1.Checked))
        jnCrystal.pCrystalID = gReporDatabaseLogin.strLogin
        jnCrystal.pCrystalPassword = gReporDatabaseLogin.strPassword
        jnCrystal.pCrystalOverrideDSN = Trim(Convert.ToInt32(OverrideDSNToolStripMenuItem.Checked))
        jnCrystal.pCrystalOverrideDatabase = Trim(Convert.ToInt32(OverrideDatabaseDSNToolStripMenuItem.Checked))
        jnCrystal.pCrystalDSN = GetModifiedDSN()
        jnCrystal.pCrystalDatabase = gReporDatabaseLogin.strDataBase
        jnCrystal.pCrystalKeepSavedDataBoolean = bKeepSavedData
        If strLanguageSelected <> "" Then
            ' Keeps the text after the last dot, so "English.1033" gives "1033". With no dot,
            ' LastIndexOf returns -1, the start index becomes 0, and the whole string is used.
            jnCrystal.pCrystalLanguageID = strLanguageSelected.Substring(strLanguageSelected.LastIndexOf(".") + 1)
        Else
            jnCrystal.pCrystalLanguageID = ""
        End If
        ' Without enterprise tags the title is the report file name; with tags it is the report
        ' folder.
        If strEnterpriseUserReportTags = "" Then
            jnCrystal.pCrystalWindowTitle = GetReportFileName(Me)
        Else
            jnCrystal.pCrystalWindowTitle = GetReportFolder(Me)
        End If
        jnCrystal.pCrystalRecordSelection = ""
        ' The record selection is set only when the group combo has text and the group check
        ' passes; otherwise it stays at the empty value set just above.
        If Trim(GetTheCurrentGroupIDFromTheComboCurGroup(Me)) <> "" Then
            If CheckTheCurrentGroupIDAndTyperAhead() = True Then
                jnCrystal.pCrystalRecordSelection = GetTheCurrentGroupIDFromTheComboCurGroup(Me)
            End If
        End If
        ' The viewer logo and all twenty parameter slots are cleared on every call, so values
        ' assigned earlier on jnCrystal are not passed to this report.
        jnCrystal.pCrystalCustomViewerLogo = ""
        jnCrystal.pCrystalParm1 = ""
        jnCrystal.pCrystalParm2 = ""
        jnCrystal.pCrystalParm3 = ""
        jnCrystal.pCrystalParm4 = ""
        jnCrystal.pCrystalParm5 = ""
        jnCrystal.pCrystalParm6 = ""
        jnCrystal.pCrystalParm7 = ""
        jnCrystal.pCrystalParm8 = ""
        jnCrystal.pCrystalParm9 = ""
        jnCrystal.pCrystalParm10 = ""
        jnCrystal.pCrystalParm11 = ""
        jnCrystal.pCrystalParm12 = ""
        jnCrystal.pCrystalParm13 = ""
        jnCrystal.pCrystalParm14 = ""
        jnCrystal.pCrystalParm15 = ""
        jnCrystal.pCrystalParm16 = ""
        jnCrystal.pCrystalParm17 = ""
        jnCrystal.pCrystalParm18 = ""
        jnCrystal.pCrystalParm19 = ""
        jnCrystal.pCrystalParm20 = ""
        jnCrystal.pCrystalPrintOnly = RunReportPrintOnlyToolStripMenuItem.Checked
        jnCrystal.pbCrystalCommandTableLocated = bLocatedCommandTable
        ' The view reads every setting assigned above, so this call has to stay last.
        Call ViewTheCrystalReportSavedData()
    End Sub

    Private Sub ReportInformationToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ReportInformationToolStripMenuItem.Click
        If ListView1.SelectedItems.Count > 0 Then
            ' The handler ignores its event arguments, so Nothing is passed for e.
            ButtonItemReportInformation_Click(Me, Nothing)
        End If
    End Sub

    Private Sub ButtonItemReportInformation_Click(sender As Object, e As EventArgs) Handles ButtonItemReportInformation.Click
        If ListView1.SelectedItems.Count = 0 Then
            MsgBox(ComponentRegistry.ResourceStrings.GetString(333226))
            Exit Sub
        End If
        Dim strReportName As String = GetReportFileName(Me)
        ' Errors while showing the wait form are swallowed, so a failure there does not stop the
        ' information dialog from opening.
        Try
            My.Forms.frmWait.LabelMessage.Text = ComponentRegistry.ResourceStrings.GetString(333293)
            My.Forms.frmWait.Show(Me)
        Catch ex As Exception
        End Try
        ' DoEvents lets the wait form paint before the slower dialog build starts.
        My.Application.DoEvents()

        My.Forms.frmReportInformationFavorite.strReportFileName = strReportName
        Call BuildAndShowReportInformationDialogNEW(My.Forms.frmReportInformationFavorite, GetMeMainForm())

        ' The information is loaded for the group currently typed or selected in ComboCurGroup.
        LoadReportInformationDataNEW(My.Forms.frmReportInformationFavorite.gReportInformation, ComboCurGroup.Text)

        My.Application.DoEvents()
        Dim dlgResult As DialogResult = My.Forms.frmReportInformationFavorite.ShowDialog(Me)
        ' Disposing after the modal dialog closes means the next My.Forms access creates a fresh
        ' instance instead of reusing old state.
        My.Forms.frmReportInformationFavorite.Dispose()
    End Sub

    Private Sub ButtonItemViewReportSavedData_Click(sender As Object, e As EventArgs) Handles ButtonItemViewReportSavedData.Click
        If Not My.Application.gLicenseCanRunBatchesOrViewReports Then
            MsgBox(ComponentRegistry.ResourceStrings.GetString(333362))
            Exit Sub
        End If
        If ListView1.SelectedItems.Count <= 0 Then
            MsgBox(ComponentRegistry.ResourceStrings.GetString(333650))
            Exit Sub
        End If
        Dim strTempCrystalFileName As String = GetReportFileName(Me)
        ' The button stays disabled while the report runs. Because the menu path checks Enabled,
        ' it cannot start a second run meanwhile.
        ButtonItemViewReportSavedData.Enabled = False
        ViewTheReport(strTempCrystalFileName, True)
        ButtonItemViewReportSavedData.Enabled = True
    End Sub

    Private Sub ButtonItemViewReport_Click(sender As Object, e As EventArgs) Handles ButtonItemViewReport.Click
        If Not My.Application.gLicenseCanRunBatchesOrViewReports Then
            MsgBox(ComponentRegistry.ResourceStrings.GetString(333362))
            Exit Sub
        End If
        If ListView1.SelectedItems.Count <= 0 Then
            MsgBox(ComponentRegistry.ResourceStrings.GetString(333650))
            Exit Sub
        End If
        ' When the joined pair of resource strings differs from the third, the DSN and database
        ' overrides are validated. When they match, only a message is shown, and the report still
        ' runs below.
        If ComponentRegistry.ResourceStrings.GetString(6725) & ComponentRegistry.ResourceStrings.GetString(333711) <> ComponentRegistry.ResourceStrings.GetString(4016) Then
            ' The override checks are skipped when the logon table is in use or the database
            ' access combo holds the given resource text.
            If Not (UseLogonTableToolStripMenuItem1.Checked Or CboDBAccess.Text = ComponentRegistry.ResourceStrings.GetString(333774)) Then
                If OverrideDSNToolStripMenuItem.Checked Then
                    If Trim(TxtDSN.Text) = "" Then
                        MsgBox(ComponentRegistry.ResourceStrings.GetString(333833))
                        Exit Sub
                    End If
                End If
                If OverrideDatabaseDSNToolStripMenuItem.Checked Then
                    If Trim(TxtDatabase.Text) = "" Then
                        MsgBox(ComponentRegistry.ResourceStrings.GetString(334193))
                        Exit Sub
                    End If
                End If
            End If
        Else
            MsgBox(ComponentRegistry.ResourceStrings.GetString(334589))
        End If
        Dim strTempCrystalFileName As String = GetReportFileName(Me)
        ButtonItemViewReport.Enabled = False
        ' Passing False tells ViewTheReport not to keep saved data, unlike the saved-data button,
        ' which passes True.
        ViewTheReport(strTempCrystalFileName, False)
        ButtonItemViewReport.Enabled = True
    End Sub

    Private Sub ViewReportSavedDataToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ViewReportSavedDataToolStripMenuItem.Click
        If ListView1.SelectedItems.Count > 0 Then
            If ButtonItemViewReportSavedData.Enabled Then
                ButtonItemViewReportSavedData_Click(Me, Nothing)
            End If
        End If
    End Sub

    Private Sub ViewReportToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ViewReportToolStripMenuItem.Click
        If ListView1.SelectedItems.Count > 0 Then
            If ButtonItemViewReport.Enabled Then
                ButtonItemViewReport_Click(Me, Nothing)
            End If
        End If
    End Sub

    Private Sub MyTreeView_NodeClick(ByVal sender As System.Object, ByVal e As DevComponents.AdvTree.TreeNodeMouseEventArgs) Handles MyTreeView.NodeClick
        If e IsNot Nothing Then
            ' The last click arguments are kept in eSave for use outside this handler.
            eSave = e
            Dim selectedNode As DevComponents.AdvTree.Node = e.Node
            If e.Node.Enabled Then
                If strEnterpriseUserReportTags = "" Then
                    ' The node's Tag decides the source: a DriveInfo lists its root directory, a
                    ' DirectoryInfo lists that folder, and a string whose first two characters
                    ' match a resource prefix is loaded as a network path. Any other tag does
                    ' nothing.
                    If TypeOf selectedNode.Tag Is DriveInfo Then
                        Dim objDriveInfo As DriveInfo = CType(selectedNode.Tag, DriveInfo)
                        DisplayReportsFromFolder(Me, objDriveInfo.RootDirectory, "")
                        Exit Sub
                    End If
                    If TypeOf selectedNode.Tag Is DirectoryInfo Then
                        DisplayReportsFromFolder(Me, CType(selectedNode.Tag, DirectoryInfo), "")
                        Exit Sub
                    End If
                    If Strings.Left(CStr(selectedNode.Tag), 2) = ComponentRegistry.ResourceStrings.GetString(11536) Then
                        LoadDataFromNetworkPath(Me, CStr(selectedNode.Tag))
                        Exit Sub
                    End If
                Else
                    ' With enterprise tags, no folder is passed, and the node's tag string is used
                    ' to choose the reports instead.
                    DisplayReportsFromFolder(Me, Nothing, CStr(selectedNode.Tag))
                End If
            End If
        End If
    End Sub

End Class
