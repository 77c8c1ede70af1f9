' Runs a finished report file through one of several burst or merge modes, chosen by the
' BurstMerge Option setting, and then puts the files to send into the shared
' jnMail.strMailArrayListFileAttachments list. Each mode that does work reads its folders and
' options from the BurstMerge settings and lists the burst files in the input folder. It then
' hands files to BurstTemplateMerger or BurstFileListMerger, or simply attaches them. Problems go
' both to the run log through jnJNRRLogFileUpdate and to BurstMergeProblemLog.Report. The Boolean
' result starts from an IntConstants flag and is overwritten from flags, with early returns only
' for a missing template or a failed copy.
Imports Singletons

Partial Module ReportRunner

    ''' <summary>
    ''' strFileNameIn is the report file, and it may be replaced by its renamed copy, so later steps
    ''' such as attachments use the new path. Callers should read
    ''' jnMail.strMailArrayListFileAttachments after this returns, because the attachment modes
    ''' clear and refill it.
    ''' </summary>
    Friend Function jnDoPDFBurstMergeProcessing(ByVal strFileNameIn As String) As Boolean
        ' This is the result kept by any path that never assigns blnSuccess, such as the
        ' burst-only or file-list merge modes finishing normally.
        Dim blnSuccess As Boolean = IntConstants.GetFlag(170204) <> 0
        ' Tildes are removed from every BurstMerge setting read here, and the option is
        ' lowercased. Whether the comparisons below also ignore case depends on the IntConstants
        ' flag passed as CompareString's text-compare argument.
        Dim strBurstMergeOption As String = LCase(ReportRunner.jnGetJNRRSetting("BurstMerge", "Option").Replace("~", ""))

        ' CompareString returns 0 when the strings are equal, and its third argument selects text
        ' comparison when it is True. This first mode only logs and sets the result, without
        ' touching any files or attachments.
        If CompilerServices.Operators.CompareString(strBurstMergeOption, StringResources.GetString(205504), IntConstants.GetFlag(170208) <> 0) = 0 Then
            ReportRunner.jnJNRRLogFileUpdate(StringResources.GetString(758681))
            blnSuccess = IntConstants.GetFlag(170212) <> 0

        ElseIf CompilerServices.Operators.CompareString(strBurstMergeOption, StringResources.GetString(723606), IntConstants.GetFlag(170216) <> 0) = 0 Then
            ' Template-merge mode: the report itself goes through BurstTemplateMerger, then the
            ' report and the burst files become mail attachments.
            ReportRunner.jnJNRRLogFileUpdate(StringResources.GetString(758738))
            Dim strCRTOutPutFolder As String = Environment.ExpandEnvironmentVariables(ReportRunner.jnGetJNRRSetting("BurstMerge", "CRTOutputFolder").Replace("~", ""))
            ReportRunner.jnJNRRLogFileUpdate(StringResources.GetString(758793) & strCRTOutPutFolder)
            ' Each of two resource fragments is appended only when InStr (case-insensitive through
            ' CompareMethod.Text) does not already find it. Running this on a value that is
            ' already complete leaves it unchanged; 149114 is appended before 223401.
            If Not (InStr(strCRTOutPutFolder, StringResources.GetString(149114), CompareMethod.Text) > 0) Then
                strCRTOutPutFolder = strCRTOutPutFolder & StringResources.GetString(149114)
            End If
            If Not (InStr(strCRTOutPutFolder, StringResources.GetString(223401), CompareMethod.Text) > 0) Then
                strCRTOutPutFolder = strCRTOutPutFolder & StringResources.GetString(223401)
            End If
            ReportRunner.jnJNRRLogFileUpdate(StringResources.GetString(758862) & strCRTOutPutFolder)

            Dim strInputFolder As String = ReportRunner.jnGetJNRRSetting("BurstMerge", "InputFolder").Replace("~", "")
            ' The empty check runs on the raw value, before environment variables are expanded. A
            ' value that expands to a missing path is caught instead by the Directory.Exists check
            ' below.
            If CompilerServices.Operators.CompareString(strInputFolder, "", IntConstants.GetFlag(170220) <> 0) = 0 Then
                ReportRunner.jnJNRRLogFileUpdate(StringResources.GetString(758949))
                BurstMergeProblemLog.Report(strInputFolder, strCRTOutPutFolder, StringResources.GetString(758949))
                blnSuccess = IntConstants.GetFlag(170224) <> 0
            Else
                strInputFolder = Environment.ExpandEnvironmentVariables(strInputFolder)
                ReportRunner.jnJNRRLogFileUpdate(StringResources.GetString(759064) & strInputFolder)
                ' If the configured folder does not exist, it is reported together with the built
                ' pattern, and this mode stops without listing any files.
                If Not IO.Directory.Exists(strInputFolder) Then
                    ReportRunner.jnJNRRLogFileUpdate(StringResources.GetString(759123))
                    BurstMergeProblemLog.Report(strInputFolder, strCRTOutPutFolder, StringResources.GetString(759123))
                    blnSuccess = IntConstants.GetFlag(170228) <> 0
                Else
                    Dim arrFileNames As ArrayList = New ArrayList()
                    ReportRunner.jnJNRRLogFileUpdate(StringResources.GetString(759214))
                    ' Directory.GetFiles uses the CRT output value built above as its search
                    ' pattern, so only files in the input folder that match it are collected.
                    arrFileNames.AddRange(IO.Directory.GetFiles(strInputFolder, strCRTOutPutFolder))
                    ReportRunner.jnJNRRLogFileUpdate(StringResources.GetString(759352))
                    ' An empty match list is reported but not treated as a failure. Processing
                    ' continues, and the merge and attachment steps run with no burst files.
                    If arrFileNames.Count = 0 Then
                        BurstMergeProblemLog.Report(strInputFolder, strCRTOutPutFolder, StringResources.GetString(759508))
                    Else
                        ' ArrayList.Sort uses the default comparer, so the files are ordered by
                        ' their full path string, and that order carries into the attachment list
                        ' below.
                        arrFileNames.Sort()
                        ' The loop's start, end offset and step all come from IntConstants flags,
                        ' as in every loop in this method.
                        For intIndex As Integer = IntConstants.GetFlag(170236) To arrFileNames.Count - IntConstants.GetFlag(170232) Step IntConstants.GetFlag(170240)
                            ReportRunner.jnJNRRLogFileUpdate(StringResources.GetString(759567) & Convert.ToString(arrFileNames(intIndex)))
                        Next
                    End If

                    ' Unlike the folder and extension settings, WorkFolder is used without
                    ' expanding environment variables.
                    Dim strWorkFolder As String = ReportRunner.jnGetJNRRSetting("BurstMerge", "WorkFolder").Replace("~", "")
                    ReportRunner.jnJNRRLogFileUpdate(StringResources.GetString(721320) & strWorkFolder)
                    Dim strExtension As String = Environment.ExpandEnvironmentVariables(ReportRunner.jnGetJNRRSetting("BurstMerge", "Extension").Replace("~", ""))
                    Dim strTemplateFile As String = ReportRunner.jnGetJNRRSetting("BurstMerge", "TemplateFile").Replace("~", "")
                    ' A blank TemplateFile skips the existence check and is passed on as it is.
                    ' Only a template that is named but missing ends this mode with an early
                    ' return.
                    If CompilerServices.Operators.CompareString(strTemplateFile, "", IntConstants.GetFlag(170244) <> 0) <> 0 Then
                        If Not IO.File.Exists(strTemplateFile) Then
                            ReportRunner.jnJNRRLogFileUpdate(StringResources.GetString(721355) & strTemplateFile & StringResources.GetString(3880))
                            BurstMergeProblemLog.Report(strInputFolder, strCRTOutPutFolder, StringResources.GetString(721355) & strTemplateFile & StringResources.GetString(3880))
                            blnSuccess = IntConstants.GetFlag(170248) <> 0
                            Return blnSuccess
                        End If
                    End If

                    ReportRunner.jnJNRRLogFileUpdate(StringResources.GetString(759636))
                    ' When the template merge fails, the result is set from a flag and no rename
                    ' or attachment work happens. The shared attachment list keeps whatever it
                    ' held before.
                    If Not BurstTemplateMerger.Process(strFileNameIn, strExtension, strWorkFolder, strTemplateFile) Then
                        blnSuccess = IntConstants.GetFlag(170252) <> 0
                    Else
                        ReportRunner.jnJNRRLogFileUpdate(StringResources.GetString(759772))
                        ' A non-blank name from BurstMergeFileName means the report is copied to
                        ' that name. Because of Trim, a whitespace-only name counts as no rename.
                        Dim strFileNameToUse As String = BurstMergeFileName.GetValue(IntConstants.GetFlag(170256) <> 0)
                        If CompilerServices.Operators.CompareString(Trim(strFileNameToUse), "", IntConstants.GetFlag(170260) <> 0) <> 0 Then
                            ' A failed copy returns at once, before the attachment list is
                            ' touched. On success, strFileNameIn points at the copy from here on.
                            If Not jnFunctions.jnCopyFile(strFileNameIn, strFileNameToUse, IntConstants.GetFlag(170264) <> 0) Then
                                blnSuccess = IntConstants.GetFlag(170268) <> 0
                                Return blnSuccess
                            End If
                            strFileNameIn = strFileNameToUse
                        End If

                        ' AttachmentOption decides where the report sits relative to the burst
                        ' files. Matching the 759926 value puts it first, matching the 623777
                        ' value puts it last, and matching neither leaves it out.
                        Dim strAttachmentOption As String = ReportRunner.jnGetJNRRSetting("BurstMerge", "AttachmentOption").Replace("~", "")
                        Dim arrAttachments As ArrayList = New ArrayList()
                        If CompilerServices.Operators.CompareString(strAttachmentOption, StringResources.GetString(759926), IntConstants.GetFlag(170272) <> 0) = 0 Then
                            arrAttachments.Add(strFileNameIn)
                        End If
                        ' The burst files are added in their sorted order, between the two
                        ' possible positions for the report.
                        For intIndex As Integer = IntConstants.GetFlag(170280) To arrFileNames.Count - IntConstants.GetFlag(170276) Step IntConstants.GetFlag(170284)
                            arrAttachments.Add(Convert.ToString(arrFileNames(intIndex)))
                        Next
                        If CompilerServices.Operators.CompareString(strAttachmentOption, StringResources.GetString(623777), IntConstants.GetFlag(170288) <> 0) = 0 Then
                            arrAttachments.Add(strFileNameIn)
                        End If
                        ' Duplicates are removed after the list is assembled, which covers a
                        ' report file that is also among the burst files. The returned list
                        ' replaces the local one.
                        arrAttachments = jnFunctions.jnArrayList_RemoveDuplicates(arrAttachments, IntConstants.GetFlag(170292) <> 0)

                        ' The shared mail attachment list is cleared and refilled rather than
                        ' appended to, so attachments from an earlier call do not carry over.
                        jnMail.strMailArrayListFileAttachments.Clear()
                        For intIndex As Integer = IntConstants.GetFlag(170300) To arrAttachments.Count - IntConstants.GetFlag(170296) Step IntConstants.GetFlag(170304)
                            jnMail.strMailArrayListFileAttachments.Add(Convert.ToString(arrAttachments(intIndex)))
                        Next
                        arrAttachments.Clear()
                        ReportRunner.jnJNRRLogFileUpdate(StringResources.GetString(759937))
                    End If
                End If
            End If

        ElseIf CompilerServices.Operators.CompareString(strBurstMergeOption, StringResources.GetString(723629), IntConstants.GetFlag(170308) <> 0) = 0 Then
            ' Burst-only mode: there is no merging or renaming, and the attachments are just the
            ' matched burst files, without the report file.
            ReportRunner.jnJNRRLogFileUpdate(StringResources.GetString(760014))
            ReportRunner.jnJNRRLogFileUpdate(StringResources.GetString(760129) & strFileNameIn & StringResources.GetString(760188))
            Dim strCRTOutPutFolder As String = Environment.ExpandEnvironmentVariables(ReportRunner.jnGetJNRRSetting("BurstMerge", "CRTOutputFolder").Replace("~", ""))
            ReportRunner.jnJNRRLogFileUpdate(StringResources.GetString(758793) & strCRTOutPutFolder)
            ' The search pattern is built differently here. 223401 is appended if it is missing;
            ' then, if 149114 is absent, Replace swaps every occurrence of the 223401 fragment for
            ' the 760221 resource.
            If Not (InStr(strCRTOutPutFolder, StringResources.GetString(223401), CompareMethod.Text) > 0) Then
                strCRTOutPutFolder = strCRTOutPutFolder & StringResources.GetString(223401)
            End If
            If Not (InStr(strCRTOutPutFolder, StringResources.GetString(149114), CompareMethod.Text) > 0) Then
                strCRTOutPutFolder = Replace(strCRTOutPutFolder, StringResources.GetString(223401), StringResources.GetString(760221))
            End If
            ReportRunner.jnJNRRLogFileUpdate(StringResources.GetString(758862) & strCRTOutPutFolder)

            Dim strInputFolder As String = ReportRunner.jnGetJNRRSetting("BurstMerge", "InputFolder").Replace("~", "")
            If CompilerServices.Operators.CompareString(strInputFolder, "", IntConstants.GetFlag(170312) <> 0) = 0 Then
                ReportRunner.jnJNRRLogFileUpdate(StringResources.GetString(758949))
                BurstMergeProblemLog.Report(strInputFolder, strCRTOutPutFolder, StringResources.GetString(758949))
                blnSuccess = IntConstants.GetFlag(170316) <> 0
            Else
                strInputFolder = Environment.ExpandEnvironmentVariables(strInputFolder)
                ReportRunner.jnJNRRLogFileUpdate(StringResources.GetString(759064) & strInputFolder)
                If Not IO.Directory.Exists(strInputFolder) Then
                    ReportRunner.jnJNRRLogFileUpdate(StringResources.GetString(759123))
                    BurstMergeProblemLog.Report(strInputFolder, strCRTOutPutFolder, StringResources.GetString(759123))
                    blnSuccess = IntConstants.GetFlag(170320) <> 0
                Else
                    Dim arrFileNames As ArrayList = New ArrayList()
                    ReportRunner.jnJNRRLogFileUpdate(StringResources.GetString(759214))
                    ' This is the same pattern-based file listing as in template-merge mode, and
                    ' an empty result is again reported without failing.
                    arrFileNames.AddRange(IO.Directory.GetFiles(strInputFolder, strCRTOutPutFolder))
                    ReportRunner.jnJNRRLogFileUpdate(StringResources.GetString(759352))
                    If arrFileNames.Count = 0 Then
                        BurstMergeProblemLog.Report(strInputFolder, strCRTOutPutFolder, StringResources.GetString(759508))
                    Else
                        arrFileNames.Sort()
                        For intIndex As Integer = IntConstants.GetFlag(170328) To arrFileNames.Count - IntConstants.GetFlag(170324) Step IntConstants.GetFlag(170332)
                            ReportRunner.jnJNRRLogFileUpdate(StringResources.GetString(759567) & Convert.ToString(arrFileNames(intIndex)))
                        Next
                    End If

                    Dim arrAttachments As ArrayList = New ArrayList()
                    For intIndex As Integer = IntConstants.GetFlag(170340) To arrFileNames.Count - IntConstants.GetFlag(170336) Step IntConstants.GetFlag(170344)
                        arrAttachments.Add(Convert.ToString(arrFileNames(intIndex)))
                    Next
                    ' The copied list is deduplicated before it replaces the shared attachments,
                    ' so a file matched twice appears only once.
                    arrAttachments = jnFunctions.jnArrayList_RemoveDuplicates(arrAttachments, IntConstants.GetFlag(170348) <> 0)

                    jnMail.strMailArrayListFileAttachments.Clear()
                    For intIndex As Integer = IntConstants.GetFlag(170356) To arrAttachments.Count - IntConstants.GetFlag(170352) Step IntConstants.GetFlag(170360)
                        jnMail.strMailArrayListFileAttachments.Add(Convert.ToString(arrAttachments(intIndex)))
                    Next
                    arrAttachments.Clear()
                    ReportRunner.jnJNRRLogFileUpdate(StringResources.GetString(760232))
                End If
            End If

        ElseIf CompilerServices.Operators.CompareString(strBurstMergeOption, StringResources.GetString(40149), IntConstants.GetFlag(170364) <> 0) = 0 Then
            ' File-list merge mode: it builds an ordered list of files, merges them with
            ' BurstFileListMerger, and then attaches only the resulting report file.
            ReportRunner.jnJNRRLogFileUpdate(StringResources.GetString(623108))
            Dim strCRTOutPutFolder As String = Environment.ExpandEnvironmentVariables(ReportRunner.jnGetJNRRSetting("BurstMerge", "CRTOutputFolder").Replace("~", ""))
            ReportRunner.jnJNRRLogFileUpdate(StringResources.GetString(758793) & strCRTOutPutFolder)
            If Not (InStr(strCRTOutPutFolder, StringResources.GetString(149114), CompareMethod.Text) > 0) Then
                strCRTOutPutFolder = strCRTOutPutFolder & StringResources.GetString(149114)
            End If
            If Not (InStr(strCRTOutPutFolder, StringResources.GetString(223401), CompareMethod.Text) > 0) Then
                strCRTOutPutFolder = strCRTOutPutFolder & StringResources.GetString(223401)
            End If
            ReportRunner.jnJNRRLogFileUpdate(StringResources.GetString(758862) & strCRTOutPutFolder)

            Dim strInputFolder As String = ReportRunner.jnGetJNRRSetting("BurstMerge", "InputFolder").Replace("~", "")
            If CompilerServices.Operators.CompareString(strInputFolder, "", IntConstants.GetFlag(170368) <> 0) = 0 Then
                ReportRunner.jnJNRRLogFileUpdate(StringResources.GetString(758949))
                BurstMergeProblemLog.Report(strInputFolder, strCRTOutPutFolder, StringResources.GetString(758949))
                blnSuccess = IntConstants.GetFlag(170372) <> 0
            Else
                strInputFolder = Environment.ExpandEnvironmentVariables(strInputFolder)
                ReportRunner.jnJNRRLogFileUpdate(StringResources.GetString(759064) & strInputFolder)
                If Not IO.Directory.Exists(strInputFolder) Then
                    ReportRunner.jnJNRRLogFileUpdate(StringResources.GetString(759123))
                    BurstMergeProblemLog.Report(strInputFolder, strCRTOutPutFolder, StringResources.GetString(759123))
                    blnSuccess = IntConstants.GetFlag(170376) <> 0
                Else
                    Dim arrFileNames As ArrayList = New ArrayList()
                    ReportRunner.jnJNRRLogFileUpdate(StringResources.GetString(760309))
                    arrFileNames.AddRange(IO.Directory.GetFiles(strInputFolder, strCRTOutPutFolder))
                    ReportRunner.jnJNRRLogFileUpdate(StringResources.GetString(760424))
                    If arrFileNames.Count = 0 Then
                        BurstMergeProblemLog.Report(strInputFolder, strCRTOutPutFolder, StringResources.GetString(759508))
                    Else
                        arrFileNames.Sort()
                        For intIndex As Integer = IntConstants.GetFlag(170384) To arrFileNames.Count - IntConstants.GetFlag(170380) Step IntConstants.GetFlag(170388)
                            ReportRunner.jnJNRRLogFileUpdate(StringResources.GetString(760558) & Convert.ToString(arrFileNames(intIndex)))
                        Next
                    End If

                    ' FirstFile and LastFile are optional bookends. A blank or whitespace-only
                    ' value (checked with Trim) is left out, while a non-blank value is added as
                    ' read, with no existence check here.
                    Dim strFirstFile As String = ReportRunner.jnGetJNRRSetting("BurstMerge", "FirstFile").Replace("~", "")
                    Dim strLastFile As String = ReportRunner.jnGetJNRRSetting("BurstMerge", "LastFile").Replace("~", "")
                    Dim strAttachmentOption As String = ReportRunner.jnGetJNRRSetting("BurstMerge", "AttachmentOption").Replace("~", "")
                    ' Example order with the report placed first and two burst files a and b:
                    ' FirstFile, report, a, b, LastFile. With the report placed last it becomes
                    ' FirstFile, a, b, report, LastFile.
                    Dim arrMergeFiles As ArrayList = New ArrayList()
                    If CompilerServices.Operators.CompareString(Trim(strFirstFile), "", IntConstants.GetFlag(170392) <> 0) <> 0 Then
                        arrMergeFiles.Add(strFirstFile)
                    End If
                    If CompilerServices.Operators.CompareString(strAttachmentOption, StringResources.GetString(759926), IntConstants.GetFlag(170396) <> 0) = 0 Then
                        arrMergeFiles.Add(strFileNameIn)
                    End If
                    For intIndex As Integer = IntConstants.GetFlag(170404) To arrFileNames.Count - IntConstants.GetFlag(170400) Step IntConstants.GetFlag(170408)
                        arrMergeFiles.Add(Convert.ToString(arrFileNames(intIndex)))
                    Next
                    If CompilerServices.Operators.CompareString(strAttachmentOption, StringResources.GetString(623777), IntConstants.GetFlag(170412) <> 0) = 0 Then
                        arrMergeFiles.Add(strFileNameIn)
                    End If
                    If CompilerServices.Operators.CompareString(Trim(strLastFile), "", IntConstants.GetFlag(170416) <> 0) <> 0 Then
                        arrMergeFiles.Add(strLastFile)
                    End If
                    ' Deduplication stops the list from holding the same file twice, for example a
                    ' FirstFile that also sits in the input folder.
                    arrMergeFiles = jnFunctions.jnArrayList_RemoveDuplicates(arrMergeFiles, IntConstants.GetFlag(170420) <> 0)

                    Dim strWorkFolder As String = ReportRunner.jnGetJNRRSetting("BurstMerge", "WorkFolder").Replace("~", "")
                    ReportRunner.jnJNRRLogFileUpdate(StringResources.GetString(721320) & strWorkFolder)
                    Dim strExtension As String = Environment.ExpandEnvironmentVariables(ReportRunner.jnGetJNRRSetting("BurstMerge", "Extension").Replace("~", ""))
                    Dim strTemplateFile As String = ReportRunner.jnGetJNRRSetting("BurstMerge", "TemplateFile").Replace("~", "")
                    ' The template rule is the same as in template-merge mode, but it is checked
                    ' only after the merge list has been built.
                    If CompilerServices.Operators.CompareString(strTemplateFile, "", IntConstants.GetFlag(170424) <> 0) <> 0 Then
                        If Not IO.File.Exists(strTemplateFile) Then
                            ReportRunner.jnJNRRLogFileUpdate(StringResources.GetString(721355) & strTemplateFile & StringResources.GetString(3880))
                            BurstMergeProblemLog.Report(strInputFolder, strCRTOutPutFolder, StringResources.GetString(721355) & strTemplateFile & StringResources.GetString(3880))
                            blnSuccess = IntConstants.GetFlag(170428) <> 0
                            Return blnSuccess
                        End If
                    End If

                    ReportRunner.jnJNRRLogFileUpdate(StringResources.GetString(760611))
                    ' strFileNameIn is passed alongside the list, and the code goes on to the
                    ' rename step whatever Process does.
                    BurstFileListMerger.Process(arrMergeFiles, strFileNameIn, strExtension, strWorkFolder, strTemplateFile)
                    ReportRunner.jnJNRRLogFileUpdate(StringResources.GetString(760664))
                    ' The rename works as in template-merge mode. If the copy fails, the method
                    ' returns before the attachment list is changed, so it stays as it was.
                    Dim strFileNameToUse As String = BurstMergeFileName.GetValue(IntConstants.GetFlag(170432) <> 0)
                    If CompilerServices.Operators.CompareString(Trim(strFileNameToUse), "", IntConstants.GetFlag(170436) <> 0) <> 0 Then
                        If Not jnFunctions.jnCopyFile(strFileNameIn, strFileNameToUse, IntConstants.GetFlag(170440) <> 0) Then
                            blnSuccess = IntConstants.GetFlag(170444) <> 0
                            Return blnSuccess
                        End If
                        strFileNameIn = strFileNameToUse
                    End If

                    ' Unlike the other attachment modes, exactly one attachment is set: the report
                    ' path, or its renamed copy when a new name was given.
                    jnMail.strMailArrayListFileAttachments.Clear()
                    jnMail.strMailArrayListFileAttachments.Add(strFileNameIn)
                    arrMergeFiles.Clear()
                    ReportRunner.jnJNRRLogFileUpdate(StringResources.GetString(760735))
                End If
            End If

        Else
            ' Any other option value is logged and reported as unrecognised. The setting is read
            ' again here instead of reusing the lowercased copy, and the same resource string
            ' fills both folder arguments of the report.
            ReportRunner.jnJNRRLogFileUpdate(StringResources.GetString(760780) & LCase(ReportRunner.jnGetJNRRSetting("BurstMerge", "Option").Replace("~", "")))
            BurstMergeProblemLog.Report(StringResources.GetString(203519), StringResources.GetString(203519), StringResources.GetString(760780) & LCase(ReportRunner.jnGetJNRRSetting("BurstMerge", "Option").Replace("~", "")))
            blnSuccess = IntConstants.GetFlag(170448) <> 0
        End If

        ' Every path except the early returns ends here, returning whatever the branch assigned or
        ' the flag-based default set at the start.
        Return blnSuccess
    End Function

End Module
