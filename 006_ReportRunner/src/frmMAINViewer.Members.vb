' The members of the Viewer window that its code calls: the selected report and folder, the report list and folder
' tree helpers, the hand-over to jnCrystal that shows a report, the settings the report viewer window copies from
' this window, and the small windows these open.
Imports System.IO

Partial Public Class frmMAINViewer

    Private Const strLogComponent As String = "frmMAINViewer"

    ' The enterprise report tag files listed beside the reports, and the part of an enterprise report entry that holds
    ' the report's full name.
    Private Const gc_strEnterpriseUserReportTagFile As String = ".tag"

    ' Copied by each report viewer window when it opens (frmCrystalViewer reads them through frmMain).
    Public bEnableClickAndCopyToClipboard As Boolean = False
    Public bEnableViewerRightClickAutoRefresh As Boolean = False
    Public bHideViewerToolBarOnMaximize As Boolean = False
    Public bHideViewerStatusBarOnMaximize As Boolean = False
    Public strShowAlerts As String = ""
    Public bSuppressParameterRefreshPrompt As Boolean = False

    ' The print progress and print status windows a print-only run (jnCrystal.PrintReportOnly) shows through frmMain;
    ' a new one is made when the last was closed.
    Private _frmPrintProgress As frmPleaseWait
    Private _ucPrintStatus As frmReportStatus

    Public ReadOnly Property frmPrintProgress As frmPleaseWait
        Get
            If _frmPrintProgress Is Nothing OrElse _frmPrintProgress.IsDisposed Then _frmPrintProgress = New frmPleaseWait()
            Return _frmPrintProgress
        End Get
    End Property

    Public ReadOnly Property ucPrintStatus As frmReportStatus
        Get
            If _ucPrintStatus Is Nothing OrElse _ucPrintStatus.IsDisposed Then _ucPrintStatus = New frmReportStatus()
            Return _ucPrintStatus
        End Get
    End Property

