Imports Singletons

Partial Public Class frmCrystalViewerExportOptions
    Inherits DevComponents.DotNetBar.Office2007Form

    ''' <summary>
    ''' Returns whether the destination was accepted. The recent-folder list is updated only for a
    ''' non-empty destination, and only when that folder is not already listed.
    ''' </summary>
    Friend Function SaveDefaultExportSettings() As Boolean
        Dim result As Boolean
        ' Temporary-only exports never touch the stored folder list. The result here comes from a
        ' constant flag.
        If bTempExportsOnly Then
            result = IntConstants.GetFlag(38468) <> 0
        Else
            Dim saved As Boolean = IntConstants.GetFlag(38472) <> 0
            ' An empty destination shows a message and leaves the stored folders unchanged.
            If SelfHolder0193.Compare(SelfHolder0773.FormatValues(SelfHolder0502.CountItems(InstanceHolder03512.Invoke(Me))), "", IntConstants.GetFlag(38476) <> 0) = 0 Then
                DefaultHolder083.Invoke(StringResources.GetString(214675), CType(IntConstants.GetFlag(38480), MsgBoxStyle), Nothing)
                saved = IntConstants.GetFlag(38484) <> 0
            Else
                Try
                    If Marker120.Invoke(InstanceHolder14712.Invoke(Me)) Then
                        Dim found As Boolean = IntConstants.GetFlag(38488) <> 0
                        ' The scan runs over every list item and does not stop at the first match.
                        ' A match in any position suppresses storing the folder.
                        If Myrtle.Invoke(WrenSlot.Invoke(InstanceHolder14712.Invoke(Me))) > IntConstants.GetFlag(38492) Then
                            For index As Integer = IntConstants.GetFlag(38500) To Myrtle.Invoke(WrenSlot.Invoke(InstanceHolder14712.Invoke(Me))) - IntConstants.GetFlag(38496) Step IntConstants.GetFlag(38512)
                                If SelfHolder0193.Compare(Marker0202.GetTypeName(SelfHolder0773.FormatValues(Token132.ToText(SingletonHolder1344.Invoke(WrenSlot.Invoke(InstanceHolder14712.Invoke(Me)), index)))), Marker0202.GetTypeName(InstanceHolder08420.Invoke(SelfHolder0773.FormatValues(SelfHolder0502.CountItems(InstanceHolder03512.Invoke(Me))))), IntConstants.GetFlag(38504) <> 0) = 0 Then
                                    found = IntConstants.GetFlag(38508) <> 0
                                End If
                            Next
                        End If
                        ' Only the first empty stored slot is filled. Once every slot in the range
                        ' holds a value, a new folder is not stored.
                        If Not found Then
                            Dim slot As Integer = IntConstants.GetFlag(38516)
                            Do
                                ' Slots are keyed by resource 214732 plus the slot number. Load
                                ' reads the same keys, so both methods must keep the same slot
                                ' range.
                                If SelfHolder0193.Compare(SelfHolder1352.Format(SelfReferenceHolder96.Invoke(InstanceHolder06410.Build(StringResources.GetString(214732), SingletonHolder0122.Invoke(slot)), IntConstants.GetFlag(38520) <> 0), StringResources.GetString(573), ""), "", IntConstants.GetFlag(38524) <> 0) = 0 Then
                                    Holder064.Invoke(InstanceHolder06410.Build(StringResources.GetString(214732), SingletonHolder0122.Invoke(slot)), InstanceHolder08420.Invoke(SelfHolder0773.FormatValues(SelfHolder0502.CountItems(InstanceHolder03512.Invoke(Me)))), IntConstants.GetFlag(38528) <> 0)
                                    Exit Do
                                End If
                                slot += IntConstants.GetFlag(38532)
                            Loop While slot <= IntConstants.GetFlag(38536)
                        End If
                    End If
                Catch ex As Exception
                    ' Errors are logged and not rethrown, so the result stays the value set before
                    ' the try block.
                    SelfReferenceHolder70.Log(InstanceHolder06410.Build(StringResources.GetString(214777), Bryony.GetMessage(ex)))
                End Try
            End If
            result = saved
        End If
        Return result
    End Function

    ''' <summary>
    ''' Fills the recent-folder list from the stored slots, in slot order.
    ''' </summary>
    Friend Sub LoadDefaultExportSettings()
        If Not bTempExportsOnly Then
            Dim folder As String = ""
            Try
                Dim slot As Integer = IntConstants.GetFlag(38540)
                Do
                    folder = SelfHolder1352.Format(SelfReferenceHolder96.Invoke(InstanceHolder06410.Build(StringResources.GetString(214732), SingletonHolder0122.Invoke(slot)), IntConstants.GetFlag(38544) <> 0), StringResources.GetString(573), "")
                    ' Empty slots are skipped, so the list order follows the slot numbers with the
                    ' gaps removed.
                    If SelfHolder0193.Compare(folder, "", IntConstants.GetFlag(38548) <> 0) <> 0 Then
                        ComboItemAdder.Invoke(WrenSlot.Invoke(InstanceHolder14712.Invoke(Me)), folder)
                    Else
                        ' The empty slot is written back as an empty string, so the key holds a
                        ' stored value for later reads.
                        Holder064.Invoke(InstanceHolder06410.Build(StringResources.GetString(214732), SingletonHolder0122.Invoke(slot)), "", IntConstants.GetFlag(38552) <> 0)
                    End If
                    slot += IntConstants.GetFlag(38556)
                Loop While slot <= IntConstants.GetFlag(38560)
            Catch ex As Exception
                SelfReferenceHolder70.Log(InstanceHolder06410.Build(StringResources.GetString(214890), Bryony.GetMessage(ex)))
            End Try
        End If
    End Sub

    Private Sub JnButtonCancel_Click(sender As Object, e As EventArgs) Handles JnButtonCancel.Click
        ' The flag is set before Oak.Invoke(Me), so anything that runs during that call sees the
        ' new value.
        bCancelFormClosing = IntConstants.GetFlag(38564) <> 0
        Oak.Invoke(Me)
    End Sub

    Private Sub ComboBoxOutputFormat_SelectedValueChanged(sender As Object, e As EventArgs) Handles ComboBoxOutputFormat.SelectedValueChanged
        ' Temporary-only exports take the destination from Holder1304. No extension is applied.
        If bTempExportsOnly Then
            SingletonHolder05112.AddItem(InstanceHolder03512.Invoke(Me), Holder1304.Invoke(Me))
        ElseIf SelfHolder0193.Compare(Marker0202.GetTypeName(ReportRunner.jnCrystalFormatTypes(SingletonHolder079.Invoke(SingletonHolder0548.Invoke(Me))).Ext), StringResources.GetString(215028), IntConstants.GetFlag(38568) <> 0) <> 0 Then
            SingletonHolder05112.AddItem(InstanceHolder03512.Invoke(Me), SingletonHolder13914.AppendMessage(StringResources.GetString(215037), InstanceHolder11722.Invoke(SelfHolder0502.CountItems(InstanceHolder03512.Invoke(Me))), StringResources.GetString(8708), ReportRunner.jnCrystalFormatTypes(SingletonHolder079.Invoke(SingletonHolder0548.Invoke(Me))).Ext))
            SingletonHolder0124.Invoke(InstanceHolder04812.Invoke(Me), ReportRunner.jnCrystalFormatTypes(SingletonHolder079.Invoke(SingletonHolder0548.Invoke(Me))).Ext)
        Else
            SingletonHolder10611.Invoke(StringResources.GetString(215054))
            SingletonHolder05112.AddItem(InstanceHolder03512.Invoke(Me), "")
        End If
        ' The early return means the second group of enable calls runs only when this comparison
        ' fails. Both groups set the same four controls.
        If SelfHolder0193.Compare(InstanceHolder01320.Invoke(ReportRunner.jnCrystalFormatTypes(SingletonHolder079.Invoke(SingletonHolder0548.Invoke(Me))).Code, IntConstants.GetFlag(38572)), StringResources.GetString(214292), IntConstants.GetFlag(38576) <> 0) = 0 Then
            ControlEnabler2.Invoke(SingletonHolder10810.Invoke(Me), IntConstants.GetFlag(38580) <> 0)
            ControlEnabler2.Invoke(InstanceHolder06519.Invoke(Me), IntConstants.GetFlag(38584) <> 0)
            ControlEnabler2.Invoke(Holder0242.Invoke(Me), IntConstants.GetFlag(38588) <> 0)
            ControlEnabler2.Invoke(Holder0342.Invoke(Me), IntConstants.GetFlag(38592) <> 0)
            Return
        End If
        ControlEnabler2.Invoke(SingletonHolder10810.Invoke(Me), IntConstants.GetFlag(38596) <> 0)
        ControlEnabler2.Invoke(InstanceHolder06519.Invoke(Me), IntConstants.GetFlag(38600) <> 0)
        ControlEnabler2.Invoke(Holder0242.Invoke(Me), IntConstants.GetFlag(38604) <> 0)
        ControlEnabler2.Invoke(Holder0342.Invoke(Me), IntConstants.GetFlag(38608) <> 0)
    End Sub

    ''' <summary>
    ''' Ignored for temporary-only exports and when the selected index is 0.
    ''' </summary>
    Private Sub ComboBoxPreviousOutputFolders_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBoxPreviousOutputFolders.SelectedIndexChanged
        If Not bTempExportsOnly Then
            If SingletonHolder079.Invoke(InstanceHolder14712.Invoke(Me)) <> 0 Then
                Dim fileName As String = InstanceHolder08420.Invoke(SelfHolder0502.CountItems(InstanceHolder03512.Invoke(Me)))
                ' The destination text is rewritten only when it differs from the selected entry.
                If SelfHolder0193.Compare(fileName, SelfHolder068.GetSettings(InstanceHolder14712.Invoke(Me)), IntConstants.GetFlag(38612) <> 0) <> 0 Then
                    SingletonHolder05112.AddItem(InstanceHolder03512.Invoke(Me), SelfHolder1352.Format(SelfHolder0502.CountItems(InstanceHolder03512.Invoke(Me)), fileName, SelfHolder068.GetSettings(InstanceHolder14712.Invoke(Me))))
                End If
            End If
        End If
    End Sub

    Private Sub JnButtonBrowseDest_Click(sender As Object, e As EventArgs) Handles JnButtonBrowseDest.Click
        Try
            Dim selectedPath As String = ""
            ' The dialog starts from the current destination when that path exists. Otherwise it
            ' falls back to gOutputFolder with an empty name.
            If SelfHolder115.Exists(InstanceHolder08420.Invoke(SelfHolder0502.CountItems(InstanceHolder03512.Invoke(Me)))) Then
                SingletonHolder13813.Invoke(InstanceHolder04812.Invoke(Me), InstanceHolder08420.Invoke(SelfHolder0502.CountItems(InstanceHolder03512.Invoke(Me))))
                InstanceHolder01010.Invoke(InstanceHolder04812.Invoke(Me), SelfHolder0502.CountItems(InstanceHolder03512.Invoke(Me)))
            Else
                SingletonHolder13813.Invoke(InstanceHolder04812.Invoke(Me), InstanceHolder1208.Current().gOutputFolder)
                InstanceHolder01010.Invoke(InstanceHolder04812.Invoke(Me), "")
            End If
            ' Formats whose extension matches resource 215028 pick a folder. All other formats
            ' pick a file.
            If SelfHolder0193.Compare(ReportRunner.jnCrystalFormatTypes(SingletonHolder079.Invoke(SingletonHolder0548.Invoke(Me))).Ext, StringResources.GetString(215028), IntConstants.GetFlag(38616) <> 0) = 0 Then
                SingletonHolder1184.Invoke(FolderDialogHost.Invoke(Me), CType(IntConstants.GetFlag(38620), Environment.SpecialFolder))
                InstanceHolder07511.Invoke(FolderDialogHost.Invoke(Me), SingletonHolder0616.Invoke(InstanceHolder04812.Invoke(Me)))
                Sentinel402.Invoke(FolderDialogHost.Invoke(Me), IntConstants.GetFlag(38624) <> 0)
                SharedHolder0372.Invoke(FolderDialogHost.Invoke(Me), StringResources.GetString(215184))
                DialogRunner.Invoke(FolderDialogHost.Invoke(Me))
                selectedPath = SentinelHolder018.Invoke(FolderDialogHost.Invoke(Me))
            Else
                InstanceHolder782.Invoke(InstanceHolder04812.Invoke(Me), StringResources.GetString(215235))
                InstanceHolder11610.Invoke(InstanceHolder04812.Invoke(Me), IntConstants.GetFlag(38628) <> 0)
                ExportCheckSetter.Invoke(InstanceHolder04812.Invoke(Me), IntConstants.GetFlag(38632) <> 0)
                KeenMantle.Invoke(InstanceHolder04812.Invoke(Me), IntConstants.GetFlag(38636) <> 0)
                Marker147.Invoke(InstanceHolder04812.Invoke(Me), StringResources.GetString(215274))
                DialogRunner.Invoke(InstanceHolder04812.Invoke(Me))
                selectedPath = InstanceHolder0558.Invoke(InstanceHolder04812.Invoke(Me))
            End If
            ' An empty result, such as from a cancelled dialog, leaves the destination unchanged.
            If SelfHolder0193.Compare(selectedPath, "", IntConstants.GetFlag(38640) <> 0) = 0 Then
                Return
            End If
            SingletonHolder05112.AddItem(InstanceHolder03512.Invoke(Me), selectedPath)
        Catch ex As Exception
            ' Any failure while browsing clears the destination text.
            SingletonHolder05112.AddItem(InstanceHolder03512.Invoke(Me), "")
        End Try
    End Sub

End Class
