Partial Class frmOptionsAndSettings
    Inherits DevComponents.DotNetBar.Office2007Form

#Region " Methods "
    ''' <summary>
    ''' Tests the mail settings by building a test message, connecting, signing in and appending the
    ''' message. Failures before the connection opens return at once. Every later failure jumps to
    ''' Step1 so the disconnect still runs. Each failure text is built twice, once for
    ''' OsierHolder.CopyFile and once for the log, so a wording change must touch both.
    ''' </summary>
    Private Sub JnButtonIMAPTest_Click(sender As System.Object, e As System.EventArgs)
        Dim msgResult1 As Boolean = Singletons.SelfReferenceHolder70.Log(Singletons.StringResources.GetString(511209))
        Dim imap As Chilkat.Imap = Singletons.InstanceHolder0472.Execute()
        Dim email As Chilkat.Email = Singletons.EmailFactory.Execute()
        Singletons.InstanceHolder05217.Invoke(email, Singletons.StringResources.GetString(511256))
        Singletons.InstanceHolder0089.Invoke(email, Singletons.SelfHolder0773.FormatValues(Singletons.SelfHolder0502.CountItems(Singletons.InstanceHolder592.Invoke(Me))))
        Singletons.InstanceHolder08619.Invoke(email, Singletons.StringResources.GetString(592))
        Singletons.HollowAnchor.Invoke(email, Singletons.ZipArchive.Invoke(email))
        Dim addResult As Boolean = Singletons.InstanceHolder762.Invoke(email, Singletons.StringResources.GetString(592), Singletons.SelfHolder0773.FormatValues(Singletons.SelfHolder0502.CountItems(Singletons.InstanceHolder592.Invoke(Me))))
        Singletons.InstanceHolder08816.Invoke(email, Singletons.StringResources.GetString(502895), Singletons.SentinelHolder029.Execute())
        Singletons.InstanceHolder0352.Invoke(email, Singletons.StringResources.GetString(502916))
        Singletons.EmailReplyToWriter.Invoke(email, Singletons.StringResources.GetString(511343))

        ' Nothing is connected yet, so a failure here returns directly instead of going to Step1.
        If Not Singletons.InstanceHolder09219.Invoke(imap, Singletons.InstanceHolder1208.Current().gChilkatUnlockCode) Then
            Singletons.OsierHolder.CopyFile(Singletons.InstanceHolder06410.Build(Singletons.StringResources.GetString(511587), Singletons.Holder0054.Invoke(imap)))
            Dim msgResult2 As Boolean = Singletons.SelfReferenceHolder70.Log(Singletons.InstanceHolder06410.Build(Singletons.StringResources.GetString(511587), Singletons.Holder0054.Invoke(imap)))
            Return
        End If

        If Singletons.SelfHolder0193.Compare(Singletons.SelfHolder0773.FormatValues(Singletons.SelfHolder0502.CountItems(Singletons.InstanceHolder07612.Invoke(Me))), "", Singletons.IntConstants.GetFlag(125204) <> 0) = 0 Then
            Singletons.SingletonHolder05112.AddItem(Singletons.InstanceHolder07612.Invoke(Me), Singletons.SelfHolder0773.FormatValues(Singletons.SelfHolder0502.CountItems(Singletons.TextService.Invoke(Me))))
        End If
        If Not Singletons.Holder0583.Execute(Singletons.SelfHolder0773.FormatValues(Singletons.SelfHolder0502.CountItems(Singletons.DomainTextBox.Invoke(Me)))) Then
            Singletons.SingletonHolder05112.AddItem(Singletons.DomainTextBox.Invoke(Me), Singletons.StringResources.GetString(491554))
        End If
        Dim msgResult3 As Boolean = Singletons.SelfReferenceHolder70.Log(Singletons.InstanceHolder06410.Build(Singletons.StringResources.GetString(511721), Singletons.SelfHolder0773.FormatValues(Singletons.SelfHolder0502.CountItems(Singletons.InstanceHolder07612.Invoke(Me)))))
        Dim msgResult4 As Boolean = Singletons.SelfReferenceHolder70.Log(Singletons.InstanceHolder06410.Build(Singletons.StringResources.GetString(511780), Singletons.SelfHolder0773.FormatValues(Singletons.SelfHolder0502.CountItems(Singletons.DomainTextBox.Invoke(Me)))))
        Singletons.Opalite.Invoke(imap, Singletons.InstanceHolder0587.Execute(Singletons.SelfHolder0773.FormatValues(Singletons.SelfHolder0502.CountItems(Singletons.DomainTextBox.Invoke(Me)))))

        Dim json As Chilkat.JsonObject
        Dim useJson As Boolean
        Dim port As Integer = Singletons.MessageQueue.Invoke(imap)
        ' Two specific port values each set only one of the two security flags. Any other port
        ' gets both flags set explicitly, so no earlier setting carries over.
        If port = Singletons.IntConstants.GetFlag(125208) Then
            Singletons.SingletonHolder02113.Invoke(imap, Singletons.IntConstants.GetFlag(125220) <> 0)
            Singletons.SelfReferenceHolder70.Log(Singletons.StringResources.GetString(511888))
        ElseIf port = Singletons.IntConstants.GetFlag(125212) Then
            Singletons.InstanceHolder11412.Invoke(imap, Singletons.IntConstants.GetFlag(125216) <> 0)
            Dim msgResult5 As Boolean = Singletons.SelfReferenceHolder70.Log(Singletons.StringResources.GetString(511835))
        Else
            Dim msgResult6 As Boolean = Singletons.SelfReferenceHolder70.Log(Singletons.StringResources.GetString(511951))
            Singletons.InstanceHolder11412.Invoke(imap, Singletons.IntConstants.GetFlag(125224) <> 0)
            Singletons.SingletonHolder02113.Invoke(imap, Singletons.IntConstants.GetFlag(125228) <> 0)
        End If

        ' If this fails there is no session to close, so it returns without Step1.
        If Not Singletons.InstanceHolder00312.Invoke(imap, Singletons.SelfHolder0773.FormatValues(Singletons.SelfHolder0502.CountItems(Singletons.InstanceHolder07612.Invoke(Me)))) Then
            Singletons.OsierHolder.CopyFile(Singletons.InstanceHolder06410.Build(Singletons.StringResources.GetString(512044), Singletons.Holder0054.Invoke(imap)))
            Dim msgResult7 As Boolean = Singletons.SelfReferenceHolder70.Log(Singletons.InstanceHolder06410.Build(Singletons.StringResources.GetString(512044), Singletons.Holder0054.Invoke(imap)))
            Return
        End If
        Dim msgResult8 As Boolean = Singletons.SelfReferenceHolder70.Log(Singletons.InstanceHolder06410.Build(Singletons.StringResources.GetString(512182), Singletons.SelfHolder0773.FormatValues(Singletons.SelfHolder0502.CountItems(Singletons.Holder1013.Invoke(Me)))))
        If Singletons.SelfHolder0193.Compare(Singletons.Marker0202.GetTypeName(Singletons.InstanceHolder242.Combine(Singletons.StringResources.GetString(6725), Singletons.StringResources.GetString(38571))), Singletons.Marker0202.GetTypeByName(Singletons.StringResources.GetString(38604)), Singletons.IntConstants.GetFlag(125232) <> 0) = 0 Then
            If Singletons.SelfHolder0193.Compare(Singletons.SelfHolder0773.FormatValues(Singletons.SelfHolder0502.CountItems(Singletons.InstanceHolder13118.Invoke(Me))), Singletons.InstanceHolder1208.Current().gSMTPPassword, Singletons.IntConstants.GetFlag(125236) <> 0) = 0 Then
                Dim msgResult9 As Boolean = Singletons.SelfReferenceHolder70.Log(Singletons.StringResources.GetString(512237))
            Else
                Dim msgResult10 As Boolean = Singletons.SelfReferenceHolder70.Log(Singletons.StringResources.GetString(512308))
            End If
        Else
            Singletons.SelfReferenceHolder70.Log(Singletons.StringResources.GetString(512237))
        End If

        Singletons.Marker1352.Invoke(Singletons.StatusLabelLookup.Invoke(Me), Singletons.StringResources.GetString(512363))
        Singletons.Sentinel70.Apply(Singletons.StatusLabelLookup.Invoke(Me), Singletons.IntConstants.GetFlag(125240) <> 0)
        Singletons.InstanceHolder01713.Invoke(Singletons.InstanceHolder1208.Current())
        json = Singletons.SingletonHolder0979.Execute()
        useJson = Singletons.IntConstants.GetFlag(125244) <> 0

        If Singletons.Sentinel85.AreEqual(Singletons.SelfHolder0502.CountItems(Singletons.Holder1013.Invoke(Me)), Singletons.Marker0202.GetTypeByName(Singletons.StringResources.GetString(238405))) Then
            useJson = Singletons.IntConstants.GetFlag(125248) <> 0
            If Not Singletons.FileExistenceChecker2.Execute(Singletons.SelfHolder0502.CountItems(Singletons.Holder1013.Invoke(Me))) Then
                Dim msgResult11 As Boolean = Singletons.SelfReferenceHolder70.Log(Singletons.Holder1332.BuildPath(Singletons.StringResources.GetString(502361), Singletons.SelfHolder0502.CountItems(Singletons.Holder1013.Invoke(Me)), Singletons.StringResources.GetString(266411)))
                Singletons.SingletonHolder39.Execute(Singletons.StringResources.GetString(502430), Singletons.Holder1332.BuildPath(Singletons.StringResources.GetString(502475), Singletons.SelfHolder0502.CountItems(Singletons.Holder1013.Invoke(Me)), Singletons.StringResources.GetString(266411)), Singletons.StringResources.GetString(502522))
                GoTo Step1
            End If
            If Not Singletons.SingletonMarker056.Invoke(json, Singletons.SelfHolder0502.CountItems(Singletons.Holder1013.Invoke(Me))) Then
                Dim msgResult12 As Boolean = Singletons.SelfReferenceHolder70.Log(Singletons.Holder1332.BuildPath(Singletons.StringResources.GetString(502361), Singletons.SelfHolder0502.CountItems(Singletons.Holder1013.Invoke(Me)), Singletons.StringResources.GetString(266448)))
                Singletons.SingletonHolder39.Execute(Singletons.StringResources.GetString(502430), Singletons.Holder1332.BuildPath(Singletons.StringResources.GetString(502475), Singletons.SelfHolder0502.CountItems(Singletons.Holder1013.Invoke(Me)), Singletons.StringResources.GetString(266448)), Singletons.StringResources.GetString(502522))
                GoTo Step1
            End If
            Singletons.SingletonHolder1062.Invoke(imap, Singletons.StringResources.GetString(512406))
            ' The second argument is read from the loaded JSON under a fixed key. It is never
            ' taken from a form field on this path.
            Dim loginResult As Boolean = Singletons.InstanceHolder03920.Invoke(imap, Singletons.SelfHolder0773.FormatValues(Singletons.SelfHolder0502.CountItems(Singletons.InstanceHolder592.Invoke(Me))), Singletons.SelfHolder0793.Invoke(json, Singletons.StringResources.GetString(266479)))
            Singletons.Sentinel70.Apply(Singletons.StatusLabelLookup.Invoke(Me), Singletons.IntConstants.GetFlag(125252) <> 0)
            ' Only this combination triggers the refresh and second login: the result matching the
            ' constant, the error detail matching the named type, and the JSON path being active.
            ' Any other failed first login is reported and jumps to Step1.
            If (If(loginResult, 1, 0) = Singletons.IntConstants.GetFlag(125256)) And Singletons.Sentinel85.AreEqual(Singletons.Marker0202.GetTypeName(Singletons.Holder0054.Invoke(imap)), Singletons.Marker0202.GetTypeByName(Singletons.StringResources.GetString(512421))) And useJson Then
                Dim msgResult13 As Boolean = Singletons.SelfReferenceHolder70.Log(Singletons.InstanceHolder06410.Build(Singletons.StringResources.GetString(512436), Singletons.SelfHolder0502.CountItems(Singletons.Holder1013.Invoke(Me))))
                Singletons.Marker1352.Invoke(Singletons.StatusLabelLookup.Invoke(Me), Singletons.StringResources.GetString(505340))
                Singletons.Sentinel70.Apply(Singletons.StatusLabelLookup.Invoke(Me), Singletons.IntConstants.GetFlag(125260) <> 0)
                Singletons.InstanceHolder01713.Invoke(Singletons.InstanceHolder1208.Current())
                Singletons.SingletonHolder0119.Execute(Singletons.SelfHolder0502.CountItems(Singletons.Holder1013.Invoke(Me)))
                Singletons.Sentinel70.Apply(Singletons.StatusLabelLookup.Invoke(Me), Singletons.IntConstants.GetFlag(125264) <> 0)
                Singletons.InstanceHolder0959.Invoke(json)
                ' A failed reload is logged and jumps to Step1.
                If Not Singletons.SingletonMarker056.Invoke(json, Singletons.SelfHolder0502.CountItems(Singletons.Holder1013.Invoke(Me))) Then
                    Dim msgResult14 As Boolean = Singletons.SelfReferenceHolder70.Log(Singletons.Holder1332.BuildPath(Singletons.StringResources.GetString(512668), Singletons.SelfHolder0502.CountItems(Singletons.Holder1013.Invoke(Me)), Singletons.StringResources.GetString(266448)))
                    GoTo Step1
                Else
                    Singletons.Marker1352.Invoke(Singletons.StatusLabelLookup.Invoke(Me), Singletons.StringResources.GetString(512737))
                    Singletons.Sentinel70.Apply(Singletons.StatusLabelLookup.Invoke(Me), Singletons.IntConstants.GetFlag(125268) <> 0)
                    Singletons.InstanceHolder01713.Invoke(Singletons.InstanceHolder1208.Current())
                    Dim msgResult15 As Boolean = Singletons.SelfReferenceHolder70.Log(Singletons.StringResources.GetString(512788))
                    Dim retryLoginResult As Boolean = Singletons.InstanceHolder03920.Invoke(imap, Singletons.SelfHolder0773.FormatValues(Singletons.SelfHolder0502.CountItems(Singletons.InstanceHolder592.Invoke(Me))), Singletons.SelfHolder0793.Invoke(json, Singletons.StringResources.GetString(266479)))
                    Singletons.Sentinel70.Apply(Singletons.StatusLabelLookup.Invoke(Me), Singletons.IntConstants.GetFlag(125272) <> 0)
                    If Not retryLoginResult Then
                        Singletons.OsierHolder.CopyFile(Singletons.InstanceHolder06410.Build(Singletons.StringResources.GetString(512879), Singletons.Holder0054.Invoke(imap)))
                        Dim msgResult16 As Boolean = Singletons.SelfReferenceHolder70.Log(Singletons.InstanceHolder06410.Build(Singletons.StringResources.GetString(512879), Singletons.Holder0054.Invoke(imap)))
                        GoTo Step1
                    End If
                End If
            ElseIf Not loginResult Then
                Singletons.OsierHolder.CopyFile(Singletons.InstanceHolder06410.Build(Singletons.StringResources.GetString(512879), Singletons.Holder0054.Invoke(imap)))
                Singletons.SelfReferenceHolder70.Log(Singletons.InstanceHolder06410.Build(Singletons.StringResources.GetString(512879), Singletons.Holder0054.Invoke(imap)))
                GoTo Step1
            End If
        Else
            ' On this path the user comes from the Holder1013 field and the secret from the
            ' InstanceHolder13118 field.
            Singletons.SingletonHolder1062.Invoke(imap, Singletons.StringResources.GetString(512960))
            Dim plainLoginResult As Boolean = Singletons.InstanceHolder03920.Invoke(imap, Singletons.SelfHolder0773.FormatValues(Singletons.SelfHolder0502.CountItems(Singletons.Holder1013.Invoke(Me))), Singletons.SelfHolder0773.FormatValues(Singletons.SelfHolder0502.CountItems(Singletons.InstanceHolder13118.Invoke(Me))))
            Singletons.Sentinel70.Apply(Singletons.StatusLabelLookup.Invoke(Me), Singletons.IntConstants.GetFlag(125276) <> 0)
            If Not plainLoginResult Then
                Singletons.OsierHolder.CopyFile(Singletons.InstanceHolder06410.Build(Singletons.StringResources.GetString(512879), Singletons.Holder0054.Invoke(imap)))
                Dim msgResult17 As Boolean = Singletons.SelfReferenceHolder70.Log(Singletons.InstanceHolder06410.Build(Singletons.StringResources.GetString(512879), Singletons.Holder0054.Invoke(imap)))
                GoTo Step1
            End If
        End If

        Singletons.Marker1352.Invoke(Singletons.StatusLabelLookup.Invoke(Me), Singletons.StringResources.GetString(512971))
        Singletons.Sentinel70.Apply(Singletons.StatusLabelLookup.Invoke(Me), Singletons.IntConstants.GetFlag(125280) <> 0)
        Singletons.InstanceHolder01713.Invoke(Singletons.InstanceHolder1208.Current())
        If Singletons.SelfHolder0193.Compare(Singletons.SelfHolder0773.FormatValues(Singletons.SelfHolder0502.CountItems(Singletons.SelfReferenceHolder6.Invoke(Me))), "", Singletons.IntConstants.GetFlag(125284) <> 0) = 0 Then
            Singletons.SingletonHolder05112.AddItem(Singletons.SelfReferenceHolder6.Invoke(Me), Singletons.StringResources.GetString(513032))
        End If
        Dim appendResult As Boolean = Singletons.Holder1203.Invoke(imap, Singletons.SelfHolder0773.FormatValues(Singletons.SelfHolder0502.CountItems(Singletons.SelfReferenceHolder6.Invoke(Me))), email)
        Singletons.Sentinel70.Apply(Singletons.StatusLabelLookup.Invoke(Me), Singletons.IntConstants.GetFlag(125288) <> 0)
        If Not appendResult Then
            ' Only when both the error detail and the mailbox name match their resources is the
            ' message built with the extra suffix. Every other failure gets the plain text.
            If Singletons.Sentinel85.AreEqual(Singletons.Marker0202.GetTypeName(Singletons.Holder0054.Invoke(imap)), Singletons.StringResources.GetString(513041)) Then
                If Singletons.SelfHolder0193.Compare(Singletons.Marker0202.GetTypeName(Singletons.SelfHolder0773.FormatValues(Singletons.SelfHolder0502.CountItems(Singletons.SelfReferenceHolder6.Invoke(Me)))), Singletons.StringResources.GetString(513054), Singletons.IntConstants.GetFlag(125292) <> 0) = 0 Then
                    Singletons.OsierHolder.CopyFile(Singletons.Holder1332.BuildPath(Singletons.StringResources.GetString(513063), Singletons.Holder0054.Invoke(imap), Singletons.StringResources.GetString(513142)))
                    Dim msgResult18 As Boolean = Singletons.SelfReferenceHolder70.Log(Singletons.Holder1332.BuildPath(Singletons.StringResources.GetString(513063), Singletons.Holder0054.Invoke(imap), Singletons.StringResources.GetString(513142)))
                Else
                    Singletons.OsierHolder.CopyFile(Singletons.InstanceHolder06410.Build(Singletons.StringResources.GetString(513063), Singletons.Holder0054.Invoke(imap)))
                    Singletons.SelfReferenceHolder70.Log(Singletons.InstanceHolder06410.Build(Singletons.StringResources.GetString(513063), Singletons.Holder0054.Invoke(imap)))
                End If
            Else
                Singletons.OsierHolder.CopyFile(Singletons.InstanceHolder06410.Build(Singletons.StringResources.GetString(513063), Singletons.Holder0054.Invoke(imap)))
                Dim msgResult19 As Boolean = Singletons.SelfReferenceHolder70.Log(Singletons.InstanceHolder06410.Build(Singletons.StringResources.GetString(513063), Singletons.Holder0054.Invoke(imap)))
            End If
            ' SingletonHolder0977 is called on the email on both the failure and the success
            ' branch before Step1.
            Singletons.SingletonHolder0977.Invoke(email)
        Else
            ' The slot indices come from constants. The size constant must cover all five of them,
            ' or an assignment throws IndexOutOfRangeException. The slots alternate fixed text
            ' with the mailbox and host field values before they are joined.
            Dim parts(Singletons.IntConstants.GetFlag(125296) - 1) As String
            parts(Singletons.IntConstants.GetFlag(125300)) = Singletons.StringResources.GetString(513253)
            parts(Singletons.IntConstants.GetFlag(125304)) = Singletons.SelfHolder0773.FormatValues(Singletons.SelfHolder0502.CountItems(Singletons.SelfReferenceHolder6.Invoke(Me)))
            parts(Singletons.IntConstants.GetFlag(125308)) = Singletons.StringResources.GetString(513342)
            parts(Singletons.IntConstants.GetFlag(125312)) = Singletons.SelfHolder0773.FormatValues(Singletons.SelfHolder0502.CountItems(Singletons.InstanceHolder07612.Invoke(Me)))
            parts(Singletons.IntConstants.GetFlag(125316)) = Singletons.StringResources.GetString(513359)
            Singletons.SingletonHolder10611.Execute(Singletons.SharedHolder107.Execute(parts))
            Dim msgResult20 As Boolean = Singletons.SelfReferenceHolder70.Log(Singletons.StringResources.GetString(513466))
            Singletons.SingletonHolder0977.Invoke(email)
        End If

' This label is reached after the append on either outcome and from every failure after the
' connection opened. Code added after the connection opens should jump here rather than return.
Step1:
        ' If this call fails, the final log line is skipped and the handler returns.
        If Not Singletons.Sentinel90.Invoke(imap) Then
            Singletons.OsierHolder.CopyFile(Singletons.InstanceHolder06410.Build(Singletons.StringResources.GetString(513587), Singletons.Holder0054.Invoke(imap)))
            Dim msgResult21 As Boolean = Singletons.SelfReferenceHolder70.Log(Singletons.InstanceHolder06410.Build(Singletons.StringResources.GetString(513587), Singletons.Holder0054.Invoke(imap)))
            Return
        End If
        Singletons.SelfReferenceHolder70.Log(Singletons.StringResources.GetString(513678))
    End Sub
#End Region

End Class