#Region "Selected report and folder"

    ''' <summary>The folder of the selected tree node: a folder, a drive's root or a network path; "" when none.</summary>
    Private Function GetReportFolder(ByVal oForm As frmMAINViewer) As String
        Dim oNode As DevComponents.AdvTree.Node = oForm.MyTreeView.SelectedNode
        If oNode Is Nothing Then Return ""
        If TypeOf oNode.Tag Is DirectoryInfo Then Return CType(oNode.Tag, DirectoryInfo).FullName
        If TypeOf oNode.Tag Is DriveInfo Then Return CType(oNode.Tag, DriveInfo).RootDirectory.FullName
        Return Convert.ToString(oNode.Tag)
    End Function

    ''' <summary>The full path of the selected report: an enterprise entry's own name, else the file in the selected folder.</summary>
    Private Function GetReportFileName(ByVal oForm As frmMAINViewer) As String
        If oForm.ListViewExReportFileList.SelectedItems.Count = 0 Then Return ""
        Dim oItem As ListViewItem = oForm.ListViewExReportFileList.SelectedItems(0)
        If oItem.Name <> "" AndAlso Path.IsPathRooted(oItem.Name) Then Return oItem.Name
        Return Path.Combine(GetReportFolder(oForm), oItem.Text)
    End Function

    Private Function GetModifiedDSN() As String
        Return Trim(TxtDSN.Text)
    End Function

    Private Function GetTheCurrentGroupIDFromTheComboCurGroup(ByVal oForm As frmMAINViewer) As String
        Return oForm.ComboCurGroup.Text
    End Function

    ''' <summary>True when the typed group is one of the group list's entries.</summary>
    Private Function CheckTheCurrentGroupIDAndTyperAhead() As Boolean
        Return ComboCurGroup.FindStringExact(ComboCurGroup.Text) >= 0
    End Function

    ''' <summary>The logon the report is viewed with: the data connection pane's user, password and database.</summary>
    Private ReadOnly Property gReporDatabaseLogin As ReportDatabaseLogin
        Get
            Return New ReportDatabaseLogin With {.strLogin = TextBoxUserID.Text, .strPassword = TextBoxPassword.Text, .strDataBase = TxtDatabase.Text}
        End Get
    End Property

    Private NotInheritable Class ReportDatabaseLogin
        Friend strLogin As String = ""
        Friend strPassword As String = ""
        Friend strDataBase As String = ""
    End Class

    ''' <summary>The report's command table, read from the report master table: none is kept by this program.</summary>
    Private NotInheritable Class clsReportInformation
        Friend Shared Function LoadReportMasterTableTheCommandTable(ByVal strReportFileName As String) As Boolean
            Return False
        End Function
    End Class

#End Region

#Region "Report list and folder tree"

    Private Sub DisplayReportsFromFolder(ByVal oForm As frmMAINViewer, ByVal oFolder As DirectoryInfo, ByVal strEnterpriseType As String)
        oForm.LoadFiles(oFolder, strEnterpriseType)
    End Sub

    Private Sub LoadDataFromNetworkPath(ByVal oForm As frmMAINViewer, ByVal strPath As String)
        oForm.LoadFiles(New DirectoryInfo(strPath), "")
    End Sub

    ''' <summary>The next step of the walk to the start folder: loads the selected node's folders.</summary>
    Private Sub handle_treeview_populate_directory_tree_folder_loop()
        Dim oNode As DevComponents.AdvTree.Node = MyTreeView.SelectedNode
        If oNode Is Nothing Then Exit Sub
        If TypeOf oNode.Tag Is DirectoryInfo Then
            LoadDirectories(oNode, CType(oNode.Tag, DirectoryInfo))
        ElseIf TypeOf oNode.Tag Is DriveInfo Then
            LoadDirectories(oNode, CType(oNode.Tag, DriveInfo).RootDirectory)
        End If
    End Sub

    ''' <summary>The end of the walk to the start folder: its node is selected and shown.</summary>
    Private Sub HandleFinalNodeSelect()
        If myFinalSelectedNode Is Nothing Then Exit Sub
        MyTreeView.SelectNode(myFinalSelectedNode, DevComponents.AdvTree.eTreeAction.Code)
        myFinalSelectedNode.EnsureVisible()
    End Sub

    ''' <summary>Shows the number of reports in the list on the status bar.</summary>
    Private Sub UpdateReportCount(ByVal oForm As frmMAINViewer, ByVal e As EventArgs)
        oForm.lblBarStatus.Text = oForm.ListViewExReportFileList.Items.Count & " report(s)"
    End Sub

    Private Function jnMainOwnerApplicationSendToDebugLog(ByVal strMessage As String) As Boolean
        Return ReportRunner.jnJNRRLogFileUpdate(strMessage)
    End Function

    ''' <summary>The part (1-based) of a text split at the separator; "" when there is none.</summary>
    Private Shared Function GetDelimitedPart(ByVal strText As String, ByVal intPart As Integer, ByVal strSeparator As String) As String
        Return jnFunctions.jnParseField(strText, intPart, strSeparator)
    End Function

    Private Shared Function FileNameOnlyWithoutExtension(ByVal strFileName As String) As String
        Return Path.GetFileNameWithoutExtension(strFileName)
    End Function

    ''' <summary>The prefix of an enterprise report folder name (ENTERPRISE_... or USER_...): the part before its first "_".</summary>
    Private Shared Function ReportFolderPrefix(ByVal strName As String) As String
        Return strName.Split("_"c)(0)
    End Function

    ''' <summary>The name a report's comment file is kept under: the report's file name.</summary>
    Private Shared Function ReportCommentKey(ByVal strReportName As String) As String
        Return Path.GetFileName(strReportName)
    End Function

    ''' <summary>The program the comment files are edited with: the program's text editor setting, else the system's.</summary>
    Private Shared Function GetTextEditorPath() As String
        Return If(Environment.OSVersion.Platform = PlatformID.Win32NT, "notepad.exe", "xdg-open")
    End Function

    ''' <summary>Where the database settings keep whether the tree shows every folder.</summary>
    Private NotInheritable Class modDatabaseOperations
        Friend Shared bShowAllDirectories As Boolean = False
    End Class

#End Region

#Region "Viewing a report and its information"

    ''' <summary>Starts each view with no messages and no group selection left from the last one.</summary>
    Private Sub InitalizeTheReportViewer()
        jnCrystal.strjnLoginMessages = ""
        jnCrystal.pCrystalGroupRecordSelection = ""
    End Sub

    ''' <summary>Opens the report that ViewTheReport set up in jnCrystal in the report viewer window, or prints it when
    ''' the report list's "print only" item is checked (jnCrystal.pCrystalPrintOnly).</summary>
    Private Sub ViewTheCrystalReportSavedData()
        If jnCrystal.pCrystalPrintOnly Then
            jnCrystal.PrintReportOnly()
        Else
            jnCrystal.RunReportAndOpenViewerWindow()
        End If
    End Sub

    Private Function GetMeMainForm() As Form
        Return Me
    End Function

    Private Sub BuildAndShowReportInformationDialogNEW(ByVal oDialog As frmReportInformationFavorite, ByVal oOwner As Form)
        oDialog.StartPosition = FormStartPosition.CenterParent
        oDialog.Text = Path.GetFileName(oDialog.strReportFileName)
    End Sub

    Private Sub LoadReportInformationDataNEW(ByVal oInformation As Dictionary(Of String, String), ByVal strGroup As String)
        oInformation("Group") = strGroup
    End Sub

