Imports System.IO
Imports DevComponents.AdvTree
Imports Singletons

Partial Public Class frmMAINViewer
    Inherits DevComponents.DotNetBar.Office2007RibbonForm

    ''' <summary>
    ''' Turns the report-debugging setting on, logs details and shows the user where the log files
    ''' are and how to restart.
    ''' </summary>
    Private Sub ButtonItemDebugOn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonItemDebugOn.Click
        ' The early return keeps a second click from rewriting the setting and repeating the
        ' message.
        If SelfHolder0193.Compare(Marker0202.GetTypeName(InstanceHolder242.Combine(StringResources.GetString(6725), StringResources.GetString(205493))),
                                  StringResources.GetString(40149),
                                  IntConstants.GetFlag(75456) <> 0) = 0 Then
            SingletonHolder10611.Invoke(StringResources.GetString(329877))
            Return
        End If

        SingletonMarker027.Invoke(StringResources.GetString(6725), StringResources.GetString(205493), StringResources.GetString(40149))
        Dim bCheckResult As Boolean = StaticHolder0602.Invoke()
        SelfReferenceHolder70.Log(StringResources.GetString(205542))
        Dim bLoggedFirst As Boolean = SelfReferenceHolder70.Log(InstanceHolder06410.Build(StringResources.GetString(8638),
                                                                InstanceHolder0592.GetValue(InstanceHolder1202.GetValue(AudioBuilder.GetValue(InstanceHolder1208.Current())))))
        Dim bLoggedSecond As Boolean = SelfReferenceHolder70.Log(InstanceHolder06410.Build(StringResources.GetString(8711), Marker031.Invoke()))
        Dim bLoggedThird As Boolean = SelfReferenceHolder70.Log(InstanceHolder06410.Build(StringResources.GetString(8770),
                                                                InstanceHolder0592.GetValue(SingletonHolder0508.Invoke())))

        ' The upper bound is the count minus one, so every index on the lines below must fall in
        ' that range or the assignment throws.
        Dim strMessage(IntConstants.GetFlag(75460) - 1) As String
        strMessage(IntConstants.GetFlag(75464)) = StringResources.GetString(205599)
        ' The log file name and folder go into the message so the user knows where to look after
        ' restarting.
        strMessage(IntConstants.GetFlag(75468)) = ReportRunner.strProductLogFileName
        strMessage(IntConstants.GetFlag(75472)) = StringResources.GetString(205690)
        strMessage(IntConstants.GetFlag(75476)) = InstanceHolder1208.Current().gAppLogFileFolder
        strMessage(IntConstants.GetFlag(75480)) = StringResources.GetString(329952)

        SingletonHolder10611.Invoke(SharedHolder107.Invoke(strMessage))
        SingletonHolder10611.Invoke(StringResources.GetString(330258))

    End Sub

    Private Sub RibbonTabExit_MouseUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles RibbonTabExit.MouseUp
        If SelfReferenceHolder149.GetValue(InstanceHolder0323.GetValue(Me)) Then
            Oak.Invoke(Me)
        End If
    End Sub

    ''' <summary>
    ''' Shows the task and progress value in the status area.
    ''' </summary>
    Public Sub jnRefreshViewerStatus(ByVal strTask As String, ByVal intProgressUpdate As Integer)
        Holder055.GetValue(InstanceHolder09413.GetValue(Me),
                           SingletonHolder13914.AppendMessage(strTask, StringResources.GetString(26845), SingletonHolder0122.Invoke(intProgressUpdate), StringResources.GetString(206339)))
        InstanceHolder01713.GetValue(InstanceHolder1208.Current())
    End Sub


    ''' <summary>
    ''' A news record is loaded only when the status is empty or matches one of two values, and only
    ''' while the control query returns False.
    ''' </summary>
    Private Sub jnCheckToClearViewerStatusMessageAndLoadANewsRecord()

        If SelfHolder0193.Compare(Holder030.GetValue(InstanceHolder09413.GetValue(Me)), "", IntConstants.GetFlag(75484) <> 0) <> 0 Then
            If SelfHolder0193.Compare(Marker0202.GetTypeName(InstanceHolder01320.Invoke(Holder030.GetValue(InstanceHolder09413.GetValue(Me)), IntConstants.GetFlag(75488))),
                                      Marker0202.GetTypeByName(StringResources.GetString(330556)),
                                      IntConstants.GetFlag(75492) <> 0) = IntConstants.GetFlag(75496) _
                Or SelfHolder0193.Compare(Marker0202.GetTypeName(InstanceHolder01320.Invoke(Holder030.GetValue(InstanceHolder09413.GetValue(Me)), IntConstants.GetFlag(75500))),
                                          Marker0202.GetTypeByName(StringResources.GetString(330567)),
                                          IntConstants.GetFlag(75504) <> 0) = IntConstants.GetFlag(75508) Then
                If Not ControlQuery.GetValue(SingletonHolder0624.GetValue(Me)) Then
                    SingletonHolder0684.GetValue(SingletonHolder0624.GetValue(Me))
                    DefaultHolder132.Invoke()
                    Return
                End If
            End If
        ElseIf Not ControlQuery.GetValue(SingletonHolder0624.GetValue(Me)) Then
            SingletonHolder0684.GetValue(SingletonHolder0624.GetValue(Me))
            DefaultHolder132.Invoke()
        End If

    End Sub

    Private Sub MyTreeView_AfterCollapse(ByVal sender As System.Object, ByVal e As DevComponents.AdvTree.AdvTreeNodeEventArgs) Handles MyTreeView.AfterCollapse
        Dim bLogged As Boolean = SelfReferenceHolder70.Log(StringResources.GetString(330582))
        ' Only folder nodes are passed to the tree helper; other nodes collapse with no extra
        ' work.
        If TreeNodeIsFolder.GetValue(e.Node) Then
            InstanceHolder07213.GetValue(FormAccessor.GetValue(Me), e.Node, CType(IntConstants.GetFlag(75512), DevComponents.AdvTree.eTreeAction))
        End If
    End Sub

    Private Sub MyTreeView_AfterExpand(ByVal sender As System.Object, ByVal e As DevComponents.AdvTree.AdvTreeNodeEventArgs) Handles MyTreeView.AfterExpand
        If TreeNodeIsFolder.GetValue(e.Node) Then
            InstanceHolder07213.GetValue(FormAccessor.GetValue(Me), e.Node, CType(IntConstants.GetFlag(75516), DevComponents.AdvTree.eTreeAction))
        End If
    End Sub

    Private Sub MyTreeView_AfterNodeSelect(ByVal sender As System.Object, ByVal e As DevComponents.AdvTree.AdvTreeNodeEventArgs) Handles MyTreeView.AfterNodeSelect
        Dim bLogged As Boolean = SelfReferenceHolder70.Log(StringResources.GetString(330593))

        If Not (e.Node Is Nothing Or If(bViewerStartupComplete, 1, 0) = IntConstants.GetFlag(75520)) Then
            If TreeNodeIsFolder.GetValue(e.Node) Then
                Dim treeNode As Node = e.Node
                ' Drive and folder branches pass an empty string as text, and the else branch
                ' passes Nothing as the folder, so the listing call gets one or the other.
                If SelfHolder0193.Compare(strEnterpriseUserReportTags, StringResources.GetString(326000), IntConstants.GetFlag(75524) <> 0) = 0 Then
                    If TypeOf SingletonHolder0056.GetValue(treeNode) Is DriveInfo Then
                        Dim clickedDrive As DriveInfo = DirectCast(SingletonHolder0056.GetValue(treeNode), DriveInfo)
                        SingletonHolder04411.Invoke(Me, InstanceHolder1462.GetValue(clickedDrive), "")
                    ElseIf TypeOf SingletonHolder0056.GetValue(treeNode) Is DirectoryInfo Then
                        SingletonHolder04411.Invoke(Me, DirectCast(SingletonHolder0056.GetValue(treeNode), DirectoryInfo), "")
                    ElseIf SelfHolder0193.Compare(InstanceHolder01320.Invoke(Token132.ToText(SingletonHolder0056.GetValue(treeNode)), IntConstants.GetFlag(75528)),
                                                  StringResources.GetString(11536),
                                                  IntConstants.GetFlag(75532) <> 0) = 0 Then
                        Holder024.Invoke(Me, Token132.ToText(SingletonHolder0056.GetValue(treeNode)))
                    End If
                Else
                    SingletonHolder04411.Invoke(Me, Nothing, Token132.ToText(SingletonHolder0056.GetValue(treeNode)))
                End If
                Dim bLoggedDone As Boolean = SelfReferenceHolder70.Log(StringResources.GetString(330606))
            End If
        End If
    End Sub

    ''' <summary>
    ''' The whole body is inside Try, and e.Cancel is never set, so the node still expands after a
    ''' failure.
    ''' </summary>
    Private Sub MyTreeView_BeforeExpand(ByVal sender As System.Object, ByVal e As DevComponents.AdvTree.AdvTreeNodeCancelEventArgs) Handles MyTreeView.BeforeExpand
        Dim bLogged As Boolean = SelfReferenceHolder70.Log(StringResources.GetString(330637))
        If TreeNodeIsFolder.GetValue(e.Node) Then
            Try
                InstanceHolder07213.GetValue(FormAccessor.GetValue(Me), e.Node, CType(IntConstants.GetFlag(75536), DevComponents.AdvTree.eTreeAction))
                Dim treeNode As Node = e.Node
                ' This path loads the children and returns; the path below only lists the node's
                ' contents.
                If Fennel2.GetValue(Barite.GetValue(treeNode)) <= IntConstants.GetFlag(75540) Then
                    If SelfHolder0193.Compare(strEnterpriseUserReportTags, StringResources.GetString(326000), IntConstants.GetFlag(75544) <> 0) = 0 Then
                        If TypeOf SingletonHolder0056.GetValue(treeNode) Is DriveInfo Then
                            TreeExpandHelper.GetValue(FormAccessor.GetValue(Me))
                            Dim clickedDrive As DriveInfo = DirectCast(SingletonHolder0056.GetValue(treeNode), DriveInfo)
                            Dim bEnoughPrivsToAccessDirectory As Boolean = InstanceHolder1319.Invoke(Me, treeNode, InstanceHolder1462.GetValue(clickedDrive))
                            InstanceHolder14519.GetValue(treeNode, CType(IntConstants.GetFlag(75548), DevComponents.AdvTree.eNodeExpandVisibility))
                            SentinelHolder092.GetValue(FormAccessor.GetValue(Me), IntConstants.GetFlag(75552) <> 0)
                            If bEnoughPrivsToAccessDirectory And bViewerStartupComplete Then
                                SingletonHolder04411.Invoke(Me, InstanceHolder1462.GetValue(clickedDrive), "")
                            End If
                        ElseIf TypeOf SingletonHolder0056.GetValue(treeNode) Is DirectoryInfo Then
                            ' VB's And evaluates both operands, so the children load even when
                            ' startup is incomplete.
                            If InstanceHolder1319.Invoke(Me, treeNode, DirectCast(SingletonHolder0056.GetValue(treeNode), DirectoryInfo)) And bViewerStartupComplete Then
                                SingletonHolder04411.Invoke(Me, DirectCast(SingletonHolder0056.GetValue(treeNode), DirectoryInfo), "")
                            End If
                        ElseIf SelfHolder0193.Compare(InstanceHolder01320.Invoke(Token132.ToText(SingletonHolder0056.GetValue(treeNode)), IntConstants.GetFlag(75556)),
                                                      StringResources.GetString(11536),
                                                      IntConstants.GetFlag(75560) <> 0) = 0 Then
                            ' The tag text is handed on only when this returns True.
                            If Marker0072.Invoke(Me, treeNode, Token132.ToText(SingletonHolder0056.GetValue(treeNode))) Then
                                Holder024.Invoke(Me, Token132.ToText(SingletonHolder0056.GetValue(treeNode)))
                            End If
                        End If
                    Else
                        SingletonHolder04411.Invoke(Me, Nothing, Token132.ToText(SingletonHolder0056.GetValue(treeNode)))
                    End If
                    Return
                End If

                If SelfHolder0193.Compare(strEnterpriseUserReportTags, StringResources.GetString(326000), IntConstants.GetFlag(75564) <> 0) = 0 Then
                    If TypeOf SingletonHolder0056.GetValue(treeNode) Is DriveInfo Then
                        Dim clickedDrive As DriveInfo = DirectCast(SingletonHolder0056.GetValue(treeNode), DriveInfo)
                        SingletonHolder04411.Invoke(Me, InstanceHolder1462.GetValue(clickedDrive), "")
                    ElseIf TypeOf SingletonHolder0056.GetValue(treeNode) Is DirectoryInfo Then
                        SingletonHolder04411.Invoke(Me, DirectCast(SingletonHolder0056.GetValue(treeNode), DirectoryInfo), "")
                    ElseIf SelfHolder0193.Compare(InstanceHolder01320.Invoke(Token132.ToText(SingletonHolder0056.GetValue(treeNode)), IntConstants.GetFlag(75568)),
                                                  StringResources.GetString(11536),
                                                  IntConstants.GetFlag(75572) <> 0) = 0 Then
                        Holder024.Invoke(Me, Token132.ToText(SingletonHolder0056.GetValue(treeNode)))
                    End If
                Else
                    SingletonHolder04411.Invoke(Me, Nothing, Token132.ToText(SingletonHolder0056.GetValue(treeNode)))
                End If
            Catch ex As System.Exception
                SingletonHolder10611.Invoke(StringResources.GetString(330648))
                ScrollMarker.Invoke(Me)
            End Try
            SelfReferenceHolder70.Log(StringResources.GetString(330796))
        End If
    End Sub

End Class
