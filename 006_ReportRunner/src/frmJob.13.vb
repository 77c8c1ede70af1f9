Imports Singletons

Partial Public Class frmJob

    Inherits DevComponents.DotNetBar.Office2007Form

#Region "Message Via Mail Functions"
    ''' <summary>
    ''' Returns whether the selected output format suits mail delivery. A set index is checked
    ''' against two accepted format codes. A zero index triggers a search of the format list for a
    ''' replacement.
    ''' </summary>
    Private Function jnValidateOutputFormatForMessageViaMail() As Boolean

        Dim bValid As Boolean = IntConstants.GetFlag(108564) <> 0

        If SingletonHolder079.Invoke(SharedHolder0163.Invoke(Me)) >= IntConstants.GetFlag(108568) Then

            Dim iFormat As Integer = SingletonHolder079.Invoke(SharedHolder0163.Invoke(Me))
            Dim sFormatCode As String = SelfHolder0773.FormatValues(Marker0202.GetTypeName(InstanceHolder01320.Run(InstanceHolder06410.Build(ReportRunner.jnCrystalFormatTypes(iFormat).Code, StringResources.GetString(214256)), IntConstants.GetFlag(108572))))

            ' The nested tests mean the format is rejected only when its code matches neither
            ' accepted code. A rejected format also has its index reset.
            If SelfHolder0193.Compare(sFormatCode, StringResources.GetString(437048), IntConstants.GetFlag(108576) <> 0) <> 0 Then
                If SelfHolder0193.Compare(sFormatCode, StringResources.GetString(437055), IntConstants.GetFlag(108580) <> 0) <> 0 Then
                    bValid = IntConstants.GetFlag(108584) <> 0
                    iFormat = IntConstants.GetFlag(108588)
                End If
            End If

            ' Only a zero index leads to the search and the write-back below. A nonzero accepted
            ' index is left as chosen.
            If iFormat = 0 Then
                Dim iLast As Integer = ReportRunner.jnCrystalFormatTypes.Count() - IntConstants.GetFlag(108592)
                iFormat = IntConstants.GetFlag(108596)
                ' The scan stops at the first entry whose code matches the target. Every entry
                ' passed over before it updates bValid.
                Do While iFormat <= iLast
                    If SelfHolder0193.Compare(SelfHolder0773.FormatValues(Marker0202.GetTypeName(InstanceHolder01320.Run(InstanceHolder06410.Build(ReportRunner.jnCrystalFormatTypes(iFormat).Code, StringResources.GetString(214256)), IntConstants.GetFlag(108600)))), StringResources.GetString(431490), IntConstants.GetFlag(108604) <> 0) = 0 Then
                        Exit Do
                    End If
                    bValid = IntConstants.GetFlag(108608) <> 0
                    iFormat += IntConstants.GetFlag(108612)
                Loop

                ' The index the scan stopped at becomes the form's selected format.
                InstanceHolder12221.Invoke(SharedHolder0163.Invoke(Me), iFormat)

                ' The warning appears only in one form mode and only when the format was judged
                ' invalid.
                If ModeProvider.Run(Me) = IntConstants.GetIntFactor(108616) AndAlso Not bValid Then
                    SingletonHolder10611.Run(StringResources.GetString(437062))
                End If
            End If
        End If

        Return bValid

    End Function

    Private Sub JnButtonBrowseReport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles JnButtonBrowseReport.Click

        Dim sReportFile As String = ""

        'Browse for the report file.
        If SelfHolder115.Exists(InstanceHolder08420.Run(SelfHolder0502.CountItems(SingletonHolder12614.Invoke(Me)))) Then
            ' Opens the dialog in the current report's folder when that path exists. Otherwise it
            ' falls back to a folder under the app data folder.
            SingletonHolder13813.Invoke(InstanceHolder11520.Invoke(Me), InstanceHolder08420.Run(SelfHolder0502.CountItems(SingletonHolder12614.Invoke(Me))))
        Else
            SingletonHolder13813.Invoke(InstanceHolder11520.Invoke(Me), InstanceHolder06410.Build(InstanceHolder1208.Current().gAppDataFolder, StringResources.GetString(15127)))
        End If

        InstanceHolder01010.Invoke(InstanceHolder11520.Invoke(Me), SelfHolder0502.CountItems(SingletonHolder12614.Invoke(Me)))

        ' This must come after the defaults above, because notification-only mode replaces both
        ' the start folder and the file name.
        If bMustSelectNotificationReportOnly Then
            SingletonHolder13813.Invoke(InstanceHolder11520.Invoke(Me), InstanceHolder06410.Build(InstanceHolder1208.Current().gAppDataFolder, StringResources.GetString(15150)))
            InstanceHolder01010.Invoke(InstanceHolder11520.Invoke(Me), StringResources.GetString(438586))
        End If

        InstanceHolder782.Invoke(InstanceHolder11520.Invoke(Me), StringResources.GetString(438659))
        KeenMantle.Invoke(InstanceHolder11520.Invoke(Me), IntConstants.GetFlag(108624) <> 0)
        Marker147.Invoke(InstanceHolder11520.Invoke(Me), StringResources.GetString(308427))

        Dim result As DialogResult = DialogRunner.Invoke(InstanceHolder11520.Invoke(Me))
        sReportFile = InstanceHolder0558.Invoke(InstanceHolder11520.Invoke(Me))

        ' An empty name means nothing was chosen, so the form is left unchanged.
        If SelfHolder0193.Compare(sReportFile, "", IntConstants.GetFlag(108628) <> 0) <> 0 Then

            ' This one file name is refused with a message before any form state changes.
            If Sentinel85.AreEqual(sReportFile, StringResources.GetString(15095)) Then
                SingletonHolder10611.Run(StringResources.GetString(438843))
                sReportFile = ""
                Exit Sub
            End If

            Dim bIsNotification As Boolean = FileBuilder.Run(Me, sReportFile)

            ' Both paths pass through the same conversion before comparing. Picking the report
            ' already set keeps its parameters and skips the refresh steps.
            If SelfHolder0193.Compare(SelfHolder0773.FormatValues(sReportFile), SelfHolder0773.FormatValues(SelfHolder0502.CountItems(SingletonHolder12614.Invoke(Me))), IntConstants.GetFlag(108632) <> 0) <> 0 Then
                SingletonHolder05112.AddItem(SingletonHolder12614.Invoke(Me), sReportFile)
                bDiffParameters = IntConstants.GetFlag(108636) <> 0
                SentinelHolder091.Invoke(SingletonHolder88.Invoke(Me), StringResources.GetString(428288))
                SingletonHolder09611.Run(Me)
                HandlerInvoker.Run(Me, Me, Nothing)
            End If

            ' Reset on every non-empty pick, even when the report is unchanged.
            bRecordSelectionChecked = IntConstants.GetFlag(108640) <> 0
            SelfReferenceHolder70.Log(InstanceHolder06410.Build(StringResources.GetString(428613), SelfHolder0502.CountItems(SingletonHolder12614.Invoke(Me))))

        End If

    End Sub

    'Function to check whether notification report exists or not.
    Friend Function jnCheckForNotificationReport(ByVal pstrReportFileName As String) As Boolean

        Dim bIsNotification As Boolean = IntConstants.GetFlag(108644) <> 0

        ' Only the file name part of the path is compared, so any folder holding that name counts
        ' as a notification report.
        If SelfHolder0193.Compare(Marker0202.GetTypeName(InstanceHolder0473.Run(pstrReportFileName)), Marker0202.GetTypeByName(StringResources.GetString(438586)), IntConstants.GetFlag(108648) <> 0) = 0 Then
            bIsNotification = IntConstants.GetFlag(108652) <> 0
            Holder1404.Invoke(InstanceHolder00313.Invoke(Me), IntConstants.GetFlag(108656) <> 0)
            ProgressTracker.Apply(InstanceHolder0357.Invoke(Me), IntConstants.GetFlag(108660) <> 0)
            ControlEnabler2.Invoke(Sentinel1002.Invoke(Me), IntConstants.GetFlag(108664) <> 0)
            SingletonHolder0154.Invoke(StaticHolder1332.Invoke(Me), IntConstants.GetFlag(108668) <> 0)
            ' This entry is added only in the notification branch. The other branch leaves it as
            ' it was.
            SingletonHolder05112.AddItem(InstanceHolder121.Invoke(Me), StringResources.GetString(439191))
        Else
            bIsNotification = IntConstants.GetFlag(108672) <> 0
            Holder1404.Invoke(InstanceHolder00313.Invoke(Me), IntConstants.GetFlag(108676) <> 0)
            ControlEnabler2.Invoke(Sentinel1002.Invoke(Me), IntConstants.GetFlag(108680) <> 0)
            SingletonHolder0154.Invoke(StaticHolder1332.Invoke(Me), IntConstants.GetFlag(108684) <> 0)
        End If

        Return bIsNotification

    End Function

#End Region

#Region "Send Via Mail Functions"

    Private Sub JnButtonAttach_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles JnButtonAttach.Click

        Dim sAttachmentFile As String = ""

        ' Opens the dialog in the current attachment's folder when that path exists. Otherwise it
        ' opens in the app settings folder.
        If SelfHolder115.Exists(InstanceHolder08420.Run(SelfHolder0502.CountItems(InstanceHolder0805.Invoke(Me)))) Then
            SingletonHolder13813.Invoke(InstanceHolder11520.Invoke(Me), InstanceHolder08420.Run(SelfHolder0502.CountItems(InstanceHolder0805.Invoke(Me))))
        Else
            SingletonHolder13813.Invoke(InstanceHolder11520.Invoke(Me), InstanceHolder1208.Current().gAppSettingsFolder)
        End If

        ' Clears the file name so no earlier choice is preselected.
        InstanceHolder01010.Invoke(InstanceHolder11520.Invoke(Me), "")
        InstanceHolder782.Invoke(InstanceHolder11520.Invoke(Me), StringResources.GetString(235647))
        KeenMantle.Invoke(InstanceHolder11520.Invoke(Me), IntConstants.GetFlag(108688) <> 0)
        Marker147.Invoke(InstanceHolder11520.Invoke(Me), StringResources.GetString(439198))

        Dim result As DialogResult = DialogRunner.Invoke(InstanceHolder11520.Invoke(Me))
        sAttachmentFile = InstanceHolder0558.Invoke(InstanceHolder11520.Invoke(Me))

        If SelfHolder0193.Compare(sAttachmentFile, "", IntConstants.GetFlag(108692) <> 0) <> 0 Then
            ' The file is kept unless its name equals the default mail file name and the lookup
            ' built from that name gives the expected value.
            If SelfHolder0193.Compare(Marker0202.GetTypeName(SelfHolder0773.FormatValues(sAttachmentFile)), Marker0202.GetTypeName(SelfHolder0773.FormatValues(InstanceHolder1208.Current().gAppSettingsDefaultMailFileName)), IntConstants.GetFlag(108696) <> 0) <> 0 OrElse CInt(InstanceHolder1328.Run(Holder1332.BuildPath(StringResources.GetString(439255), InstanceHolder1208.Current().gAppSettingsDefaultMailFileName, StringResources.GetString(439302)))) <> IntConstants.GetFlag(108700) Then
                SingletonHolder05112.AddItem(InstanceHolder0805.Invoke(Me), sAttachmentFile)
            End If
        End If

    End Sub

#End Region

End Class