#End Region

#Region "Report list keys, enterprise logon"

    ''' <summary>The user settings the list handlers read: extra debug logging is the program's debug log switch.</summary>
    Private NotInheritable Class _SharedFunctions
        Friend Shared Function GetUserSettings() As _SharedFunctions
            Return New _SharedFunctions()
        End Function
        Friend ReadOnly Property gExtraDebugLogging As Boolean
            Get
                Return ReportRunner.bDebugLogOn
            End Get
        End Property
    End Class

    ''' <summary>Opens the selected report of the list, as the View button does (behind the same licence check).</summary>
    Private Sub ReportDoubleClick(ByVal oForm As frmMAINViewer, ByVal sender As Object, ByVal e As EventArgs)
        oForm.ButtonItemViewReport_Click(sender, e)
    End Sub

    ''' <summary>The list of the scheduled reports tab: the Viewer has no such tab, so the selected report is opened.</summary>
    Private Sub SchedulerDoubleClick(ByVal oForm As frmMAINViewer, ByVal sender As Object, ByVal e As EventArgs)
        ReportDoubleClick(oForm, sender, e)
    End Sub

    ''' <summary>The enterprise logon of the logon window: the report tags of the user, "" when the logon fails.</summary>
    Friend Function EnterpriseLogon(ByVal strID As String, ByVal strPassword As String) As String
        Return jnViewerLoginAuthenticateAndReturnReportTags(strID, strPassword)
    End Function

    Private ReadOnly sSourceFormAndMethodName As String = strLogComponent & ".jnViewerLoginAuthenticateAndReturnReportTags"

    Private Function jnTrace(ByVal strMessage As String) As Boolean
        Return ReportRunner.jnJNRRLogFileUpdate(strMessage)
    End Function

    ''' <summary>A log line of a routine: its name and the (hidden) message text of the id.</summary>
    Private Shared Function errmsg(ByVal strSource As String, ByVal intMessageID As Integer) As String
        Return strSource & ": " & Singletons.StringResources.GetString(intMessageID)
    End Function

    Private Shared Sub ShowMessageBox(ByVal strMessage As String)
        MessageBox.Show(strMessage, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub

    ''' <summary>Writes a text file (replacing it when asked); False when it can't be written.</summary>
    Private Shared Function jnRtfSaveStringToRTF(ByVal strFileName As String, ByVal strText As String, ByVal bOverwrite As Boolean) As Boolean
        Try
            If bOverwrite Then
                File.WriteAllText(strFileName, strText)
            Else
                File.AppendAllText(strFileName, strText)
            End If
            Return True
        Catch ex As Exception
            ReportRunner.jnJNRRLogFileUpdate(ex.Message)
            Return False
        End Try
    End Function

    ''' <summary>A file name with each character a file name can't hold replaced by "_" (and, when asked, blanks too).</summary>
    Private Shared Function fstrMakeValidFileName(ByVal strName As String, ByVal bReplaceSpaces As Boolean) As String
        For Each c As Char In Path.GetInvalidFileNameChars().Concat({"\"c, "/"c, ":"c, "*"c, "?"c, """"c, "<"c, ">"c, "|"c})
            strName = strName.Replace(c, "_"c)
        Next
        If bReplaceSpaces Then strName = strName.Replace(" "c, "_"c)
        Return strName
    End Function

    ''' <summary>The first table of an enterprise users or reports XML file.</summary>
    Friend Shared Function fdtReadReportDefinitionsFromXMLv3(ByVal strFileName As String) As DataTable
        Dim dsData As New DataSet()
        dsData.ReadXml(strFileName)
        If dsData.Tables.Count = 0 Then Return New DataTable()
        Return dsData.Tables(0)
    End Function

    ''' <summary>The report tags of the user in the users list: when the ID is found and its password matches (or the
    ''' enterprise logs on through the directory); "" otherwise.</summary>
    Private Shared Function ReportTagsOfUser(ByVal dtUsers As DataTable, ByVal strID As String, ByVal strPassword As String) As String
        If Not dtUsers.Columns.Contains("UserID") OrElse Not dtUsers.Columns.Contains("AccessReportTags") Then Return ""
        For Each oRow As DataRow In dtUsers.Rows
            If UCase(Trim(Convert.ToString(oRow("UserID")))) = UCase(Trim(strID)) Then
                If goGlobalOptions.gbViewerEnterpriseUsesActiveDirectory OrElse (dtUsers.Columns.Contains("Password") AndAlso Trim(Convert.ToString(oRow("Password"))) = Trim(strPassword)) Then
                    Return Convert.ToString(oRow("AccessReportTags"))
                End If
            End If
        Next
        Return ""
    End Function

    ''' <summary>The user's report tags from the enterprise users file.</summary>
    Private Shared Function fsViewerLoginReturnAuthenticateFileVersion(ByVal oForm As frmMAINViewer, ByVal strID As String, ByVal strPassword As String) As String
        If Not File.Exists(goGlobalOptions.gViewerEnterpriseUsersFile) Then Return ""
        Return ReportTagsOfUser(fdtReadReportDefinitionsFromXMLv3(goGlobalOptions.gViewerEnterpriseUsersFile), strID, strPassword)
    End Function

    ''' <summary>The user's report tags from the users list kept in the enterprise viewer's SQL tables; "" when that
    ''' database can't be reached.</summary>
    Private Shared Function fsViewerLoginReturnAuthenticateSQLVersion(ByVal oForm As frmMAINViewer, ByVal strID As String, ByVal strPassword As String) As String
        Dim oRead As New jnClassReportRunnerEVToSQL()
        oRead._ConnectionString = goGlobalOptions.gEnterpriseViewerConnectionString
        oRead._DatabaseOwner = goGlobalOptions.gEnterpriseViewerSchema
        If Not oRead.ConnectToServer() Then
            jnLogError(oRead._LastErrorMessage)
            Return ""
        End If
        Dim strXML As String = oRead.FetchReportRunnerEnterpriseViewerXML(".xml")
        oRead.DisconnectFromServer()
        If Trim(strXML) = "" Then Return ""
        Dim dsUsers As New DataSet()
        dsUsers.ReadXml(New StringReader(strXML))
        If dsUsers.Tables.Count = 0 Then Return ""
        Return ReportTagsOfUser(dsUsers.Tables(0), strID, strPassword)
    End Function

#End Region

#Region "Style, links, status bar"

    ''' <summary>The window's style settings (the program's registry settings) and the links it opens.</summary>
    Private NotInheritable Class clsMarsUI

        Friend Shared ReadOnly MainUI As New clsMarsUI()

        Friend Function ReadRegistry(ByVal strSection As String, ByVal strKey As String) As String
            Return Interaction.GetSetting(Application.ProductName, strSection, strKey, "")
        End Function

        Friend Sub SaveRegistry(ByVal strSection As String, ByVal strKey As String, ByVal strValue As String)
            Interaction.SaveSetting(Application.ProductName, strSection, strKey, strValue)
        End Sub

        ''' <summary>The window's background follows its style manager: nothing else to set.</summary>
        Friend Sub SetView(ByVal oForm As Form)
            oForm.Invalidate(True)
        End Sub

        ''' <summary>Opens a web address or a file with the program the system has for it.</summary>
        Friend Shared Sub BrowseURL(ByVal strURL As String, ByVal bWait As Boolean)
            Dim oProcess As Process = Process.Start(New ProcessStartInfo(strURL) With {.UseShellExecute = True})
            If bWait AndAlso oProcess IsNot Nothing Then oProcess.WaitForExit()
        End Sub

    End Class

    Private Function jnWriteDebugLog(ByVal strMessage As String) As Boolean
        If Not ReportRunner.bDebugLogOn Then Return False
        Return ReportRunner.jnJNRRLogFileUpdate(strMessage)
    End Function

    Private Function GetEditionName() As String
        Return My.Application.gViewerLicenseEdition
    End Function

    ''' <summary>True for the enterprise edition of the Viewer (the edition the window's load tests for it).</summary>
    Private Function IsEnterpriseEdition() As Boolean
        Return Singletons.SelfHolder0193.Compare(My.Application.gViewerLicenseEdition, Singletons.StringResources.GetString(2232), True) = 0
    End Function

    Private Sub jnRefreshStyle()
        Me.Invalidate(True)
    End Sub

    ''' <summary>Shows the next news record on the status bar.</summary>
    Private Sub ShowPopupNewsWindow(ByVal oForm As frmMAINViewer, ByVal e As EventArgs)
        jnNews.jnLoadANewsRecord()
    End Sub

