Imports Singletons

Module jnNews

    ''' <summary>
    ''' Filled only by a successful load in jnLoadNewsOnStartup and read on every tick by
    ''' jnLoadANewsRecord. It is Nothing until a load succeeds.
    ''' </summary>
    Friend aJNReportRunnerNews As ArrayList
    ''' <summary>
    ''' Index of the record shown last. The tick advances it before showing a record, and the tick's
    ''' past-end and error paths reset it.
    ''' </summary>
    Friend intLastJNReportRunnerNewsRecord As Integer = IntConstants.GetFlag(152176)
    ''' <summary>
    ''' Interval handed to the news control when loading succeeds. It is not read anywhere else in
    ''' this module.
    ''' </summary>
    Private intTimerTickAmount As Integer = IntConstants.GetFlag(152180)

    ''' <summary>
    ''' Prepares the news display at startup and loads the news list into aJNReportRunnerNews. The
    ''' primary path is tried first, then the alternate path. A timer is started only when the list
    ''' is long enough.
    ''' </summary>
    Friend Sub jnLoadNewsOnStartup()

        Dim bLogEnter As Boolean = SelfReferenceHolder70.Log(StringResources.GetString(671963))
        Dim bCurrentlyRunningOnSet As Boolean
        Dim sNewsPath As String
        Dim sAlternateNewsPath As String
        Dim sServerName As String


        ' Each of the three product names has its own form and its own pair of controls. Every
        ' block below has to pick the branch that matches the same name, or it would change a form
        ' that is not on screen.
        sServerName = Marker0202.GetTypeName(InstanceHolder1208.Current().gProductShortName)


        'If we are running the command line version, don't check news, just clear the news display & exit sub

        If SelfHolder0193.Compare(sServerName, StringResources.GetString(2829), IntConstants.GetFlag(151772) <> 0) = 0 Then
            ' The command line run turns off the control whose interval is set later and clears
            ' the news text, then leaves. It reaches no file check, no updater and no load. A
            ' product name that matches none of the three names falls through to the normal path
            ' even on the command line.
            If InstanceHolder1208.Current().gbRunningCommandLine Then
                SingletonHolder09211.SetState(SentinelHolder104.GetControl(InstanceHolder1128.GetForm(InstanceHolder00315.GetTemplateListBox())), IntConstants.GetFlag(151776) <> 0)
                Holder055.SetText(SingletonHolder00413.GetControl(InstanceHolder1128.GetForm(InstanceHolder00315.GetTemplateListBox())), "")
                Exit Sub
            End If
        ElseIf SelfHolder0193.Compare(sServerName, StringResources.GetString(4261), IntConstants.GetFlag(151780) <> 0) = 0 Then
            If InstanceHolder1208.Current().gbRunningCommandLine Then
                ' Same command line handling as the first product, applied to the forms of this
                ' product.
                SingletonHolder09211.SetState(SingletonMarker042.GetControl(FrostedDynamo.GetForm(InstanceHolder00315.GetTemplateListBox())), IntConstants.GetFlag(151784) <> 0)
                Holder055.SetText(InstanceHolder03011.GetControl(FrostedDynamo.GetForm(InstanceHolder00315.GetTemplateListBox())), "")
                Exit Sub
            End If
        ElseIf SelfHolder0193.Compare(sServerName, StringResources.GetString(4199), IntConstants.GetFlag(151788) <> 0) = 0 Then
            If InstanceHolder1208.Current().gbRunningCommandLine Then
                SingletonHolder09211.SetState(SingletonHolder0624.GetControl(SingletonHolder136.GetForm(InstanceHolder00315.GetTemplateListBox())), IntConstants.GetFlag(151792) <> 0)
                Holder055.SetText(InstanceHolder09413.GetControl(SingletonHolder136.GetForm(InstanceHolder00315.GetTemplateListBox())), "")
                Exit Sub
            End If
        End If


        ' For the two current XML file names tested here, only a fixed message and image are set.
        ' The news file is not read, no updater is started, and the timer is not configured.
        If SelfHolder0193.Compare(InstanceHolder1208.Current().gCurrentXMLFileName, StringResources.GetString(48010), IntConstants.GetFlag(151796) <> 0) = 0 Then
            sServerName = Marker0202.GetTypeName(InstanceHolder1208.Current().gProductShortName)
            If SelfHolder0193.Compare(sServerName, StringResources.GetString(2829), IntConstants.GetFlag(151800) <> 0) = 0 Then
                Holder055.SetText(SingletonHolder00413.GetControl(InstanceHolder1128.GetForm(InstanceHolder00315.GetTemplateListBox())), StringResources.GetString(671988))
                ControlTagSetter.SetValue(SingletonHolder00413.GetControl(InstanceHolder1128.GetForm(InstanceHolder00315.GetTemplateListBox())), InstanceHolder0220.GetValue())
            ElseIf SelfHolder0193.Compare(sServerName, StringResources.GetString(4261), IntConstants.GetFlag(151804) <> 0) = 0 Then
                Holder055.SetText(InstanceHolder03011.GetControl(FrostedDynamo.GetForm(InstanceHolder00315.GetTemplateListBox())), StringResources.GetString(672128))
                ControlTagSetter.SetValue(InstanceHolder03011.GetControl(FrostedDynamo.GetForm(InstanceHolder00315.GetTemplateListBox())), InstanceHolder0220.GetValue())
            ElseIf SelfHolder0193.Compare(sServerName, StringResources.GetString(4199), IntConstants.GetFlag(151808) <> 0) = 0 Then
                Holder055.SetText(InstanceHolder09413.GetControl(SingletonHolder136.GetForm(InstanceHolder00315.GetTemplateListBox())), StringResources.GetString(672276))
                ' All three products get the same image from InstanceHolder0220 with their fixed
                ' message, both here and for the other file name below.
                ControlTagSetter.SetValue(InstanceHolder09413.GetControl(SingletonHolder136.GetForm(InstanceHolder00315.GetTemplateListBox())), InstanceHolder0220.GetValue())
            End If
        ElseIf SelfHolder0193.Compare(InstanceHolder1208.Current().gCurrentXMLFileName, StringResources.GetString(33310), IntConstants.GetFlag(151812) <> 0) = 0 Then
            sServerName = Marker0202.GetTypeName(InstanceHolder1208.Current().gProductShortName)
            If SelfHolder0193.Compare(sServerName, StringResources.GetString(2829), IntConstants.GetFlag(151816) <> 0) = 0 Then
                Holder055.SetText(SingletonHolder00413.GetControl(InstanceHolder1128.GetForm(InstanceHolder00315.GetTemplateListBox())), StringResources.GetString(672416))
                ControlTagSetter.SetValue(SingletonHolder00413.GetControl(InstanceHolder1128.GetForm(InstanceHolder00315.GetTemplateListBox())), InstanceHolder0220.GetValue())
            ElseIf SelfHolder0193.Compare(sServerName, StringResources.GetString(4261), IntConstants.GetFlag(151820) <> 0) = 0 Then
                Holder055.SetText(InstanceHolder03011.GetControl(FrostedDynamo.GetForm(InstanceHolder00315.GetTemplateListBox())), StringResources.GetString(672592))
                ControlTagSetter.SetValue(InstanceHolder03011.GetControl(FrostedDynamo.GetForm(InstanceHolder00315.GetTemplateListBox())), InstanceHolder0220.GetValue())
            ElseIf SelfHolder0193.Compare(sServerName, StringResources.GetString(4199), IntConstants.GetFlag(151824) <> 0) = 0 Then
                Holder055.SetText(InstanceHolder09413.GetControl(SingletonHolder136.GetForm(InstanceHolder00315.GetTemplateListBox())), StringResources.GetString(672752))
                ControlTagSetter.SetValue(InstanceHolder09413.GetControl(SingletonHolder136.GetForm(InstanceHolder00315.GetTemplateListBox())), InstanceHolder0220.GetValue())
            End If
        Else
            ' This default holds when the product name matches none of the three names below. In
            ' that case the on-set flag is not read from any holder.
            bCurrentlyRunningOnSet = IntConstants.GetFlag(151828) <> 0
            sServerName = Marker0202.GetTypeName(InstanceHolder1208.Current().gProductShortName)
            If SelfHolder0193.Compare(sServerName, StringResources.GetString(2829), IntConstants.GetFlag(151832) <> 0) = 0 Then
                bCurrentlyRunningOnSet = Holder1323.GetValue()
            ElseIf SelfHolder0193.Compare(sServerName, StringResources.GetString(4261), IntConstants.GetFlag(151836) <> 0) = 0 Then
                bCurrentlyRunningOnSet = InstanceHolder13010.GetValue()
            ElseIf SelfHolder0193.Compare(sServerName, StringResources.GetString(4199), IntConstants.GetFlag(151840) <> 0) = 0 Then
                bCurrentlyRunningOnSet = SingletonHolder86.GetValue()
            End If

            Dim bLogLoading As Boolean = SelfReferenceHolder70.Log(StringResources.GetString(672904))
            sNewsPath = InstanceHolder1208.Current().gAppNewsFileName
            sAlternateNewsPath = InstanceHolder1208.Current().gAppNewsFileName
            ' The alternate path is built from the same app news file name via
            ' SelfHolder1352.Format with two resource strings. A change to gAppNewsFileName moves
            ' both paths together.
            sAlternateNewsPath = SelfHolder1352.Format(sAlternateNewsPath, StringResources.GetString(6682), StringResources.GetString(672943))

            ' A run where bCurrentlyRunningOnSet is true skips the date check and the updater
            ' launch entirely and goes straight to loading.
            If bCurrentlyRunningOnSet Then
                Dim bLogOnSet As Boolean = SelfReferenceHolder70.Log(StringResources.GetString(672976))
            Else
                Dim bLogNotOnSet As Boolean = SelfReferenceHolder70.Log(StringResources.GetString(673099))
                ' Only a file that exists gets the date comparison. Its date is read with
                ' FileDateReader.Read, and the current time with Clock.GetNow.
                If FileExistenceChecker2.Exists(sNewsPath) Then
                    SelfReferenceHolder70.Log(StringResources.GetString(673136))
                    Dim dtNewsFileDate As DateTime = FileDateReader.Read(sNewsPath)
                    Dim sNewsFileDate As String = JasmineSlot.ToDateText(dtNewsFileDate)
                    dtNewsFileDate = Clock.GetNow()
                    ' Freshness is judged on the text from JasmineSlot.ToDateText, not on the raw
                    ' DateTime values. Two times that give the same text count as the same date.
                    ' dtNewsFileDate now holds the current time, and the file's date survives only
                    ' in sNewsFileDate.
                    If SelfHolder0193.Compare(sNewsFileDate, JasmineSlot.ToDateText(dtNewsFileDate), IntConstants.GetFlag(151844) <> 0) <> 0 Then
                        ' The updater is started only when the value from
                        ' DriftwoodSlot.GetLocation compares unequal, in both comparisons, to the
                        ' two flag results. Nothing here waits on the returned process, so the
                        ' load below reads the news file as it is at this moment.
                        If SelfHolder0193.Compare(Marker0202.GetTypeName(DriftwoodSlot.GetLocation(InstanceHolder242.Combine(StringResources.GetString(47460), StringResources.GetString(47473)))), StringResources.GetString(47448), IntConstants.GetFlag(151848) <> 0) <> IntConstants.GetFlag(151852) And SelfHolder0193.Compare(Marker0202.GetTypeName(DriftwoodSlot.GetLocation(InstanceHolder242.Combine(StringResources.GetString(47460), StringResources.GetString(47473)))), StringResources.GetString(47508), IntConstants.GetFlag(151856) <> 0) <> IntConstants.GetFlag(151860) Then
                            Dim bLogStartUpdate As Boolean = SelfReferenceHolder70.Log(StringResources.GetString(673183))
                            Dim prcUpdate As Process = SingletonHolder00213.Start(Marker031.GetValue(), InstanceHolder06410.Build(StringResources.GetString(673228), InstanceHolder1208.Current().gProductShortName))
                        End If
                    End If
                ElseIf SelfHolder0193.Compare(Marker0202.GetTypeName(DriftwoodSlot.GetLocation(InstanceHolder242.Combine(StringResources.GetString(47460), StringResources.GetString(47473)))), StringResources.GetString(47448), IntConstants.GetFlag(151864) <> 0) <> IntConstants.GetFlag(151868) And SelfHolder0193.Compare(Marker0202.GetTypeName(DriftwoodSlot.GetLocation(InstanceHolder242.Combine(StringResources.GetString(47460), StringResources.GetString(47473)))), StringResources.GetString(47508), IntConstants.GetFlag(151872) <> 0) <> IntConstants.GetFlag(151876) Then
                    Dim bLogStartUpdateNoFile As Boolean = SelfReferenceHolder70.Log(StringResources.GetString(673183))
                    SingletonHolder00213.Start(Marker031.GetValue(), InstanceHolder06410.Build(StringResources.GetString(673228), InstanceHolder1208.Current().gProductShortName))
                End If
            End If

            Dim bLogReading As Boolean = SelfReferenceHolder70.Log(StringResources.GetString(673343))

            ' A successful primary load jumps straight to NewsLoaded and skips both fallback
            ' steps. A failed primary load leaves aJNReportRunnerNews as it was, because the
            ' assignment never completes.
            Try
                aJNReportRunnerNews = SelfHolder0024.Load(sNewsPath)
                GoTo NewsLoaded
            Catch excError As Exception
                SelfReferenceHolder70.Log(StringResources.GetString(673378))
            End Try

            ' The result of this check is not used below. A failure here is only logged, and the
            ' alternate load still runs.
            Try
                Dim bFileFound As Boolean = SingletonHolder0428.Check(sNewsPath)
            Catch excError As Exception
                Dim bLogFileCheckFailed As Boolean = SelfReferenceHolder70.Log(StringResources.GetString(673540))
            End Try

            ' The alternate path is the last try. If this load also throws, the jump to NewsDone
            ' skips the timer setup. The list then stays as it was before this sub, and the
            ' display keeps whatever text it already had.
            Try
                ' This reuses the same loader as the primary path, so a file that fails to parse
                ' fails here the same way.
                aJNReportRunnerNews = SelfHolder0024.Load(sAlternateNewsPath)
            Catch excError As Exception
                ' The log entry carries the exception message from Bryony.GetMessage, unlike the
                ' other failures here, which log fixed text only.
                Dim bLogReadFailed As Boolean = SelfReferenceHolder70.Log(InstanceHolder06410.Build(StringResources.GetString(673621), Bryony.GetMessage(excError)))
                GoTo NewsDone
            End Try

NewsLoaded:
            Dim bLogRead As Boolean = SelfReferenceHolder70.Log(StringResources.GetString(673720))

            ' The timer is configured and started only when the list count is above the
            ' GetFlag(151880) threshold. For a shorter list the timer keeps whatever state it had,
            ' and no record is shown here.
            If SelfHolder136.Count2(aJNReportRunnerNews) > IntConstants.GetFlag(151880) Then
                ' The starting index is restored from a stored value only when that value compares
                ' unequal to resource 573. Otherwise the initial field value stays.
                If SelfHolder0193.Compare(InstanceHolder242.Combine(StringResources.GetString(202180), StringResources.GetString(202199)), StringResources.GetString(573), IntConstants.GetFlag(151884) <> 0) <> 0 Then
                    intLastJNReportRunnerNewsRecord = InstanceHolder0587.ToInteger(InstanceHolder242.Combine(StringResources.GetString(202180), StringResources.GetString(202199)))
                End If
                ' The product short name is logged before the per-product setup. A load that never
                ' reaches here shows up in the log without this line.
                SelfReferenceHolder70.Log(InstanceHolder06410.Build(Marker0202.GetTypeName(InstanceHolder1208.Current().gProductShortName), StringResources.GetString(673773)))
                Dim sProductShortName As String = Marker0202.GetTypeName(InstanceHolder1208.Current().gProductShortName)
                If SelfHolder0193.Compare(sProductShortName, StringResources.GetString(2829), IntConstants.GetFlag(151888) <> 0) = 0 Then
                    SingletonHolder09211.SetState(SentinelHolder104.GetControl(InstanceHolder1128.GetForm(InstanceHolder00315.GetTemplateListBox())), IntConstants.GetFlag(151892) <> 0)
                    ' intTimerTickAmount is applied only here. A changed field value takes effect
                    ' at the next load, not on a running timer.
                    InstanceHolder0368.SetInterval(SentinelHolder104.GetControl(InstanceHolder1128.GetForm(InstanceHolder00315.GetTemplateListBox())), intTimerTickAmount)

                ElseIf SelfHolder0193.Compare(sProductShortName, StringResources.GetString(4261), IntConstants.GetFlag(151896) <> 0) = 0 Then
                    SingletonHolder09211.SetState(SingletonMarker042.GetControl(FrostedDynamo.GetForm(InstanceHolder00315.GetTemplateListBox())), IntConstants.GetFlag(151900) <> 0)
                    InstanceHolder0368.SetInterval(SingletonMarker042.GetControl(FrostedDynamo.GetForm(InstanceHolder00315.GetTemplateListBox())), intTimerTickAmount)

                ElseIf SelfHolder0193.Compare(sProductShortName, StringResources.GetString(4199), IntConstants.GetFlag(151904) <> 0) = 0 Then
                    SingletonHolder09211.SetState(SingletonHolder0624.GetControl(SingletonHolder136.GetForm(InstanceHolder00315.GetTemplateListBox())), IntConstants.GetFlag(151908) <> 0)
                    InstanceHolder0368.SetInterval(SingletonHolder0624.GetControl(SingletonHolder136.GetForm(InstanceHolder00315.GetTemplateListBox())), intTimerTickAmount)

                End If

                Dim bLogReset As Boolean = SelfReferenceHolder70.Log(StringResources.GetString(673798))
                ' DefaultHolder132.Run is called only after the state and interval are set for the
                ' matching product. A product that matches none of the names still reaches this
                ' call.
                DefaultHolder132.Run()

            End If

            ' Logged whether or not the count passed the threshold, so this line alone does not
            ' mean the timer started.
            SelfReferenceHolder70.Log(StringResources.GetString(673831))
        End If

NewsDone:
        Dim bLogExit As Boolean = SelfReferenceHolder70.Log(StringResources.GetString(673866))

    End Sub

    ''' <summary>
    ''' Runs on each tick to show the next record with its category image. It does nothing when
    ''' ControlQuery.Check fails for the current product's control. Any error ends in the same
    ''' fallback display as running past the end of the list.
    ''' </summary>
    Friend Sub jnLoadANewsRecord()

        Dim sProductShortName As String

        Try

            sProductShortName = Marker0202.GetTypeName(InstanceHolder1208.Current().gProductShortName)

            If SelfHolder0193.Compare(sProductShortName, StringResources.GetString(2829), IntConstants.GetFlag(151912) <> 0) = 0 Then
                ' If the control does not pass ControlQuery.Check, the tick exits before the index
                ' moves. Skipped ticks therefore never skip records.
                If Not ControlQuery.Check(SentinelHolder104.GetControl(InstanceHolder1128.GetForm(InstanceHolder00315.GetTemplateListBox()))) Then
                    Exit Sub
                End If
            ElseIf SelfHolder0193.Compare(sProductShortName, StringResources.GetString(4261), IntConstants.GetFlag(151916) <> 0) = 0 Then
                If Not ControlQuery.Check(SingletonMarker042.GetControl(FrostedDynamo.GetForm(InstanceHolder00315.GetTemplateListBox()))) Then
                    Exit Sub
                End If
            ElseIf SelfHolder0193.Compare(sProductShortName, StringResources.GetString(4199), IntConstants.GetFlag(151920) <> 0) = 0 Then
                If Not ControlQuery.Check(SingletonHolder0624.GetControl(SingletonHolder136.GetForm(InstanceHolder00315.GetTemplateListBox()))) Then
                    Exit Sub
                End If
            End If

            ' When the index equals the GetFlag(151924) value, it is first set from the list
            ' count. The increment below then lands on a position measured from the end of the
            ' list, not from the start. The initial field value and a restored stored value both
            ' pass through here on the first tick.
            If intLastJNReportRunnerNewsRecord = IntConstants.GetFlag(151924) Then
                intLastJNReportRunnerNewsRecord = SelfHolder136.Count2(aJNReportRunnerNews) - IntConstants.GetFlag(151928)
            End If

            ' The index is advanced before the range test. The record shown is always the one
            ' after the last one shown.
            intLastJNReportRunnerNewsRecord = intLastJNReportRunnerNewsRecord + IntConstants.GetFlag(151932)

            ' Only an index up to Count2 minus GetFlag(151936) is shown. Anything past that takes
            ' the Else branch, which resets the index and shows the fallback text. The tick after
            ' that starts again from the reset value, which is how the feed starts over.
            If intLastJNReportRunnerNewsRecord <= SelfHolder136.Count2(aJNReportRunnerNews) - IntConstants.GetFlag(151936) Then

                Dim sCurrentLine As String
                sProductShortName = Marker0202.GetTypeName(InstanceHolder1208.Current().gProductShortName)
                If SelfHolder0193.Compare(sProductShortName, StringResources.GetString(2829), IntConstants.GetFlag(151940) <> 0) = 0 Then
                    ' The control text is the record after BitmapCodec.Insert and
                    ' SelfHolder0773.FormatValues. The caption on the next line gets the
                    ' unformatted record text, so the two can differ for the same record.
                    Holder055.SetText(SingletonHolder00413.GetControl(InstanceHolder1128.GetForm(InstanceHolder00315.GetTemplateListBox())), SelfHolder0773.FormatValues(BitmapCodec.Insert(Token132.ToText(SingletonHolder1388.GetItem(aJNReportRunnerNews, intLastJNReportRunnerNewsRecord)), IntConstants.GetFlag(151944), StringResources.GetString(205412))))
                    Sentinel922.SetCaption(SingletonHolder00413.GetControl(InstanceHolder1128.GetForm(InstanceHolder00315.GetTemplateListBox())), Token132.ToText(SingletonHolder1388.GetItem(aJNReportRunnerNews, intLastJNReportRunnerNewsRecord)))
                    ' The category key is read back from the control with
                    ' SingletonHolder03913.GetText after SetText above, not from the raw record.
                    ' If this read moves above SetText, the icon is chosen from the previous
                    ' tick's text, so each record would get the icon of the record before it.
                    sCurrentLine = Marker0202.GetTypeName(BitmapCodec.Insert(Token132.ToText(SingletonHolder03913.GetText(SingletonHolder00413.GetControl(InstanceHolder1128.GetForm(InstanceHolder00315.GetTemplateListBox())))), IntConstants.GetFlag(151948), StringResources.GetString(205412)))
                    ' This chain maps the key to an image for the label tag. The first match wins.
                    ' Keys 431438 and 114397 share one image. Key 538647 gets the same
                    ' EmptyImageProvider image as an unmatched key. The other two product branches
                    ' repeat this chain with the same keys and images, so a new category has to be
                    ' added in all three.
                    If SelfHolder0193.Compare(sCurrentLine, StringResources.GetString(673909), IntConstants.GetFlag(151952) <> 0) = 0 Then
                        ControlTagSetter.SetValue(SingletonHolder00413.GetControl(InstanceHolder1128.GetForm(InstanceHolder00315.GetTemplateListBox())), InstanceHolder13210.GetValue())
                    ElseIf SelfHolder0193.Compare(sCurrentLine, StringResources.GetString(431438), IntConstants.GetFlag(151956) <> 0) = 0 OrElse SelfHolder0193.Compare(sCurrentLine, StringResources.GetString(114397), IntConstants.GetFlag(151960) <> 0) = 0 Then
                        ControlTagSetter.SetValue(SingletonHolder00413.GetControl(InstanceHolder1128.GetForm(InstanceHolder00315.GetTemplateListBox())), SingletonHolder1213.GetValue())
                    ElseIf SelfHolder0193.Compare(sCurrentLine, StringResources.GetString(538647), IntConstants.GetFlag(151964) <> 0) = 0 Then
                        ControlTagSetter.SetValue(SingletonHolder00413.GetControl(InstanceHolder1128.GetForm(InstanceHolder00315.GetTemplateListBox())), EmptyImageProvider.GetValue())
                    ElseIf SelfHolder0193.Compare(sCurrentLine, StringResources.GetString(673926), IntConstants.GetFlag(151968) <> 0) = 0 Then
                        ControlTagSetter.SetValue(SingletonHolder00413.GetControl(InstanceHolder1128.GetForm(InstanceHolder00315.GetTemplateListBox())), InstanceHolder0618.GetValue())
                    ElseIf SelfHolder0193.Compare(sCurrentLine, StringResources.GetString(673935), IntConstants.GetFlag(151972) <> 0) = 0 Then
                        ControlTagSetter.SetValue(SingletonHolder00413.GetControl(InstanceHolder1128.GetForm(InstanceHolder00315.GetTemplateListBox())), InstanceHolder0220.GetValue())
                    ElseIf SelfHolder0193.Compare(sCurrentLine, StringResources.GetString(673948), IntConstants.GetFlag(151976) <> 0) = 0 Then
                        ControlTagSetter.SetValue(SingletonHolder00413.GetControl(InstanceHolder1128.GetForm(InstanceHolder00315.GetTemplateListBox())), InstanceHolder00818.GetValue())
                    ElseIf SelfHolder0193.Compare(sCurrentLine, StringResources.GetString(476060), IntConstants.GetFlag(151980) <> 0) = 0 Then
                        ControlTagSetter.SetValue(SingletonHolder00413.GetControl(InstanceHolder1128.GetForm(InstanceHolder00315.GetTemplateListBox())), NewsImageHolder.GetValue())
                    ElseIf SelfHolder0193.Compare(sCurrentLine, StringResources.GetString(1951), IntConstants.GetFlag(151984) <> 0) = 0 Then
                        ControlTagSetter.SetValue(SingletonHolder00413.GetControl(InstanceHolder1128.GetForm(InstanceHolder00315.GetTemplateListBox())), SingletonHolder0803.GetValue())
                    ElseIf SelfHolder0193.Compare(sCurrentLine, StringResources.GetString(673957), IntConstants.GetFlag(151988) <> 0) = 0 Then
                        ControlTagSetter.SetValue(SingletonHolder00413.GetControl(InstanceHolder1128.GetForm(InstanceHolder00315.GetTemplateListBox())), SingletonHolder11411.GetValue())
                    ElseIf SelfHolder0193.Compare(sCurrentLine, StringResources.GetString(673966), IntConstants.GetFlag(151992) <> 0) = 0 Then
                        ControlTagSetter.SetValue(SingletonHolder00413.GetControl(InstanceHolder1128.GetForm(InstanceHolder00315.GetTemplateListBox())), InstanceHolder06018.GetValue())
                    ElseIf SelfHolder0193.Compare(sCurrentLine, StringResources.GetString(12364), IntConstants.GetFlag(151996) <> 0) = 0 Then
                        ControlTagSetter.SetValue(SingletonHolder00413.GetControl(InstanceHolder1128.GetForm(InstanceHolder00315.GetTemplateListBox())), InstanceHolder14416.GetValue())
                    ElseIf SelfHolder0193.Compare(sCurrentLine, StringResources.GetString(271781), IntConstants.GetFlag(152000) <> 0) = 0 Then
                        ControlTagSetter.SetValue(SingletonHolder00413.GetControl(InstanceHolder1128.GetForm(InstanceHolder00315.GetTemplateListBox())), InstanceHolder03014.GetValue())
                    ElseIf SelfHolder0193.Compare(sCurrentLine, StringResources.GetString(431453), IntConstants.GetFlag(152004) <> 0) = 0 Then
                        ControlTagSetter.SetValue(SingletonHolder00413.GetControl(InstanceHolder1128.GetForm(InstanceHolder00315.GetTemplateListBox())), InstanceHolder0506.GetValue())
                    Else
                        ControlTagSetter.SetValue(SingletonHolder00413.GetControl(InstanceHolder1128.GetForm(InstanceHolder00315.GetTemplateListBox())), EmptyImageProvider.GetValue())
                    End If

                ElseIf SelfHolder0193.Compare(sProductShortName, StringResources.GetString(4261), IntConstants.GetFlag(152008) <> 0) = 0 Then
                    Holder055.SetText(InstanceHolder03011.GetControl(FrostedDynamo.GetForm(InstanceHolder00315.GetTemplateListBox())), SelfHolder0773.FormatValues(BitmapCodec.Insert(Token132.ToText(SingletonHolder1388.GetItem(aJNReportRunnerNews, intLastJNReportRunnerNewsRecord)), IntConstants.GetFlag(152012), StringResources.GetString(205412))))
                    Sentinel922.SetCaption(InstanceHolder03011.GetControl(FrostedDynamo.GetForm(InstanceHolder00315.GetTemplateListBox())), Token132.ToText(SingletonHolder1388.GetItem(aJNReportRunnerNews, intLastJNReportRunnerNewsRecord)))
                    sCurrentLine = Marker0202.GetTypeName(BitmapCodec.Insert(Token132.ToText(SingletonHolder03913.GetText(InstanceHolder03011.GetControl(FrostedDynamo.GetForm(InstanceHolder00315.GetTemplateListBox())))), IntConstants.GetFlag(152016), StringResources.GetString(205412)))
                    If SelfHolder0193.Compare(sCurrentLine, StringResources.GetString(673909), IntConstants.GetFlag(152020) <> 0) = 0 Then
                        ControlTagSetter.SetValue(InstanceHolder03011.GetControl(FrostedDynamo.GetForm(InstanceHolder00315.GetTemplateListBox())), InstanceHolder13210.GetValue())
                    ElseIf SelfHolder0193.Compare(sCurrentLine, StringResources.GetString(431438), IntConstants.GetFlag(152024) <> 0) = 0 OrElse SelfHolder0193.Compare(sCurrentLine, StringResources.GetString(114397), IntConstants.GetFlag(152028) <> 0) = 0 Then
                        ControlTagSetter.SetValue(InstanceHolder03011.GetControl(FrostedDynamo.GetForm(InstanceHolder00315.GetTemplateListBox())), SingletonHolder1213.GetValue())
                    ElseIf SelfHolder0193.Compare(sCurrentLine, StringResources.GetString(538647), IntConstants.GetFlag(152032) <> 0) = 0 Then
                        ControlTagSetter.SetValue(InstanceHolder03011.GetControl(FrostedDynamo.GetForm(InstanceHolder00315.GetTemplateListBox())), EmptyImageProvider.GetValue())
                    ElseIf SelfHolder0193.Compare(sCurrentLine, StringResources.GetString(673926), IntConstants.GetFlag(152036) <> 0) = 0 Then
                        ControlTagSetter.SetValue(InstanceHolder03011.GetControl(FrostedDynamo.GetForm(InstanceHolder00315.GetTemplateListBox())), InstanceHolder0618.GetValue())
                    ElseIf SelfHolder0193.Compare(sCurrentLine, StringResources.GetString(673935), IntConstants.GetFlag(152040) <> 0) = 0 Then
                        ControlTagSetter.SetValue(InstanceHolder03011.GetControl(FrostedDynamo.GetForm(InstanceHolder00315.GetTemplateListBox())), InstanceHolder0220.GetValue())
                    ElseIf SelfHolder0193.Compare(sCurrentLine, StringResources.GetString(673948), IntConstants.GetFlag(152044) <> 0) = 0 Then
                        ControlTagSetter.SetValue(InstanceHolder03011.GetControl(FrostedDynamo.GetForm(InstanceHolder00315.GetTemplateListBox())), InstanceHolder00818.GetValue())
                    ElseIf SelfHolder0193.Compare(sCurrentLine, StringResources.GetString(476060), IntConstants.GetFlag(152048) <> 0) = 0 Then
                        ControlTagSetter.SetValue(InstanceHolder03011.GetControl(FrostedDynamo.GetForm(InstanceHolder00315.GetTemplateListBox())), NewsImageHolder.GetValue())
                    ElseIf SelfHolder0193.Compare(sCurrentLine, StringResources.GetString(1951), IntConstants.GetFlag(152052) <> 0) = 0 Then
                        ControlTagSetter.SetValue(InstanceHolder03011.GetControl(FrostedDynamo.GetForm(InstanceHolder00315.GetTemplateListBox())), SingletonHolder0803.GetValue())
                    ElseIf SelfHolder0193.Compare(sCurrentLine, StringResources.GetString(673957), IntConstants.GetFlag(152056) <> 0) = 0 Then
                        ControlTagSetter.SetValue(InstanceHolder03011.GetControl(FrostedDynamo.GetForm(InstanceHolder00315.GetTemplateListBox())), SingletonHolder11411.GetValue())
                    ElseIf SelfHolder0193.Compare(sCurrentLine, StringResources.GetString(673966), IntConstants.GetFlag(152060) <> 0) = 0 Then
                        ControlTagSetter.SetValue(InstanceHolder03011.GetControl(FrostedDynamo.GetForm(InstanceHolder00315.GetTemplateListBox())), InstanceHolder06018.GetValue())
                    ElseIf SelfHolder0193.Compare(sCurrentLine, StringResources.GetString(12364), IntConstants.GetFlag(152064) <> 0) = 0 Then
                        ControlTagSetter.SetValue(InstanceHolder03011.GetControl(FrostedDynamo.GetForm(InstanceHolder00315.GetTemplateListBox())), InstanceHolder14416.GetValue())
                    ElseIf SelfHolder0193.Compare(sCurrentLine, StringResources.GetString(271781), IntConstants.GetFlag(152068) <> 0) = 0 Then
                        ControlTagSetter.SetValue(InstanceHolder03011.GetControl(FrostedDynamo.GetForm(InstanceHolder00315.GetTemplateListBox())), InstanceHolder03014.GetValue())
                    ElseIf SelfHolder0193.Compare(sCurrentLine, StringResources.GetString(431453), IntConstants.GetFlag(152072) <> 0) = 0 Then
                        ControlTagSetter.SetValue(InstanceHolder03011.GetControl(FrostedDynamo.GetForm(InstanceHolder00315.GetTemplateListBox())), InstanceHolder0506.GetValue())
                    Else
                        ControlTagSetter.SetValue(InstanceHolder03011.GetControl(FrostedDynamo.GetForm(InstanceHolder00315.GetTemplateListBox())), EmptyImageProvider.GetValue())
                    End If

                ElseIf SelfHolder0193.Compare(sProductShortName, StringResources.GetString(4199), IntConstants.GetFlag(152076) <> 0) = 0 Then
                    Holder055.SetText(InstanceHolder09413.GetControl(SingletonHolder136.GetForm(InstanceHolder00315.GetTemplateListBox())), SelfHolder0773.FormatValues(BitmapCodec.Insert(Token132.ToText(SingletonHolder1388.GetItem(aJNReportRunnerNews, intLastJNReportRunnerNewsRecord)), IntConstants.GetFlag(152080), StringResources.GetString(205412))))
                    Sentinel922.SetCaption(InstanceHolder09413.GetControl(SingletonHolder136.GetForm(InstanceHolder00315.GetTemplateListBox())), Token132.ToText(SingletonHolder1388.GetItem(aJNReportRunnerNews, intLastJNReportRunnerNewsRecord)))
                    sCurrentLine = Marker0202.GetTypeName(BitmapCodec.Insert(Token132.ToText(SingletonHolder03913.GetText(InstanceHolder09413.GetControl(SingletonHolder136.GetForm(InstanceHolder00315.GetTemplateListBox())))), IntConstants.GetFlag(152084), StringResources.GetString(205412)))
                    If SelfHolder0193.Compare(sCurrentLine, StringResources.GetString(673909), IntConstants.GetFlag(152088) <> 0) = 0 Then
                        ControlTagSetter.SetValue(InstanceHolder09413.GetControl(SingletonHolder136.GetForm(InstanceHolder00315.GetTemplateListBox())), InstanceHolder13210.GetValue())
                    ElseIf SelfHolder0193.Compare(sCurrentLine, StringResources.GetString(431438), IntConstants.GetFlag(152092) <> 0) = 0 OrElse SelfHolder0193.Compare(sCurrentLine, StringResources.GetString(114397), IntConstants.GetFlag(152096) <> 0) = 0 Then
                        ControlTagSetter.SetValue(InstanceHolder09413.GetControl(SingletonHolder136.GetForm(InstanceHolder00315.GetTemplateListBox())), SingletonHolder1213.GetValue())
                    ElseIf SelfHolder0193.Compare(sCurrentLine, StringResources.GetString(538647), IntConstants.GetFlag(152100) <> 0) = 0 Then
                        ControlTagSetter.SetValue(InstanceHolder09413.GetControl(SingletonHolder136.GetForm(InstanceHolder00315.GetTemplateListBox())), EmptyImageProvider.GetValue())
                    ElseIf SelfHolder0193.Compare(sCurrentLine, StringResources.GetString(673926), IntConstants.GetFlag(152104) <> 0) = 0 Then
                        ControlTagSetter.SetValue(InstanceHolder09413.GetControl(SingletonHolder136.GetForm(InstanceHolder00315.GetTemplateListBox())), InstanceHolder0618.GetValue())
                    ElseIf SelfHolder0193.Compare(sCurrentLine, StringResources.GetString(673935), IntConstants.GetFlag(152108) <> 0) = 0 Then
                        ControlTagSetter.SetValue(InstanceHolder09413.GetControl(SingletonHolder136.GetForm(InstanceHolder00315.GetTemplateListBox())), InstanceHolder0220.GetValue())
                    ElseIf SelfHolder0193.Compare(sCurrentLine, StringResources.GetString(673948), IntConstants.GetFlag(152112) <> 0) = 0 Then
                        ControlTagSetter.SetValue(InstanceHolder09413.GetControl(SingletonHolder136.GetForm(InstanceHolder00315.GetTemplateListBox())), InstanceHolder00818.GetValue())
                    ElseIf SelfHolder0193.Compare(sCurrentLine, StringResources.GetString(476060), IntConstants.GetFlag(152116) <> 0) = 0 Then
                        ControlTagSetter.SetValue(InstanceHolder09413.GetControl(SingletonHolder136.GetForm(InstanceHolder00315.GetTemplateListBox())), NewsImageHolder.GetValue())
                    ElseIf SelfHolder0193.Compare(sCurrentLine, StringResources.GetString(1951), IntConstants.GetFlag(152120) <> 0) = 0 Then
                        ControlTagSetter.SetValue(InstanceHolder09413.GetControl(SingletonHolder136.GetForm(InstanceHolder00315.GetTemplateListBox())), SingletonHolder0803.GetValue())
                    ElseIf SelfHolder0193.Compare(sCurrentLine, StringResources.GetString(673957), IntConstants.GetFlag(152124) <> 0) = 0 Then
                        ControlTagSetter.SetValue(InstanceHolder09413.GetControl(SingletonHolder136.GetForm(InstanceHolder00315.GetTemplateListBox())), SingletonHolder11411.GetValue())
                    ElseIf SelfHolder0193.Compare(sCurrentLine, StringResources.GetString(673966), IntConstants.GetFlag(152128) <> 0) = 0 Then
                        ControlTagSetter.SetValue(InstanceHolder09413.GetControl(SingletonHolder136.GetForm(InstanceHolder00315.GetTemplateListBox())), InstanceHolder06018.GetValue())
                    ElseIf SelfHolder0193.Compare(sCurrentLine, StringResources.GetString(12364), IntConstants.GetFlag(152132) <> 0) = 0 Then
                        ControlTagSetter.SetValue(InstanceHolder09413.GetControl(SingletonHolder136.GetForm(InstanceHolder00315.GetTemplateListBox())), InstanceHolder14416.GetValue())
                    ElseIf SelfHolder0193.Compare(sCurrentLine, StringResources.GetString(271781), IntConstants.GetFlag(152136) <> 0) = 0 Then
                        ControlTagSetter.SetValue(InstanceHolder09413.GetControl(SingletonHolder136.GetForm(InstanceHolder00315.GetTemplateListBox())), InstanceHolder03014.GetValue())
                    ElseIf SelfHolder0193.Compare(sCurrentLine, StringResources.GetString(431453), IntConstants.GetFlag(152140) <> 0) = 0 Then
                        ControlTagSetter.SetValue(InstanceHolder09413.GetControl(SingletonHolder136.GetForm(InstanceHolder00315.GetTemplateListBox())), InstanceHolder0506.GetValue())
                    Else
                        ControlTagSetter.SetValue(InstanceHolder09413.GetControl(SingletonHolder136.GetForm(InstanceHolder00315.GetTemplateListBox())), EmptyImageProvider.GetValue())
                    End If

                End If
            Else
                ' Past the end, the index goes back to its reset value. The next tick then takes
                ' the same path as the first one.
                intLastJNReportRunnerNewsRecord = IntConstants.GetFlag(152144)
                sProductShortName = Marker0202.GetTypeName(InstanceHolder1208.Current().gProductShortName)
                If SelfHolder0193.Compare(sProductShortName, StringResources.GetString(2829), IntConstants.GetFlag(152148) <> 0) = 0 Then
                    ' The fallback text goes to both the text and the caption, and the image is
                    ' cleared. A record's icon therefore never stays next to the fallback text.
                    Holder055.SetText(SingletonHolder00413.GetControl(InstanceHolder1128.GetForm(InstanceHolder00315.GetTemplateListBox())), StringResources.GetString(169649))
                    Sentinel922.SetCaption(SingletonHolder00413.GetControl(InstanceHolder1128.GetForm(InstanceHolder00315.GetTemplateListBox())), StringResources.GetString(169649))
                    ControlTagSetter.SetValue(SingletonHolder00413.GetControl(InstanceHolder1128.GetForm(InstanceHolder00315.GetTemplateListBox())), EmptyImageProvider.GetValue())

                ElseIf SelfHolder0193.Compare(sProductShortName, StringResources.GetString(4261), IntConstants.GetFlag(152152) <> 0) = 0 Then
                    Holder055.SetText(InstanceHolder03011.GetControl(FrostedDynamo.GetForm(InstanceHolder00315.GetTemplateListBox())), StringResources.GetString(169649))
                    Sentinel922.SetCaption(InstanceHolder03011.GetControl(FrostedDynamo.GetForm(InstanceHolder00315.GetTemplateListBox())), StringResources.GetString(169649))
                    ControlTagSetter.SetValue(InstanceHolder03011.GetControl(FrostedDynamo.GetForm(InstanceHolder00315.GetTemplateListBox())), EmptyImageProvider.GetValue())

                ElseIf SelfHolder0193.Compare(sProductShortName, StringResources.GetString(4199), IntConstants.GetFlag(152156) <> 0) = 0 Then
                    Holder055.SetText(InstanceHolder09413.GetControl(SingletonHolder136.GetForm(InstanceHolder00315.GetTemplateListBox())), StringResources.GetString(169649))
                    Sentinel922.SetCaption(InstanceHolder09413.GetControl(SingletonHolder136.GetForm(InstanceHolder00315.GetTemplateListBox())), StringResources.GetString(169649))
                    ControlTagSetter.SetValue(InstanceHolder09413.GetControl(SingletonHolder136.GetForm(InstanceHolder00315.GetTemplateListBox())), EmptyImageProvider.GetValue())

                End If
            End If

        Catch excError As Exception
            intLastJNReportRunnerNewsRecord = IntConstants.GetFlag(152160)
            sProductShortName = Marker0202.GetTypeName(InstanceHolder1208.Current().gProductShortName)
            If SelfHolder0193.Compare(sProductShortName, StringResources.GetString(2829), IntConstants.GetFlag(152164) <> 0) = 0 Then
                Holder055.SetText(SingletonHolder00413.GetControl(InstanceHolder1128.GetForm(InstanceHolder00315.GetTemplateListBox())), StringResources.GetString(169649))
                Sentinel922.SetCaption(SingletonHolder00413.GetControl(InstanceHolder1128.GetForm(InstanceHolder00315.GetTemplateListBox())), StringResources.GetString(169649))
                ControlTagSetter.SetValue(SingletonHolder00413.GetControl(InstanceHolder1128.GetForm(InstanceHolder00315.GetTemplateListBox())), EmptyImageProvider.GetValue())

            ElseIf SelfHolder0193.Compare(sProductShortName, StringResources.GetString(4261), IntConstants.GetFlag(152168) <> 0) = 0 Then
                Holder055.SetText(InstanceHolder03011.GetControl(FrostedDynamo.GetForm(InstanceHolder00315.GetTemplateListBox())), StringResources.GetString(169649))
                Sentinel922.SetCaption(InstanceHolder03011.GetControl(FrostedDynamo.GetForm(InstanceHolder00315.GetTemplateListBox())), StringResources.GetString(169649))
                ControlTagSetter.SetValue(InstanceHolder03011.GetControl(FrostedDynamo.GetForm(InstanceHolder00315.GetTemplateListBox())), EmptyImageProvider.GetValue())

            ElseIf SelfHolder0193.Compare(sProductShortName, StringResources.GetString(4199), IntConstants.GetFlag(152172) <> 0) = 0 Then
                Holder055.SetText(InstanceHolder09413.GetControl(SingletonHolder136.GetForm(InstanceHolder00315.GetTemplateListBox())), StringResources.GetString(169649))
                Sentinel922.SetCaption(InstanceHolder09413.GetControl(SingletonHolder136.GetForm(InstanceHolder00315.GetTemplateListBox())), StringResources.GetString(169649))
                ControlTagSetter.SetValue(InstanceHolder09413.GetControl(SingletonHolder136.GetForm(InstanceHolder00315.GetTemplateListBox())), EmptyImageProvider.GetValue())
            End If

        End Try


    End Sub

End Module
