Imports Singletons

Partial Public Class frmJob
    Inherits DevComponents.DotNetBar.Office2007Form

    Private Sub JnButtonFTPTest_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles JnButtonFTPOrSharepointOrTwitterTest.Click
        ' The caption is saved here and put back near the end of the handler. Steps before the
        ' route branches are outside any Try.
        Dim strCaption As String = InstanceHolder09714.GetText(SharedHolder033.GetTarget(Me))
        InstanceHolder13117.SetText(SharedHolder033.GetTarget(Me), StringResources.GetString(444522))
        ' The enabled state comes from a flag for the length of the test. A second flag sets
        ' it again once every branch has finished.
        ControlEnabler2.SetEnabled(SharedHolder033.GetTarget(Me), IntConstants.GetFlag(109428) <> 0)
        InstanceHolder1188.IsChecked(InstanceHolder13217.GetControl(Me))
        SettingsWatcher.Apply(SharedHolder033.GetTarget(Me))
        SelfReferenceHolder70.Log(Holder1332.BuildPath(StringResources.GetString(444537), SelfHolder068.GetSettings(SingletonHolder0247.GetControl(Me)), StringResources.GetString(444554)))
        SelfReferenceHolder70.Log(InstanceHolder06410.Build(StringResources.GetString(444587), SelfHolder0502.CountItems(InstanceHolder13217.GetControl(Me))))
        SelfReferenceHolder70.Log(InstanceHolder06410.Build(StringResources.GetString(444598), SelfHolder0502.CountItems(InstanceHolder00112.GetControl(Me))))
        SelfReferenceHolder70.Log(InstanceHolder06410.Build(StringResources.GetString(444621), SelfHolder0502.CountItems(SingletonHolder01611.GetControl(Me))))
        ' This type check returns 0 on a match. It is repeated inside the document-library
        ' branch and decides whether one more count is logged or a fixed message instead.
        If SelfHolder0193.Compare(Marker0202.GetTypeName(InstanceHolder242.Combine(StringResources.GetString(6725), StringResources.GetString(38571))), Marker0202.GetTypeByName(StringResources.GetString(38604)), IntConstants.GetFlag(109432) <> 0) = 0 Then
            SelfReferenceHolder70.Log(InstanceHolder06410.Build(StringResources.GetString(444630), SelfHolder0502.CountItems(InstanceHolder11220.GetControl(Me))))
        Else
            SelfReferenceHolder70.Log(StringResources.GetString(444651))
        End If

        ' The route is read once, from the same setting logged above. A value matching none of
        ' the four branches runs no test, and only the caption and enabled state are reset.
        Dim strMode As String = SelfHolder068.GetSettings(SingletonHolder0247.GetControl(Me))

        If SelfHolder0193.Compare(strMode, StringResources.GetString(113550), IntConstants.GetFlag(109436) <> 0) = 0 Then
            ' Run returns a Boolean. True shows the success message; False passes the same
            ' text to CopyFile and Log.
            If InstanceHolder07311.Run(SelfHolder0502.CountItems(InstanceHolder13217.GetControl(Me)), SelfHolder0502.CountItems(SingletonHolder01611.GetControl(Me)), SelfHolder0502.CountItems(InstanceHolder11220.GetControl(Me)), SelfHolder0773.FormatValues(SelfHolder0502.CountItems(InstanceHolder00112.GetControl(Me))), InstanceHolder06410.Build(InstanceHolder1208.Current().gAppDataFolder, StringResources.GetString(444688)), StringResources.GetString(444775), StringResources.GetString(444842)) Then
                SingletonHolder10611.Show(Holder1332.BuildPath(StringResources.GetString(444851), SelfHolder0502.CountItems(InstanceHolder00112.GetControl(Me)), StringResources.GetString(445125)))
            Else
                OsierHolder.CopyFile(StringResources.GetString(445257))
                SelfReferenceHolder70.Log(StringResources.GetString(445257))
            End If
            ' This is logged whether or not the send succeeded.
            SelfReferenceHolder70.Log(StringResources.GetString(445360))

        ElseIf SelfHolder0193.Compare(strMode, StringResources.GetString(418450), IntConstants.GetFlag(109440) <> 0) = 0 Then
            SelfReferenceHolder70.Log(StringResources.GetString(445433))
            ' When the type check matches, no upload is tried and the user only sees a
            ' message.
            If SelfHolder0193.Compare(Marker0202.GetTypeName(Holder1353.GetValue()), Marker0202.GetTypeByName(StringResources.GetString(218103)), IntConstants.GetFlag(109444) <> 0) = 0 Then
                SelfReferenceHolder70.Log(StringResources.GetString(445502))
                SelfReferenceHolder70.Log(StringResources.GetString(445547))
                SingletonHolder10611.Show(StringResources.GetString(445729))
            Else
                ' The three counts are assigned before any property of the object is logged,
                ' so the logged values reflect this job's settings.
                Dim objSharepoint As jnClassSharepointOnlineAnd2013 = Holder0873.Create()
                SelfReferenceHolder70.Log(StringResources.GetString(445911))
                Try
                    StaticHolder1252.Assign(objSharepoint, SelfHolder0502.CountItems(InstanceHolder13217.GetControl(Me)))
                    SingletonHolder0854.Assign(objSharepoint, SelfHolder0502.CountItems(SingletonHolder01611.GetControl(Me)))
                    SentinelEmber.Assign(objSharepoint, SelfHolder0502.CountItems(InstanceHolder11220.GetControl(Me)))
                    SelfReferenceHolder70.Log(InstanceHolder06410.Build(StringResources.GetString(445978), KiteSlot2.GetValue(objSharepoint)))
                    SelfReferenceHolder70.Log(InstanceHolder06410.Build(StringResources.GetString(446011), SelfHolder0502.CountItems(InstanceHolder00112.GetControl(Me))))
                    SelfReferenceHolder70.Log(InstanceHolder06410.Build(StringResources.GetString(446050), InstanceHolder09513.GetValue(objSharepoint)))
                    If SelfHolder0193.Compare(Marker0202.GetTypeName(InstanceHolder242.Combine(StringResources.GetString(6725), StringResources.GetString(38571))), Marker0202.GetTypeByName(StringResources.GetString(38604)), IntConstants.GetFlag(109448) <> 0) = 0 Then
                        SelfReferenceHolder70.Log(InstanceHolder06410.Build(StringResources.GetString(446081), InstanceHolder0402.GetValue(objSharepoint)))
                    Else
                        SelfReferenceHolder70.Log(StringResources.GetString(446124))
                    End If
                    SelfReferenceHolder70.Log(Holder1332.BuildPath(StringResources.GetString(446183), InstanceHolder1208.Current().gAppDataFolder, StringResources.GetString(444688)))
                    ' The empty Catch lets the upload below go ahead even if this download
                    ' throws.
                    Try
                        SelfReferenceHolder70.Log(InstanceHolder06410.Build(StringResources.GetString(446236), SelfHolder0502.CountItems(InstanceHolder00112.GetControl(Me))))
                        SessionDownloader.Download(objSharepoint, SelfHolder0502.CountItems(InstanceHolder00112.GetControl(Me)))
                    Catch ex As Exception
                    End Try
                    SelfReferenceHolder70.Log(StringResources.GetString(446321))
                    ' The last argument is always an empty string in this call.
                    InstanceHolder0942.Execute(objSharepoint, SelfHolder0502.CountItems(InstanceHolder00112.GetControl(Me)), InstanceHolder06410.Build(InstanceHolder1208.Current().gAppDataFolder, StringResources.GetString(444688)), "")
                    SelfReferenceHolder70.Log(Holder1332.BuildPath(StringResources.GetString(446374), SelfHolder0502.CountItems(InstanceHolder00112.GetControl(Me)), StringResources.GetString(445125)))
                    SingletonHolder10611.Show(Holder1332.BuildPath(StringResources.GetString(446684), SelfHolder0502.CountItems(InstanceHolder00112.GetControl(Me)), StringResources.GetString(445125)))
                Catch ex As Exception
                    SelfReferenceHolder70.Log(InstanceHolder06410.Build(StringResources.GetString(447000), Bryony.GetMessage(ex)))
                    SingletonHolder10611.Show(InstanceHolder06410.Build(StringResources.GetString(447000), Bryony.GetMessage(ex)))
                End Try
                ' The reference is dropped on both the success and failure paths.
                objSharepoint = Nothing
            End If
            SelfReferenceHolder70.Log(StringResources.GetString(447150))

        ElseIf SelfHolder0193.Compare(strMode, StringResources.GetString(418471), IntConstants.GetFlag(109452) <> 0) = 0 Then
            SelfReferenceHolder70.Log(StringResources.GetString(447237))
            Try
                SelfReferenceHolder70.Log(StringResources.GetString(447320))
                Dim strExePath As String = InstanceHolder06410.Build(InstanceHolder08420.GetFolder(Marker031.GetCurrent()), StringResources.GetString(447452))
                ' The array length and every index come from flags. Entries alternate between
                ' a fixed label and a job value, and are joined in array order.
                Dim args(IntConstants.GetFlag(109456) - 1) As String
                args(IntConstants.GetFlag(109460)) = StringResources.GetString(447565)
                args(IntConstants.GetFlag(109464)) = SelfHolder0773.FormatValues(SelfHolder0502.CountItems(InstanceHolder13217.GetControl(Me)))
                args(IntConstants.GetFlag(109468)) = StringResources.GetString(447588)
                args(IntConstants.GetFlag(109472)) = SelfHolder0773.FormatValues(SelfHolder0502.CountItems(SingletonHolder01611.GetControl(Me)))
                args(IntConstants.GetFlag(109476)) = StringResources.GetString(447611)
                args(IntConstants.GetFlag(109480)) = SelfHolder0773.FormatValues(SelfHolder0502.CountItems(InstanceHolder00112.GetControl(Me)))
                args(IntConstants.GetFlag(109484)) = StringResources.GetString(447636)
                args(IntConstants.GetFlag(109488)) = InstanceHolder1208.Current().gAppDataFolder
                args(IntConstants.GetFlag(109492)) = StringResources.GetString(447675)
                args(IntConstants.GetFlag(109496)) = ReportRunner.strProductLogFileName
                Dim strArguments As String = SharedHolder107.Join(args)

                ' This is called before each start of the external program, including the
                ' retry.
                SentinelBramble.Create()
                Dim p As Process = SingletonHolder00213.Start(strExePath, strArguments)
                ' Wait blocks the window's thread until the program exits. The exit code is
                ' read before the process is closed and disposed.
                InstanceHolder0448.Wait(p)
                Dim exitCode As Integer = Token004.GetExitCode(p)
                SingletonHolder03212.Close(p)
                Marker030.DisposeList(p)

                ' Only an exit code of 0 counts as success. Any other value leads to the retry
                ' prompt.
                If exitCode = 0 Then
                    SelfReferenceHolder70.Log(Holder1332.BuildPath(StringResources.GetString(446374), SelfHolder0502.CountItems(InstanceHolder00112.GetControl(Me)), StringResources.GetString(445125)))
                    SingletonHolder10611.Show(Holder1332.BuildPath(StringResources.GetString(446684), SelfHolder0502.CountItems(InstanceHolder00112.GetControl(Me)), StringResources.GetString(445125)))
                Else
                    SelfReferenceHolder70.Log(StringResources.GetString(447788))
                    SingletonHolder10611.Show(StringResources.GetString(448036))
                    ' The retry runs only when the answer equals this flag.
                    If CInt(InstanceHolder1328.Ask(Holder1332.BuildPath(StringResources.GetString(448286), strExePath, StringResources.GetString(448970)))) = IntConstants.GetFlag(109500) Then
                        Try
                            SentinelBramble.Create()
                            SelfReferenceHolder70.Log(InstanceHolder06410.Build(StringResources.GetString(449176), strExePath))
                            ' The retry starts the program without the job's arguments.
                            Dim retryProcess As Process = InstanceHolder12718.Start(strExePath)
                            SelfReferenceHolder70.Log(StringResources.GetString(449293))
                            InstanceHolder0448.Wait(retryProcess)
                            SelfReferenceHolder70.Log(StringResources.GetString(449416))
                            SingletonHolder03212.Close(retryProcess)
                            Marker030.DisposeList(retryProcess)
                            SelfReferenceHolder70.Log(StringResources.GetString(449568))
                            ' This file is looked for in gAppFolder, not in gAppDataFolder
                            ' where the arguments point.
                            Dim strIniFile As String = InstanceHolder06410.Build(InstanceHolder1208.Current().gAppFolder, StringResources.GetString(449726))
                            If FileExistenceChecker2.Exists(strIniFile) Then
                                ' Values are copied into the job's controls only if the user
                                ' agrees to this second question.
                                If CInt(InstanceHolder1328.Ask(StringResources.GetString(449747))) = IntConstants.GetFlag(109504) Then
                                    SingletonHolder05112.AddItem(InstanceHolder13217.GetControl(Me), IniReader.Read(strIniFile, StringResources.GetString(449939), StringResources.GetString(449956), ""))
                                    SingletonHolder05112.AddItem(SingletonHolder01611.GetControl(Me), IniReader.Read(strIniFile, StringResources.GetString(449939), StringResources.GetString(449971), ""))
                                    SingletonHolder05112.AddItem(InstanceHolder00112.GetControl(Me), IniReader.Read(strIniFile, StringResources.GetString(449939), StringResources.GetString(332229), ""))
                                    SingletonHolder10611.Show(StringResources.GetString(449990))
                                End If
                                ' These keys are emptied whether or not the values were
                                ' accepted.
                                SingletonHolder0834.Write(strIniFile, StringResources.GetString(449939), StringResources.GetString(449956), "")
                                SingletonHolder0834.Write(strIniFile, StringResources.GetString(449939), StringResources.GetString(436018), "")
                                SingletonHolder0834.Write(strIniFile, StringResources.GetString(449939), StringResources.GetString(9164), "")
                                SingletonHolder0834.Write(strIniFile, StringResources.GetString(449939), StringResources.GetString(332229), "")
                            End If
                        Catch ex As Exception
                            ' A retry failure is logged and passed to CopyFile here. It is not
                            ' rethrown, so the outer Catch never sees it.
                            SelfReferenceHolder70.Log(InstanceHolder06410.Build(StringResources.GetString(450101), Bryony.GetMessage(ex)))
                            OsierHolder.CopyFile(InstanceHolder06410.Build(StringResources.GetString(450241), Bryony.GetMessage(ex)))
                        End Try
                    End If
                End If
            Catch ex As Exception
                ' Failures in this branch are only logged. No message box is shown.
                SelfReferenceHolder70.Log(InstanceHolder06410.Build(StringResources.GetString(450362), Bryony.GetMessage(ex)))
            End Try
            SelfReferenceHolder70.Log(StringResources.GetString(450530))

        ElseIf SelfHolder0193.Compare(strMode, StringResources.GetString(420707), IntConstants.GetFlag(109508) <> 0) = 0 Then
            SelfReferenceHolder70.Log(StringResources.GetString(450633))
            SingletonHolder10611.Show(StringResources.GetString(450738))
        End If

        ' Any exception that escapes before this point leaves the changed caption and enabled
        ' state in place.
        InstanceHolder13117.SetText(SharedHolder033.GetTarget(Me), strCaption)
        ControlEnabler2.SetEnabled(SharedHolder033.GetTarget(Me), IntConstants.GetFlag(109512) <> 0)
    End Sub

End Class
