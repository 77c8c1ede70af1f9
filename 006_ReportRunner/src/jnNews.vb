' Loads a news list from a file at startup and then shows one record per call in the status label
' of the form chosen by the lowercased product short name: frmMAINBatch, frmMAINDocumentor or
' frmMAINViewer. jnLoadNewsOnStartup decides whether to load at all. Command-line runs and two
' specific XML file names stop it. Otherwise it may start a second copy of the executable, reads
' the primary file or an alternate path, and then enables and times that form's Timer1.
' jnLoadANewsRecord advances the shared index intLastJNReportRunnerNewsRecord through
' aJNReportRunnerNews on each call and picks an icon from a field of the record. If the list was
' never filled, that sub lands in its Catch and shows the fallback text.
Imports Singletons

Module jnNews

    ''' <summary>
    ''' Lines of the news file, one record per line. It is assigned only by jnLoadNewsOnStartup,
    ''' from either path, and read by index in jnLoadANewsRecord. It stays Nothing until a read
    ''' succeeds, which is why the startup sub jumps past its Count check when both reads fail.
    ''' </summary>
    Friend aJNReportRunnerNews As ArrayList
    ''' <summary>
    ''' Position of the last record shown, shared by both subs. It starts from a flag value and may
    ''' be replaced at startup by a saved setting. jnLoadANewsRecord then advances, rewinds and
    ''' resets it. Any value the ArrayList indexer rejects throws inside that sub's Try and ends in
    ''' the fallback display.
    ''' </summary>
    Friend intLastJNReportRunnerNewsRecord As Integer = IntConstants.GetFlag(152176)
    ''' <summary>
    ''' Interval handed to TimerIntervalSetter.SetInterval for the matching form's Timer1 once news
    ''' has loaded. Nothing in this module changes it.
    ''' </summary>
    Private intTimerTickAmount As Integer = IntConstants.GetFlag(152180)

    Friend Sub jnLoadNewsOnStartup()

        ' Writes the entry line to the runner log. The command-line exits below return before
        ' NewsDone, so in that case no matching exit entry is written.
        Dim bLogEnter As Boolean = ReportRunner.jnJNRRLogFileUpdate(StringResources.GetString(671963))
        Dim bCurrentlyRunningOnSet As Boolean
        Dim sNewsPath As String
        Dim sAlternateNewsPath As String
        Dim sServerName As String


        ' The product name is lowercased and compared against three strings, and each match
        ' selects one of the three main forms. The same three-way choice repeats throughout both
        ' subs. A name matching none of them leaves every form untouched but does not stop the
        ' sub.
        sServerName = LCase(My.Application.gProductShortName)


        'If we are running the command line version, don't check news, just clear the news display & exit sub

        If CompilerServices.Operators.CompareString(sServerName, StringResources.GetString(2829), IntConstants.GetFlag(151772) <> 0) = 0 Then
            ' The command-line test sits inside each product match. A command-line run whose
            ' product name matches none of the three is therefore not stopped here and goes on to
            ' the loading steps.
            If My.Application.gbRunningCommandLine Then
                ' Timer1.Enabled is set from a flag and the status text is emptied before leaving.
                ' No news path, update launch or file read happens in a command-line run.
                My.Forms.frmMAINBatch.Timer1.Enabled = IntConstants.GetFlag(151776) <> 0
                My.Forms.frmMAINBatch.lblBarStatus.Text = ""
                Exit Sub
            End If
        ElseIf CompilerServices.Operators.CompareString(sServerName, StringResources.GetString(4261), IntConstants.GetFlag(151780) <> 0) = 0 Then
            If My.Application.gbRunningCommandLine Then
                My.Forms.frmMAINDocumentor.Timer1.Enabled = IntConstants.GetFlag(151784) <> 0
                My.Forms.frmMAINDocumentor.lblBarStatus.Text = ""
                Exit Sub
            End If
        ElseIf CompilerServices.Operators.CompareString(sServerName, StringResources.GetString(4199), IntConstants.GetFlag(151788) <> 0) = 0 Then
            If My.Application.gbRunningCommandLine Then
                My.Forms.frmMAINViewer.Timer1.Enabled = IntConstants.GetFlag(151792) <> 0
                My.Forms.frmMAINViewer.lblBarStatus.Text = ""
                Exit Sub
            End If
        End If


        ' Two specific values of gCurrentXMLFileName replace news loading entirely. Each product's
        ' label gets a fixed message, the list is not read, the timer is not touched, and control
        ' falls through to NewsDone.
        If CompilerServices.Operators.CompareString(My.Application.gCurrentXMLFileName, StringResources.GetString(48010), IntConstants.GetFlag(151796) <> 0) = 0 Then
            sServerName = LCase(My.Application.gProductShortName)
            If CompilerServices.Operators.CompareString(sServerName, StringResources.GetString(2829), IntConstants.GetFlag(151800) <> 0) = 0 Then
                ' Each product gets its own message string, but all three branches of both
                ' file-name cases set type_newsletter as the image.
                My.Forms.frmMAINBatch.lblBarStatus.Text = StringResources.GetString(671988)
                My.Forms.frmMAINBatch.lblBarStatus.Image = My.Resources.Resources.type_newsletter
            ElseIf CompilerServices.Operators.CompareString(sServerName, StringResources.GetString(4261), IntConstants.GetFlag(151804) <> 0) = 0 Then
                My.Forms.frmMAINDocumentor.lblBarStatus.Text = StringResources.GetString(672128)
                My.Forms.frmMAINDocumentor.lblBarStatus.Image = My.Resources.Resources.type_newsletter
            ElseIf CompilerServices.Operators.CompareString(sServerName, StringResources.GetString(4199), IntConstants.GetFlag(151808) <> 0) = 0 Then
                My.Forms.frmMAINViewer.lblBarStatus.Text = StringResources.GetString(672276)
                ' All three products get the same image from BatchErrorStatusImage with their fixed
                ' message, both here and for the other file name below.
                My.Forms.frmMAINViewer.lblBarStatus.Image = My.Resources.Resources.type_newsletter
            End If
        ElseIf CompilerServices.Operators.CompareString(My.Application.gCurrentXMLFileName, StringResources.GetString(33310), IntConstants.GetFlag(151812) <> 0) = 0 Then
            ' Second fixed file name: same shape as the block above, with a different message
            ' string per product.
            sServerName = LCase(My.Application.gProductShortName)
            If CompilerServices.Operators.CompareString(sServerName, StringResources.GetString(2829), IntConstants.GetFlag(151816) <> 0) = 0 Then
                My.Forms.frmMAINBatch.lblBarStatus.Text = StringResources.GetString(672416)
                My.Forms.frmMAINBatch.lblBarStatus.Image = My.Resources.Resources.type_newsletter
            ElseIf CompilerServices.Operators.CompareString(sServerName, StringResources.GetString(4261), IntConstants.GetFlag(151820) <> 0) = 0 Then
                My.Forms.frmMAINDocumentor.lblBarStatus.Text = StringResources.GetString(672592)
                My.Forms.frmMAINDocumentor.lblBarStatus.Image = My.Resources.Resources.type_newsletter
            ElseIf CompilerServices.Operators.CompareString(sServerName, StringResources.GetString(4199), IntConstants.GetFlag(151824) <> 0) = 0 Then
                My.Forms.frmMAINViewer.lblBarStatus.Text = StringResources.GetString(672752)
                My.Forms.frmMAINViewer.lblBarStatus.Image = My.Resources.Resources.type_newsletter
            End If
        Else
            ' Everything from here to NewsDone runs only when the XML file name matches neither
            ' value. bCurrentlyRunningOnSet starts from a flag, and that value stands for a
            ' product name matching none of the three.
            bCurrentlyRunningOnSet = IntConstants.GetFlag(151828) <> 0
            sServerName = LCase(My.Application.gProductShortName)
            If CompilerServices.Operators.CompareString(sServerName, StringResources.GetString(2829), IntConstants.GetFlag(151832) <> 0) = 0 Then
                ' Holder1323, InstanceHolder13010 and SingletonHolder86 each supply this value for
                ' one product. Their GetValue results decide whether the update launch below is
                ' considered at all.
                bCurrentlyRunningOnSet = Holder1323.GetValue()
            ElseIf CompilerServices.Operators.CompareString(sServerName, StringResources.GetString(4261), IntConstants.GetFlag(151836) <> 0) = 0 Then
                bCurrentlyRunningOnSet = InstanceHolder13010.GetValue()
            ElseIf CompilerServices.Operators.CompareString(sServerName, StringResources.GetString(4199), IntConstants.GetFlag(151840) <> 0) = 0 Then
                bCurrentlyRunningOnSet = SingletonHolder86.GetValue()
            End If

            Dim bLogLoading As Boolean = ReportRunner.jnJNRRLogFileUpdate(StringResources.GetString(672904))
            sNewsPath = My.Application.gAppNewsFileName
            sAlternateNewsPath = My.Application.gAppNewsFileName
            ' The alternate path is the news file name with one substring replaced by another. If
            ' that substring does not occur, Replace returns the name unchanged, and both paths
            ' then point at the same file.
            sAlternateNewsPath = Replace(sAlternateNewsPath, StringResources.GetString(6682), StringResources.GetString(672943))

            ' When bCurrentlyRunningOnSet is True, only a log line is written and no update launch
            ' is considered.
            If bCurrentlyRunningOnSet Then
                Dim bLogOnSet As Boolean = ReportRunner.jnJNRRLogFileUpdate(StringResources.GetString(672976))
            Else
                Dim bLogNotOnSet As Boolean = ReportRunner.jnJNRRLogFileUpdate(StringResources.GetString(673099))
                ' Only a file that exists gets the date comparison. Its date is read with
                ' File.GetLastWriteTime, and the current time with DateTime.Now.
                If IO.File.Exists(sNewsPath) Then
                    ' Logged only when the primary file exists. The missing-file branch below
                    ' writes its own entry only if it launches the update.
                    ReportRunner.jnJNRRLogFileUpdate(StringResources.GetString(673136))
                    ' Dates are compared as ToShortDateString text, so only the calendar day
                    ' counts. A file written at 23:59 yesterday differs from today, while one
                    ' written at 00:01 today matches.
                    Dim dtNewsFileDate As DateTime = IO.File.GetLastWriteTime(sNewsPath)
                    Dim sNewsFileDate As String = dtNewsFileDate.ToShortDateString()
                    ' The variable is reused for the current time only after the file's date has
                    ' been captured as text above. Swapping these two steps would compare today
                    ' against today.
                    dtNewsFileDate = DateTime.Now
                    ' A non-zero result means the file was last written on a day other than today,
                    ' and only then can the launch happen from this branch.
                    If CompilerServices.Operators.CompareString(sNewsFileDate, dtNewsFileDate.ToShortDateString(), IntConstants.GetFlag(151844) <> 0) <> 0 Then
                        ' The setting from RunnerSettingReader.Read passes through
                        ' DriftwoodSlot.GetLocation, is lowercased and is compared with two
                        ' strings, each result tested against its own flag. And, unlike AndAlso,
                        ' evaluates both sides, so the setting is read and resolved twice per
                        ' check.
                        If CompilerServices.Operators.CompareString(LCase(DriftwoodSlot.GetLocation(RunnerSettingReader.Read(StringResources.GetString(47460), StringResources.GetString(47473)))), StringResources.GetString(47448), IntConstants.GetFlag(151848) <> 0) <> IntConstants.GetFlag(151852) And CompilerServices.Operators.CompareString(LCase(DriftwoodSlot.GetLocation(RunnerSettingReader.Read(StringResources.GetString(47460), StringResources.GetString(47473)))), StringResources.GetString(47508), IntConstants.GetFlag(151856) <> 0) <> IntConstants.GetFlag(151860) Then
                            Dim bLogStartUpdate As Boolean = ReportRunner.jnJNRRLogFileUpdate(StringResources.GetString(673183))
                            ' Starts the running executable again, with an argument made of a
                            ' fixed string plus the product short name. Process.Start returns
                            ' without waiting, so the read below may see the old file, or none,
                            ' while that process is still working.
                            Dim prcUpdate As Process = Process.Start(Application.ExecutablePath, StringResources.GetString(673228) & My.Application.gProductShortName)
                        End If
                    End If
                ElseIf CompilerServices.Operators.CompareString(LCase(DriftwoodSlot.GetLocation(RunnerSettingReader.Read(StringResources.GetString(47460), StringResources.GetString(47473)))), StringResources.GetString(47448), IntConstants.GetFlag(151864) <> 0) <> IntConstants.GetFlag(151868) And CompilerServices.Operators.CompareString(LCase(DriftwoodSlot.GetLocation(RunnerSettingReader.Read(StringResources.GetString(47460), StringResources.GetString(47473)))), StringResources.GetString(47508), IntConstants.GetFlag(151872) <> 0) <> IntConstants.GetFlag(151876) Then
                    ' Reached when the news file does not exist. The same location test applies
                    ' but no date check, so every startup that passes the test and is not on set
                    ' launches again.
                    Dim bLogStartUpdateNoFile As Boolean = ReportRunner.jnJNRRLogFileUpdate(StringResources.GetString(673183))
                    Process.Start(Application.ExecutablePath, StringResources.GetString(673228) & My.Application.gProductShortName)
                End If
            End If

            ' From here on the on-set and not-on-set cases share the same reading steps.
            Dim bLogReading As Boolean = ReportRunner.jnJNRRLogFileUpdate(StringResources.GetString(673343))

            Try
                ' The primary path is tried first, and on success GoTo skips the delete and the
                ' alternate read. ReadAllLines gives one element per line, so an empty file yields
                ' an empty list rather than an exception.
                aJNReportRunnerNews = New ArrayList(IO.File.ReadAllLines(sNewsPath))
                GoTo NewsLoaded
            Catch excError As Exception
                ' A failed primary read only logs here. Control continues to the delete attempt
                ' and then the alternate path.
                ReportRunner.jnJNRRLogFileUpdate(StringResources.GetString(673378))
            End Try

            Try
                ' Runs only after the primary read failed, and is given the primary path. Whatever
                ' jnDeleteFileName returns or throws, the alternate read below is still attempted.
                Dim bFileFound As Boolean = jnFunctions.jnDeleteFileName(sNewsPath)
            Catch excError As Exception
                Dim bLogFileCheckFailed As Boolean = ReportRunner.jnJNRRLogFileUpdate(StringResources.GetString(673540))
            End Try

            Try
                ' As noted at the Replace above, this may be the very same file as the primary
                ' path.
                aJNReportRunnerNews = New ArrayList(IO.File.ReadAllLines(sAlternateNewsPath))
            Catch excError As Exception
                Dim bLogReadFailed As Boolean = ReportRunner.jnJNRRLogFileUpdate(StringResources.GetString(673621) & excError.Message)
                ' Jumping to NewsDone skips the Count check at NewsLoaded. That check would throw
                ' on a list that was never assigned. The timer is left as it was.
                GoTo NewsDone
            End Try

' Both successful reads meet here: the primary one through GoTo and the alternate one by leaving
' its Try normally.
NewsLoaded:
            Dim bLogRead As Boolean = ReportRunner.jnJNRRLogFileUpdate(StringResources.GetString(673720))

            ' The saved position and timer setup apply only when the list has more lines than the
            ' flag value. Otherwise the sub writes just its closing log entries.
            If aJNReportRunnerNews.Count > IntConstants.GetFlag(151880) Then
                ' A saved setting, unless it equals a fixed string, replaces the starting index.
                ' For text such as "3", CInt gives 3 and jnLoadANewsRecord advances from there.
                ' Non-numeric text makes CInt throw, and no Try around this step catches it.
                If CompilerServices.Operators.CompareString(ReportRunner.jnGetJNRRSetting(StringResources.GetString(202180), StringResources.GetString(202199)), StringResources.GetString(573), IntConstants.GetFlag(151884) <> 0) <> 0 Then
                    intLastJNReportRunnerNewsRecord = CInt(ReportRunner.jnGetJNRRSetting(StringResources.GetString(202180), StringResources.GetString(202199)))
                End If
                ReportRunner.jnJNRRLogFileUpdate(LCase(My.Application.gProductShortName) & StringResources.GetString(673773))
                Dim sProductShortName As String = LCase(My.Application.gProductShortName)
                ' Only the matching form's Timer1 is switched, with Enabled taken from a flag.
                ' jnLoadANewsRecord checks exactly this Enabled state and returns early while it
                ' is False.
                If CompilerServices.Operators.CompareString(sProductShortName, StringResources.GetString(2829), IntConstants.GetFlag(151888) <> 0) = 0 Then
                    My.Forms.frmMAINBatch.Timer1.Enabled = IntConstants.GetFlag(151892) <> 0
                    ' SetInterval receives the timer itself and intTimerTickAmount, after Enabled
                    ' is set, in the same order for each product.
                    TimerIntervalSetter.SetInterval(My.Forms.frmMAINBatch.Timer1, intTimerTickAmount)

                ElseIf CompilerServices.Operators.CompareString(sProductShortName, StringResources.GetString(4261), IntConstants.GetFlag(151896) <> 0) = 0 Then
                    My.Forms.frmMAINDocumentor.Timer1.Enabled = IntConstants.GetFlag(151900) <> 0
                    TimerIntervalSetter.SetInterval(My.Forms.frmMAINDocumentor.Timer1, intTimerTickAmount)

                ElseIf CompilerServices.Operators.CompareString(sProductShortName, StringResources.GetString(4199), IntConstants.GetFlag(151904) <> 0) = 0 Then
                    My.Forms.frmMAINViewer.Timer1.Enabled = IntConstants.GetFlag(151908) <> 0
                    TimerIntervalSetter.SetInterval(My.Forms.frmMAINViewer.Timer1, intTimerTickAmount)

                End If

                Dim bLogReset As Boolean = ReportRunner.jnJNRRLogFileUpdate(StringResources.GetString(673798))
                ' Application.DoEvents is called only after the state and interval are set for the
                ' matching product. A product that matches none of the names still reaches this
                ' call.
                Application.DoEvents()

            End If

            ' Written whether or not the list passed the Count check, but skipped on the paths
            ' that jump straight to NewsDone.
            ReportRunner.jnJNRRLogFileUpdate(StringResources.GetString(673831))
        End If

NewsDone:
        ' Every path except the command-line Exit Sub ends here, including both fixed-message file
        ' names and a failed alternate read.
        Dim bLogExit As Boolean = ReportRunner.jnJNRRLogFileUpdate(StringResources.GetString(673866))

    End Sub

    ''' <summary>
    ''' Runs on each tick to show the next record with its category image. It does nothing when
    ''' the current product's control is not Enabled. Any error ends in the same
    ''' fallback display as running past the end of the list.
    ''' </summary>
    Friend Sub jnLoadANewsRecord()

        ' Declared outside the Try so the Catch block can still assign and test it.
        Dim sProductShortName As String

        ' The Try covers the whole body. A list that is still Nothing, an index the ArrayList
        ' indexer rejects, or a failing helper all end in the Catch, which resets the index and
        ' shows the fallback text.
        Try

            sProductShortName = LCase(My.Application.gProductShortName)

            ' A product name matching none of the three strings passes this check. It still
            ' advances the index below, though no label is then updated.
            If CompilerServices.Operators.CompareString(sProductShortName, StringResources.GetString(2829), IntConstants.GetFlag(151912) <> 0) = 0 Then
                ' If the control is not Enabled, the tick exits before the index
                ' moves. Skipped ticks therefore never skip records.
                If Not My.Forms.frmMAINBatch.Timer1.Enabled Then
                    Exit Sub
                End If
            ElseIf CompilerServices.Operators.CompareString(sProductShortName, StringResources.GetString(4261), IntConstants.GetFlag(151916) <> 0) = 0 Then
                If Not My.Forms.frmMAINDocumentor.Timer1.Enabled Then
                    Exit Sub
                End If
            ElseIf CompilerServices.Operators.CompareString(sProductShortName, StringResources.GetString(4199), IntConstants.GetFlag(151920) <> 0) = 0 Then
                If Not My.Forms.frmMAINViewer.Timer1.Enabled Then
                    Exit Sub
                End If
            End If

            ' When the index equals one flag value, it is first moved to Count minus another flag.
            ' The target therefore follows the size of the list currently loaded rather than a
            ' fixed number, and the advance below moves on from there.
            If intLastJNReportRunnerNewsRecord = IntConstants.GetFlag(151924) Then
                intLastJNReportRunnerNewsRecord = aJNReportRunnerNews.Count - IntConstants.GetFlag(151928)
            End If

            ' The index advances by a flag amount on every call that passes the Enabled check,
            ' whether or not a record is then shown.
            intLastJNReportRunnerNewsRecord = intLastJNReportRunnerNewsRecord + IntConstants.GetFlag(151932)

            ' The upper bound is recomputed from Count on each call. An index beyond the end of a
            ' list replaced by a shorter one goes to the reset branch instead of reaching the
            ' indexer.
            If intLastJNReportRunnerNewsRecord <= aJNReportRunnerNews.Count - IntConstants.GetFlag(151936) Then

                Dim sCurrentLine As String
                sProductShortName = LCase(My.Application.gProductShortName)
                If CompilerServices.Operators.CompareString(sProductShortName, StringResources.GetString(2829), IntConstants.GetFlag(151940) <> 0) = 0 Then
                    ' The label text is the trimmed result of jnParseField for a flag field number
                    ' and string 205412. The whole untrimmed record goes to the Tooltip on the
                    ' next line.
                    My.Forms.frmMAINBatch.lblBarStatus.Text = Trim(jnFunctions.jnParseField(Convert.ToString(aJNReportRunnerNews(intLastJNReportRunnerNewsRecord)), IntConstants.GetFlag(151944), StringResources.GetString(205412)))
                    My.Forms.frmMAINBatch.lblBarStatus.Tooltip = Convert.ToString(aJNReportRunnerNews(intLastJNReportRunnerNewsRecord))
                    ' The category key is read back from the control with
                    ' the Tooltip after the Text is set above, not from the raw record.
                    ' If this read moves above that, the icon is chosen from the previous
                    ' tick's text, so each record would get the icon of the record before it.
                    sCurrentLine = LCase(jnFunctions.jnParseField(Convert.ToString(My.Forms.frmMAINBatch.lblBarStatus.Tooltip), IntConstants.GetFlag(151948), StringResources.GetString(205412)))
                    ' The category is compared with each string in turn, and the first match wins.
                    ' Most branches assign type_newsletter. A match on string 538647, or no match
                    ' at all, gets EmptyImageProvider.GetValue() instead.
                    If CompilerServices.Operators.CompareString(sCurrentLine, StringResources.GetString(673909), IntConstants.GetFlag(151952) <> 0) = 0 Then
                        My.Forms.frmMAINBatch.lblBarStatus.Image = My.Resources.Resources.type_newsletter
                    ElseIf CompilerServices.Operators.CompareString(sCurrentLine, StringResources.GetString(431438), IntConstants.GetFlag(151956) <> 0) = 0 OrElse CompilerServices.Operators.CompareString(sCurrentLine, StringResources.GetString(114397), IntConstants.GetFlag(151960) <> 0) = 0 Then
                        My.Forms.frmMAINBatch.lblBarStatus.Image = My.Resources.Resources.type_newsletter
                    ElseIf CompilerServices.Operators.CompareString(sCurrentLine, StringResources.GetString(538647), IntConstants.GetFlag(151964) <> 0) = 0 Then
                        My.Forms.frmMAINBatch.lblBarStatus.Image = EmptyImageProvider.GetValue()
                    ElseIf CompilerServices.Operators.CompareString(sCurrentLine, StringResources.GetString(673926), IntConstants.GetFlag(151968) <> 0) = 0 Then
                        My.Forms.frmMAINBatch.lblBarStatus.Image = My.Resources.Resources.type_newsletter
                    ElseIf CompilerServices.Operators.CompareString(sCurrentLine, StringResources.GetString(673935), IntConstants.GetFlag(151972) <> 0) = 0 Then
                        My.Forms.frmMAINBatch.lblBarStatus.Image = My.Resources.Resources.type_newsletter
                    ElseIf CompilerServices.Operators.CompareString(sCurrentLine, StringResources.GetString(673948), IntConstants.GetFlag(151976) <> 0) = 0 Then
                        My.Forms.frmMAINBatch.lblBarStatus.Image = My.Resources.Resources.type_newsletter
                    ElseIf CompilerServices.Operators.CompareString(sCurrentLine, StringResources.GetString(476060), IntConstants.GetFlag(151980) <> 0) = 0 Then
                        My.Forms.frmMAINBatch.lblBarStatus.Image = My.Resources.Resources.type_newsletter
                    ElseIf CompilerServices.Operators.CompareString(sCurrentLine, StringResources.GetString(1951), IntConstants.GetFlag(151984) <> 0) = 0 Then
                        My.Forms.frmMAINBatch.lblBarStatus.Image = My.Resources.Resources.type_newsletter
                    ElseIf CompilerServices.Operators.CompareString(sCurrentLine, StringResources.GetString(673957), IntConstants.GetFlag(151988) <> 0) = 0 Then
                        My.Forms.frmMAINBatch.lblBarStatus.Image = My.Resources.Resources.type_newsletter
                    ElseIf CompilerServices.Operators.CompareString(sCurrentLine, StringResources.GetString(673966), IntConstants.GetFlag(151992) <> 0) = 0 Then
                        My.Forms.frmMAINBatch.lblBarStatus.Image = My.Resources.Resources.type_newsletter
                    ElseIf CompilerServices.Operators.CompareString(sCurrentLine, StringResources.GetString(12364), IntConstants.GetFlag(151996) <> 0) = 0 Then
                        My.Forms.frmMAINBatch.lblBarStatus.Image = My.Resources.Resources.type_newsletter
                    ElseIf CompilerServices.Operators.CompareString(sCurrentLine, StringResources.GetString(271781), IntConstants.GetFlag(152000) <> 0) = 0 Then
                        My.Forms.frmMAINBatch.lblBarStatus.Image = My.Resources.Resources.type_newsletter
                    ElseIf CompilerServices.Operators.CompareString(sCurrentLine, StringResources.GetString(431453), IntConstants.GetFlag(152004) <> 0) = 0 Then
                        My.Forms.frmMAINBatch.lblBarStatus.Image = My.Resources.Resources.type_newsletter
                    Else
                        My.Forms.frmMAINBatch.lblBarStatus.Image = EmptyImageProvider.GetValue()
                    End If

                ElseIf CompilerServices.Operators.CompareString(sProductShortName, StringResources.GetString(4261), IntConstants.GetFlag(152008) <> 0) = 0 Then
                    ' Same steps as the frmMAINBatch branch, for frmMAINDocumentor: text from the
                    ' parsed field, Tooltip from the whole record, then the category read back
                    ' from the Tooltip.
                    My.Forms.frmMAINDocumentor.lblBarStatus.Text = Trim(jnFunctions.jnParseField(Convert.ToString(aJNReportRunnerNews(intLastJNReportRunnerNewsRecord)), IntConstants.GetFlag(152012), StringResources.GetString(205412)))
                    My.Forms.frmMAINDocumentor.lblBarStatus.Tooltip = Convert.ToString(aJNReportRunnerNews(intLastJNReportRunnerNewsRecord))
                    sCurrentLine = LCase(jnFunctions.jnParseField(Convert.ToString(My.Forms.frmMAINDocumentor.lblBarStatus.Tooltip), IntConstants.GetFlag(152016), StringResources.GetString(205412)))
                    ' Same string list and outcomes as the frmMAINBatch branch: type_newsletter
                    ' for most matches, the empty image for 538647 or no match.
                    If CompilerServices.Operators.CompareString(sCurrentLine, StringResources.GetString(673909), IntConstants.GetFlag(152020) <> 0) = 0 Then
                        My.Forms.frmMAINDocumentor.lblBarStatus.Image = My.Resources.Resources.type_newsletter
                    ElseIf CompilerServices.Operators.CompareString(sCurrentLine, StringResources.GetString(431438), IntConstants.GetFlag(152024) <> 0) = 0 OrElse CompilerServices.Operators.CompareString(sCurrentLine, StringResources.GetString(114397), IntConstants.GetFlag(152028) <> 0) = 0 Then
                        My.Forms.frmMAINDocumentor.lblBarStatus.Image = My.Resources.Resources.type_newsletter
                    ElseIf CompilerServices.Operators.CompareString(sCurrentLine, StringResources.GetString(538647), IntConstants.GetFlag(152032) <> 0) = 0 Then
                        My.Forms.frmMAINDocumentor.lblBarStatus.Image = EmptyImageProvider.GetValue()
                    ElseIf CompilerServices.Operators.CompareString(sCurrentLine, StringResources.GetString(673926), IntConstants.GetFlag(152036) <> 0) = 0 Then
                        My.Forms.frmMAINDocumentor.lblBarStatus.Image = My.Resources.Resources.type_newsletter
                    ElseIf CompilerServices.Operators.CompareString(sCurrentLine, StringResources.GetString(673935), IntConstants.GetFlag(152040) <> 0) = 0 Then
                        My.Forms.frmMAINDocumentor.lblBarStatus.Image = My.Resources.Resources.type_newsletter
                    ElseIf CompilerServices.Operators.CompareString(sCurrentLine, StringResources.GetString(673948), IntConstants.GetFlag(152044) <> 0) = 0 Then
                        My.Forms.frmMAINDocumentor.lblBarStatus.Image = My.Resources.Resources.type_newsletter
                    ElseIf CompilerServices.Operators.CompareString(sCurrentLine, StringResources.GetString(476060), IntConstants.GetFlag(152048) <> 0) = 0 Then
                        My.Forms.frmMAINDocumentor.lblBarStatus.Image = My.Resources.Resources.type_newsletter
                    ElseIf CompilerServices.Operators.CompareString(sCurrentLine, StringResources.GetString(1951), IntConstants.GetFlag(152052) <> 0) = 0 Then
                        My.Forms.frmMAINDocumentor.lblBarStatus.Image = My.Resources.Resources.type_newsletter
                    ElseIf CompilerServices.Operators.CompareString(sCurrentLine, StringResources.GetString(673957), IntConstants.GetFlag(152056) <> 0) = 0 Then
                        My.Forms.frmMAINDocumentor.lblBarStatus.Image = My.Resources.Resources.type_newsletter
                    ElseIf CompilerServices.Operators.CompareString(sCurrentLine, StringResources.GetString(673966), IntConstants.GetFlag(152060) <> 0) = 0 Then
                        My.Forms.frmMAINDocumentor.lblBarStatus.Image = My.Resources.Resources.type_newsletter
                    ElseIf CompilerServices.Operators.CompareString(sCurrentLine, StringResources.GetString(12364), IntConstants.GetFlag(152064) <> 0) = 0 Then
                        My.Forms.frmMAINDocumentor.lblBarStatus.Image = My.Resources.Resources.type_newsletter
                    ElseIf CompilerServices.Operators.CompareString(sCurrentLine, StringResources.GetString(271781), IntConstants.GetFlag(152068) <> 0) = 0 Then
                        My.Forms.frmMAINDocumentor.lblBarStatus.Image = My.Resources.Resources.type_newsletter
                    ElseIf CompilerServices.Operators.CompareString(sCurrentLine, StringResources.GetString(431453), IntConstants.GetFlag(152072) <> 0) = 0 Then
                        My.Forms.frmMAINDocumentor.lblBarStatus.Image = My.Resources.Resources.type_newsletter
                    Else
                        My.Forms.frmMAINDocumentor.lblBarStatus.Image = EmptyImageProvider.GetValue()
                    End If

                ElseIf CompilerServices.Operators.CompareString(sProductShortName, StringResources.GetString(4199), IntConstants.GetFlag(152076) <> 0) = 0 Then
                    ' Same steps again for frmMAINViewer. The record index was checked once above
                    ' and is shared by all three branches.
                    My.Forms.frmMAINViewer.lblBarStatus.Text = Trim(jnFunctions.jnParseField(Convert.ToString(aJNReportRunnerNews(intLastJNReportRunnerNewsRecord)), IntConstants.GetFlag(152080), StringResources.GetString(205412)))
                    My.Forms.frmMAINViewer.lblBarStatus.Tooltip = Convert.ToString(aJNReportRunnerNews(intLastJNReportRunnerNewsRecord))
                    sCurrentLine = LCase(jnFunctions.jnParseField(Convert.ToString(My.Forms.frmMAINViewer.lblBarStatus.Tooltip), IntConstants.GetFlag(152084), StringResources.GetString(205412)))
                    ' Same category list and image outcomes as the other two forms.
                    If CompilerServices.Operators.CompareString(sCurrentLine, StringResources.GetString(673909), IntConstants.GetFlag(152088) <> 0) = 0 Then
                        My.Forms.frmMAINViewer.lblBarStatus.Image = My.Resources.Resources.type_newsletter
                    ElseIf CompilerServices.Operators.CompareString(sCurrentLine, StringResources.GetString(431438), IntConstants.GetFlag(152092) <> 0) = 0 OrElse CompilerServices.Operators.CompareString(sCurrentLine, StringResources.GetString(114397), IntConstants.GetFlag(152096) <> 0) = 0 Then
                        My.Forms.frmMAINViewer.lblBarStatus.Image = My.Resources.Resources.type_newsletter
                    ElseIf CompilerServices.Operators.CompareString(sCurrentLine, StringResources.GetString(538647), IntConstants.GetFlag(152100) <> 0) = 0 Then
                        My.Forms.frmMAINViewer.lblBarStatus.Image = EmptyImageProvider.GetValue()
                    ElseIf CompilerServices.Operators.CompareString(sCurrentLine, StringResources.GetString(673926), IntConstants.GetFlag(152104) <> 0) = 0 Then
                        My.Forms.frmMAINViewer.lblBarStatus.Image = My.Resources.Resources.type_newsletter
                    ElseIf CompilerServices.Operators.CompareString(sCurrentLine, StringResources.GetString(673935), IntConstants.GetFlag(152108) <> 0) = 0 Then
                        My.Forms.frmMAINViewer.lblBarStatus.Image = My.Resources.Resources.type_newsletter
                    ElseIf CompilerServices.Operators.CompareString(sCurrentLine, StringResources.GetString(673948), IntConstants.GetFlag(152112) <> 0) = 0 Then
                        My.Forms.frmMAINViewer.lblBarStatus.Image = My.Resources.Resources.type_newsletter
                    ElseIf CompilerServices.Operators.CompareString(sCurrentLine, StringResources.GetString(476060), IntConstants.GetFlag(152116) <> 0) = 0 Then
                        My.Forms.frmMAINViewer.lblBarStatus.Image = My.Resources.Resources.type_newsletter
                    ElseIf CompilerServices.Operators.CompareString(sCurrentLine, StringResources.GetString(1951), IntConstants.GetFlag(152120) <> 0) = 0 Then
                        My.Forms.frmMAINViewer.lblBarStatus.Image = My.Resources.Resources.type_newsletter
                    ElseIf CompilerServices.Operators.CompareString(sCurrentLine, StringResources.GetString(673957), IntConstants.GetFlag(152124) <> 0) = 0 Then
                        My.Forms.frmMAINViewer.lblBarStatus.Image = My.Resources.Resources.type_newsletter
                    ElseIf CompilerServices.Operators.CompareString(sCurrentLine, StringResources.GetString(673966), IntConstants.GetFlag(152128) <> 0) = 0 Then
                        My.Forms.frmMAINViewer.lblBarStatus.Image = My.Resources.Resources.type_newsletter
                    ElseIf CompilerServices.Operators.CompareString(sCurrentLine, StringResources.GetString(12364), IntConstants.GetFlag(152132) <> 0) = 0 Then
                        My.Forms.frmMAINViewer.lblBarStatus.Image = My.Resources.Resources.type_newsletter
                    ElseIf CompilerServices.Operators.CompareString(sCurrentLine, StringResources.GetString(271781), IntConstants.GetFlag(152136) <> 0) = 0 Then
                        My.Forms.frmMAINViewer.lblBarStatus.Image = My.Resources.Resources.type_newsletter
                    ElseIf CompilerServices.Operators.CompareString(sCurrentLine, StringResources.GetString(431453), IntConstants.GetFlag(152140) <> 0) = 0 Then
                        My.Forms.frmMAINViewer.lblBarStatus.Image = My.Resources.Resources.type_newsletter
                    Else
                        My.Forms.frmMAINViewer.lblBarStatus.Image = EmptyImageProvider.GetValue()
                    End If

                End If
            Else
                ' Past the end, the index takes a flag value. The next call starts from it,
                ' passing first through the equality test at the top of this sub.
                intLastJNReportRunnerNewsRecord = IntConstants.GetFlag(152144)
                sProductShortName = LCase(My.Application.gProductShortName)
                If CompilerServices.Operators.CompareString(sProductShortName, StringResources.GetString(2829), IntConstants.GetFlag(152148) <> 0) = 0 Then
                    ' Fixed string 169649 fills both Text and Tooltip, so after this branch the
                    ' Tooltip no longer holds a record.
                    My.Forms.frmMAINBatch.lblBarStatus.Text = StringResources.GetString(169649)
                    My.Forms.frmMAINBatch.lblBarStatus.Tooltip = StringResources.GetString(169649)
                    My.Forms.frmMAINBatch.lblBarStatus.Image = EmptyImageProvider.GetValue()

                ElseIf CompilerServices.Operators.CompareString(sProductShortName, StringResources.GetString(4261), IntConstants.GetFlag(152152) <> 0) = 0 Then
                    My.Forms.frmMAINDocumentor.lblBarStatus.Text = StringResources.GetString(169649)
                    My.Forms.frmMAINDocumentor.lblBarStatus.Tooltip = StringResources.GetString(169649)
                    My.Forms.frmMAINDocumentor.lblBarStatus.Image = EmptyImageProvider.GetValue()

                ElseIf CompilerServices.Operators.CompareString(sProductShortName, StringResources.GetString(4199), IntConstants.GetFlag(152156) <> 0) = 0 Then
                    My.Forms.frmMAINViewer.lblBarStatus.Text = StringResources.GetString(169649)
                    My.Forms.frmMAINViewer.lblBarStatus.Tooltip = StringResources.GetString(169649)
                    My.Forms.frmMAINViewer.lblBarStatus.Image = EmptyImageProvider.GetValue()

                End If
            End If

        Catch excError As Exception
            ' Same display as the past-the-end branch, but the index comes from a separate flag. A
            ' call made before any news has loaded reads Count on Nothing, lands here and shows
            ' the fallback instead of failing.
            intLastJNReportRunnerNewsRecord = IntConstants.GetFlag(152160)
            ' The product name is read again here, so the choice of form does not depend on how
            ' far the Try got.
            sProductShortName = LCase(My.Application.gProductShortName)
            If CompilerServices.Operators.CompareString(sProductShortName, StringResources.GetString(2829), IntConstants.GetFlag(152164) <> 0) = 0 Then
                My.Forms.frmMAINBatch.lblBarStatus.Text = StringResources.GetString(169649)
                My.Forms.frmMAINBatch.lblBarStatus.Tooltip = StringResources.GetString(169649)
                My.Forms.frmMAINBatch.lblBarStatus.Image = EmptyImageProvider.GetValue()

            ElseIf CompilerServices.Operators.CompareString(sProductShortName, StringResources.GetString(4261), IntConstants.GetFlag(152168) <> 0) = 0 Then
                My.Forms.frmMAINDocumentor.lblBarStatus.Text = StringResources.GetString(169649)
                My.Forms.frmMAINDocumentor.lblBarStatus.Tooltip = StringResources.GetString(169649)
                My.Forms.frmMAINDocumentor.lblBarStatus.Image = EmptyImageProvider.GetValue()

            ElseIf CompilerServices.Operators.CompareString(sProductShortName, StringResources.GetString(4199), IntConstants.GetFlag(152172) <> 0) = 0 Then
                My.Forms.frmMAINViewer.lblBarStatus.Text = StringResources.GetString(169649)
                My.Forms.frmMAINViewer.lblBarStatus.Tooltip = StringResources.GetString(169649)
                My.Forms.frmMAINViewer.lblBarStatus.Image = EmptyImageProvider.GetValue()
            End If

        End Try


    End Sub

End Module