#End Region

    ''' <summary>Hides the window's style and colour customization: the style slider and the colour picker.</summary>
    Private Sub jnHideStyleAndColorCustomization()
        Me.SliderItemViewer.Visible = False
        Me.ColorPickerDropDownViewer.Visible = False
    End Sub

End Class

''' <summary>The report information window opened from the Viewer: the report information window, with the group it was opened for.</summary>
Public Class frmReportInformationFavorite
    Inherits frmReportInformation

    Friend gReportInformation As New Dictionary(Of String, String)

End Class

''' <summary>A small window that says what the program is busy with.</summary>
Public Class frmWait
    Inherits Form

    Friend WithEvents LabelMessage As New Label With {.Dock = DockStyle.Fill, .TextAlign = Drawing.ContentAlignment.MiddleCenter}

    Public Sub New()
        Me.FormBorderStyle = FormBorderStyle.FixedToolWindow
        Me.StartPosition = FormStartPosition.CenterParent
        Me.ClientSize = New Drawing.Size(320, 80)
        Me.Controls.Add(LabelMessage)
    End Sub

End Class

''' <summary>The window shown while enterprise reports load; its Tag holds the folder being loaded.</summary>
Public Class frmLoading
    Inherits Form

    ' The part of an enterprise report entry (Title;Code;Name;Type) that holds the report's full name.
    Friend Const const_Part_aEnterpriseReportFullName As Integer = 3

End Class

Friend Module FolderTreeExtensions

    ''' <summary>Gives the folder tree the keyboard focus.</summary>
    <System.Runtime.CompilerServices.Extension()>
    Friend Sub SetFocus(ByVal oTree As DevComponents.AdvTree.AdvTree)
        oTree.Focus()
    End Sub

End Module

''' <summary>The window shown while a report exports or loads: the small busy window.</summary>
Public Class frmPleaseWait
    Inherits frmWait

    ''' <summary>The message label under the name the send-mail window sets it by.</summary>
    Friend ReadOnly Property LabelX_Message As Label
        Get
            Return LabelMessage
        End Get
    End Property

End Class
