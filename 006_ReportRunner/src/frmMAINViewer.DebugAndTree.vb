' Handles the viewer's debug-logging switch, its status-bar text, and the folder tree's expand,
' collapse and select events. Turning debug on saves a setting, creates the log folder, writes
' version, executable path and OS details to the log, then tells the user where the log lives. The
' tree handlers turn a folder node's Tag into a LoadFiles call, and on a folder's first expand
' they also call LoadDirectories. The Tag can be a DriveInfo, a DirectoryInfo or a path string
' that starts with a resource prefix. When strEnterpriseUserReportTags differs from a resource
' value, the Tag text is passed to LoadFiles as its second argument with no directory.
Imports System.IO
Imports DevComponents.AdvTree
Imports Singletons

Partial Public Class frmMAINViewer
    Inherits DevComponents.DotNetBar.Office2007RibbonForm

    Private Sub ButtonItemDebugOn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonItemDebugOn.Click
        ' The stored setting is lowercased before the comparison. When it already equals the
        ' target value, the handler shows a message and stops, so a second click neither rewrites
        ' the setting nor logs the header lines again.
        If CompilerServices.Operators.CompareString(LCase(ReportRunner.jnGetJNRRSetting(StringResources.GetString(6725), StringResources.GetString(205493))), StringResources.GetString(40149), IntConstants.GetFlag(75456) <> 0) = 0 Then
            jnFunctions.jnMsgBoxOKInformation(StringResources.GetString(329877))
            Return
        End If

        ' The setting is saved before LogFolderCreator runs and before any header lines are
        ' written, so the logging calls below follow an updated setting.
        ReportRunner.jnSetJNRRSetting(StringResources.GetString(6725), StringResources.GetString(205493), StringResources.GetString(40149))
        Dim bCheckResult As Boolean = LogFolderCreator.Invoke()
        ReportRunner.jnJNRRLogFileUpdate(StringResources.GetString(205542))
        Dim bLoggedFirst As Boolean = ReportRunner.jnJNRRLogFileUpdate(StringResources.GetString(8638) & Convert.ToString(My.Application.Info.Version))
        Dim bLoggedSecond As Boolean = ReportRunner.jnJNRRLogFileUpdate(StringResources.GetString(8711) & Application.ExecutablePath)
        Dim bLoggedThird As Boolean = ReportRunner.jnJNRRLogFileUpdate(StringResources.GetString(8770) & ValueToText.GetValue(OsVersionText.Invoke()))

        ' A VB array declaration takes an upper bound, hence the minus one. The five slots hold a
        ' label, the product log file name, a label, the log folder and closing text, and
        ' PartsJoiner merges them into one message box.
        Dim strMessage(IntConstants.GetFlag(75460) - 1) As String
        strMessage(IntConstants.GetFlag(75464)) = StringResources.GetString(205599)
        strMessage(IntConstants.GetFlag(75468)) = ReportRunner.strProductLogFileName
        strMessage(IntConstants.GetFlag(75472)) = StringResources.GetString(205690)
        strMessage(IntConstants.GetFlag(75476)) = My.Application.gAppLogFileFolder
        strMessage(IntConstants.GetFlag(75480)) = StringResources.GetString(329952)

        jnFunctions.jnMsgBoxOKInformation(PartsJoiner.Invoke(strMessage))
        jnFunctions.jnMsgBoxOKInformation(StringResources.GetString(330258))

    End Sub

    ''' <summary>
    ''' Clicking the Exit tab hides the form rather than closing it, so the form instance and its
    ''' loaded tree remain available.
    ''' </summary>
    Private Sub RibbonTabExit_MouseUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles RibbonTabExit.MouseUp
        If Me.RibbonTabExit.Checked Then
            Me.Hide()
        End If
    End Sub

    ''' <summary>
    ''' Public so that long-running work elsewhere can report progress. For example, strTask
    ''' "Loading" with 40 produces "Loading", a resource separator, "40" and a resource suffix.
    ''' DoEvents lets the label repaint while the caller is still busy.
    ''' </summary>
    Public Sub jnRefreshViewerStatus(ByVal strTask As String, ByVal intProgressUpdate As Integer)
        Me.lblBarStatus.Text = strTask & StringResources.GetString(26845) & CStr(intProgressUpdate) & StringResources.GetString(206339)
        My.Application.DoEvents()
    End Sub


    ''' <summary>
    ''' Starts Timer1 when the status label is empty, or when its leading characters match either of
    ''' two resource prefixes. The timer is started only if it is not already running, and any other
    ''' label text leaves it stopped.
    ''' </summary>
    Private Sub jnCheckToClearViewerStatusMessageAndLoadANewsRecord()

        If CompilerServices.Operators.CompareString(Me.lblBarStatus.Text, "", IntConstants.GetFlag(75484) <> 0) <> 0 Then
            ' Both sides are lowercased, and Strings.Left returns the whole text when the label is
            ' shorter than the requested length.
            If CompilerServices.Operators.CompareString(LCase(Strings.Left(Me.lblBarStatus.Text, IntConstants.GetFlag(75488))), LCase(StringResources.GetString(330556)), IntConstants.GetFlag(75492) <> 0) = IntConstants.GetFlag(75496) _
                Or CompilerServices.Operators.CompareString(LCase(Strings.Left(Me.lblBarStatus.Text, IntConstants.GetFlag(75500))), LCase(StringResources.GetString(330567)), IntConstants.GetFlag(75504) <> 0) = IntConstants.GetFlag(75508) Then
                If Not Me.Timer1.Enabled Then
                    Me.Timer1.Start()
                    Application.DoEvents()
                    Return
                End If
            End If
        ElseIf Not Me.Timer1.Enabled Then
            Me.Timer1.Start()
            Application.DoEvents()
        End If

    End Sub

    ''' <summary>
    ''' Collapsing a folder logs the event and selects that node with a tree action taken from a
    ''' flag, so the selection, and with it AfterNodeSelect's file loading, follows the collapsed
    ''' folder.
    ''' </summary>
    Private Sub MyTreeView_AfterCollapse(ByVal sender As System.Object, ByVal e As DevComponents.AdvTree.AdvTreeNodeEventArgs) Handles MyTreeView.AfterCollapse
        Dim bLogged As Boolean = ReportRunner.jnJNRRLogFileUpdate(StringResources.GetString(330582))
        If TreeNodeIsFolder.GetValue(e.Node) Then
            Me.treeFiles.SelectNode(e.Node, CType(IntConstants.GetFlag(75512), DevComponents.AdvTree.eTreeAction))
        End If
    End Sub

    ''' <summary>
    ''' Expanding a folder moves the selection onto it in the same way as a collapse.
    ''' </summary>
    Private Sub MyTreeView_AfterExpand(ByVal sender As System.Object, ByVal e As DevComponents.AdvTree.AdvTreeNodeEventArgs) Handles MyTreeView.AfterExpand
        If TreeNodeIsFolder.GetValue(e.Node) Then
            Me.treeFiles.SelectNode(e.Node, CType(IntConstants.GetFlag(75516), DevComponents.AdvTree.eTreeAction))
        End If
    End Sub

    Private Sub MyTreeView_AfterNodeSelect(ByVal sender As System.Object, ByVal e As DevComponents.AdvTree.AdvTreeNodeEventArgs) Handles MyTreeView.AfterNodeSelect
        Dim bLogged As Boolean = ReportRunner.jnJNRRLogFileUpdate(StringResources.GetString(330593))

        ' A null node is skipped. The node is also skipped when bViewerStartupComplete, taken as 1
        ' or 0, equals a configured flag value.
        If Not (e.Node Is Nothing Or If(bViewerStartupComplete, 1, 0) = IntConstants.GetFlag(75520)) Then
            If TreeNodeIsFolder.GetValue(e.Node) Then
                Dim treeNode As Node = e.Node
                ' A match selects file-system mode, where the Tag is a drive, a directory or a
                ' path string. Otherwise the Tag text is handed to LoadFiles with Nothing as the
                ' directory.
                If CompilerServices.Operators.CompareString(strEnterpriseUserReportTags, StringResources.GetString(326000), IntConstants.GetFlag(75524) <> 0) = 0 Then
                    If TypeOf treeNode.Tag Is DriveInfo Then
                        Dim clickedDrive As DriveInfo = DirectCast(treeNode.Tag, DriveInfo)
                        Me.LoadFiles(clickedDrive.RootDirectory, "")
                    ElseIf TypeOf treeNode.Tag Is DirectoryInfo Then
                        Me.LoadFiles(DirectCast(treeNode.Tag, DirectoryInfo), "")
                    ElseIf CompilerServices.Operators.CompareString(Strings.Left(Convert.ToString(treeNode.Tag), IntConstants.GetFlag(75528)), StringResources.GetString(11536), IntConstants.GetFlag(75532) <> 0) = 0 Then
                        Me.LoadFiles(New IO.DirectoryInfo(Convert.ToString(treeNode.Tag)), "")
                    End If
                Else
                    Me.LoadFiles(Nothing, Convert.ToString(treeNode.Tag))
                End If
                Dim bLoggedDone As Boolean = ReportRunner.jnJNRRLogFileUpdate(StringResources.GetString(330606))
            End If
        End If
    End Sub

    Private Sub MyTreeView_BeforeExpand(ByVal sender As System.Object, ByVal e As DevComponents.AdvTree.AdvTreeNodeCancelEventArgs) Handles MyTreeView.BeforeExpand
        Dim bLogged As Boolean = ReportRunner.jnJNRRLogFileUpdate(StringResources.GetString(330637))
        If TreeNodeIsFolder.GetValue(e.Node) Then
            Try
                Me.treeFiles.SelectNode(e.Node, CType(IntConstants.GetFlag(75536), DevComponents.AdvTree.eTreeAction))
                Dim treeNode As Node = e.Node
                ' A child count at or below a flag threshold marks a folder whose subfolders have
                ' not been loaded yet. LoadDirectories fills them in, and files load only when it
                ' returns True.
                If treeNode.Nodes.Count <= IntConstants.GetFlag(75540) Then
                    If CompilerServices.Operators.CompareString(strEnterpriseUserReportTags, StringResources.GetString(326000), IntConstants.GetFlag(75544) <> 0) = 0 Then
                        If TypeOf treeNode.Tag Is DriveInfo Then
                            Me.treeFiles.UseWaitCursor = True
                            Dim clickedDrive As DriveInfo = DirectCast(treeNode.Tag, DriveInfo)
                            Dim bEnoughPrivsToAccessDirectory As Boolean = Me.LoadDirectories(treeNode, clickedDrive.RootDirectory)
                            ' Expand visibility is set from a flag once the drive's children have
                            ' been loaded.
                            treeNode.ExpandVisibility = CType(IntConstants.GetFlag(75548), DevComponents.AdvTree.eNodeExpandVisibility)
                            Me.treeFiles.UseWaitCursor = IntConstants.GetFlag(75552) <> 0
                            ' When the viewer is still starting up, the directories still load but
                            ' the file list does not.
                            If bEnoughPrivsToAccessDirectory And bViewerStartupComplete Then
                                Me.LoadFiles(clickedDrive.RootDirectory, "")
                            End If
                        ElseIf TypeOf treeNode.Tag Is DirectoryInfo Then
                            If Me.LoadDirectories(treeNode, DirectCast(treeNode.Tag, DirectoryInfo)) And bViewerStartupComplete Then
                                Me.LoadFiles(DirectCast(treeNode.Tag, DirectoryInfo), "")
                            End If
                        ElseIf CompilerServices.Operators.CompareString(Strings.Left(Convert.ToString(treeNode.Tag), IntConstants.GetFlag(75556)), StringResources.GetString(11536), IntConstants.GetFlag(75560) <> 0) = 0 Then
                            ' Unlike the drive and DirectoryInfo branches, this path-string branch
                            ' loads files whenever LoadDirectories returns True, without checking
                            ' bViewerStartupComplete.
                            If Me.LoadDirectories(treeNode, New IO.DirectoryInfo(Convert.ToString(treeNode.Tag))) Then
                                Me.LoadFiles(New IO.DirectoryInfo(Convert.ToString(treeNode.Tag)), "")
                            End If
                        End If
                    Else
                        Me.LoadFiles(Nothing, Convert.ToString(treeNode.Tag))
                    End If
                    ' Returning here keeps the reload-only block below from loading the same files
                    ' a second time. It also means the closing log line is not written on this
                    ' path.
                    Return
                End If

                ' A folder whose children are already loaded only gets its file list refreshed;
                ' LoadDirectories is not called again.
                If CompilerServices.Operators.CompareString(strEnterpriseUserReportTags, StringResources.GetString(326000), IntConstants.GetFlag(75564) <> 0) = 0 Then
                    If TypeOf treeNode.Tag Is DriveInfo Then
                        Dim clickedDrive As DriveInfo = DirectCast(treeNode.Tag, DriveInfo)
                        Me.LoadFiles(clickedDrive.RootDirectory, "")
                    ElseIf TypeOf treeNode.Tag Is DirectoryInfo Then
                        Me.LoadFiles(DirectCast(treeNode.Tag, DirectoryInfo), "")
                    ElseIf CompilerServices.Operators.CompareString(Strings.Left(Convert.ToString(treeNode.Tag), IntConstants.GetFlag(75568)), StringResources.GetString(11536), IntConstants.GetFlag(75572) <> 0) = 0 Then
                        Me.LoadFiles(New IO.DirectoryInfo(Convert.ToString(treeNode.Tag)), "")
                    End If
                Else
                    Me.LoadFiles(Nothing, Convert.ToString(treeNode.Tag))
                End If
            Catch ex As System.Exception
                ' Any exception from loading shows an information message, then
                ' TreeSelectionScroller is called with this form to adjust the tree's view.
                jnFunctions.jnMsgBoxOKInformation(StringResources.GetString(330648))
                TreeSelectionScroller.Invoke(Me)
            End Try
            ' Reached after the reload-only block or after a handled exception, but not after a
            ' first-time population.
            ReportRunner.jnJNRRLogFileUpdate(StringResources.GetString(330796))
        End If
    End Sub

End Class
