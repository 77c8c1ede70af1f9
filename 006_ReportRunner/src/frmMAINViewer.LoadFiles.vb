' Fills the lstReports list view with report entries, either by scanning one directory or by
' filtering the in-memory aArrayListReports collection, depending on the
' strEnterpriseUserReportTags setting. Each entry can be filtered by the strSearchForReport text
' and can get a comment sub-item read from a per-report file under gAppSettingsFolder. The list is
' rebuilt inside BeginUpdate/EndUpdate, the report count is refreshed in the Finally block, and
' the first item is then selected and focused.
Imports System.IO

Partial Public Class frmMAINViewer
    Inherits DevComponents.DotNetBar.Office2007RibbonForm

    ''' <summary>
    ''' DirectoryInfo is used only in directory-scan mode; strEnterpriseType filters only in
    ''' cached-list mode, and its default of "" keeps every entry there, because String.Contains("")
    ''' is True.
    ''' </summary>
    Friend Sub LoadFiles(ByVal DirectoryInfo As System.IO.DirectoryInfo, Optional ByVal strEnterpriseType As String = "")
        Dim blnStartLogged As Boolean = jnMainOwnerApplicationSendToDebugLog("frmMAINViewer.LoadFiles: start")
        Dim bAskedUserToChangeViewToShowCommentsColumn As Boolean = False
        Dim intSelectAttempts As Integer
        Try
            ' Items are cleared before BeginUpdate, so an early exit from the Try still leaves an
            ' empty list rather than stale entries.
            lstReports.Items.Clear()
            lstReports.BeginUpdate()

            ' "on" means scan the directory's files; any other value means use the already-loaded
            ' aArrayListReports entries.
            If strEnterpriseUserReportTags = "on" Then

                ' GetFiles returns only files directly in this directory, not in subfolders.
                Dim files As FileInfo() = DirectoryInfo.GetFiles()
                ' The normalized full path is stored on frmLoading.Tag, which is shared state, and
                ' the strHighPath check below reads it back from there.
                frmLoading.Tag = Path.GetFullPath(DirectoryInfo.FullName)
                If strHighPath <> "" Then
                    ' When strHighPath is set and the path does not contain it, the mismatch is
                    ' logged and Exit Try skips the whole scan; Finally still ends the update and
                    ' refreshes the count.
                    If Not frmLoading.Tag.ToString.Contains(strHighPath) Then
                        jnMainOwnerApplicationSendToDebugLog("Bug Found: Source cannot equal parent directory of DirectoryInfo for:  DirectoryInfo.FullName: " & frmLoading.Tag.ToString & " & jnRR.gSeparator & strHighPath = " & strHighPath)
                        Exit Try
                    End If
                End If
                Dim file1 As FileInfo
                For Each file1 In files
                    ' Extensions are compared case-insensitively against three configured values;
                    ' files with any other extension are ignored.
                    If ((UCase(file1.Extension) = UCase(strReportFileNameExtension)) Or (UCase(file1.Extension) = UCase(strReportFileNameExtension2)) Or (UCase(file1.Extension) = UCase(gc_strEnterpriseUserReportTagFile))) Then
                        Dim blnListAsReport As Boolean = False
                        Dim str_NameMostLikelyAnEnterpriseUserReportFolder As String = ""
                        blnListAsReport = True
                        str_NameMostLikelyAnEnterpriseUserReportFolder = "" ' Default back to start as if empty  'Let's just go for it and load it anyway
                        ' For tag files the name without extension is checked; only prefixes
                        ' ENTERPRISE or USER are listed, and any other tag file is skipped by
                        ' Continue For.
                        If UCase(file1.Extension) = UCase(gc_strEnterpriseUserReportTagFile) Then
                            str_NameMostLikelyAnEnterpriseUserReportFolder = FileNameOnlyWithoutExtension(file1.FullName)
                            If (UCase(ReportFolderPrefix(str_NameMostLikelyAnEnterpriseUserReportFolder)) = UCase("ENTERPRISE")) Or (UCase(ReportFolderPrefix(str_NameMostLikelyAnEnterpriseUserReportFolder)) = UCase("USER")) Then
                                Dim strCommentKey As String = ReportCommentKey(str_NameMostLikelyAnEnterpriseUserReportFolder)
                                blnListAsReport = True
                            Else
                                blnListAsReport = False
                                Continue For
                            End If
                        End If

                        Dim lstviewitm As New ListViewItem
                        If blnListAsReport = True Then
                            ' The item's Name carries the tag file's base name, and stays "" for
                            ' ordinary report files.
                            lstviewitm.Text = file1.Name
                            lstviewitm.ImageIndex = 0
                            lstviewitm.Name = str_NameMostLikelyAnEnterpriseUserReportFolder
                        Else
                            lstviewitm.Text = file1.Name
                            lstviewitm.ImageIndex = 0
                        End If

                        ' The comment file path is built from the settings folder,
                        ' "Shortcuts\jnShortCuts", the item text and a trailing "<"; its contents
                        ' become both the tooltip and the comment column.
                        If strCommentsColumnOn = "on" Then
                            If File.Exists(gAppSettingsFolder & "Shortcuts\jnShortCuts" & lstviewitm.Text & "<") Then
                                ' A read failure is logged and the item is still added, just
                                ' without a comment sub-item.
                                Try
                                    lstviewitm.ToolTipText = File.ReadAllText(gAppSettingsFolder & "Shortcuts\jnShortCuts" & lstviewitm.Text & "<")
                                    lstviewitm.SubItems.Add(File.ReadAllText(gAppSettingsFolder & "Shortcuts\jnShortCuts" & lstviewitm.Text & "<"))
                                Catch ex As Exception
                                    Dim strReturnValue As Boolean =
                                        jnMainOwnerApplicationSendToDebugLog("Error in frmMainviewer.LoadFiles: " & gAppSettingsFolder & "Shortcuts\jnShortCuts" & lstviewitm.Text & "<")
                                End Try
                            Else
                                ' The flag limits this to the first report without a comment file
                                ' in each call, and the directory comparison stops the editor
                                ' being launched again when the same folder is reloaded.
                                If Not bAskedUserToChangeViewToShowCommentsColumn Then
                                    bAskedUserToChangeViewToShowCommentsColumn = True
                                    If strLastDirectorySubmittedForAnalysis <> DirectoryInfo.FullName Then
                                        strLastDirectorySubmittedForAnalysis = DirectoryInfo.FullName
                                        Dim blnLogged As Boolean = jnMainOwnerApplicationSendToDebugLog("View / comments column disabled.  Do you want to activate it?  This will make it easier to distinguish between duplicate report names on first release v" & DirectoryInfo.FullName)
                                        ' The text editor is started on the folder with a
                                        ' "/folder:" argument; the preceding message is only
                                        ' written to the debug log, not shown to the user.
                                        Process.Start(GetTextEditorPath(), "/folder:" & DirectoryInfo.FullName)
                                    End If
                                End If
                            End If
                        End If
                        ' The search is a case-insensitive substring match, so "sales" matches "Q1
                        ' Sales.rpt"; a blank or whitespace-only search adds every item.
                        If Trim(strSearchForReport) <> "" Then
                            If UCase(lstviewitm.Text).Contains(UCase(strSearchForReport)) Then
                                Dim li As ListViewItem = Me.lstReports.Items.Add(lstviewitm)
                            End If
                        Else
                            Me.lstReports.Items.Add(lstviewitm)
                        End If

                        lstviewitm = Nothing

                    End If


                Next file1
            Else
                ' Each entry is a delimited string; the part at
                ' const_Part_aEnterpriseReportFullName (split on gSeparator) is the full report
                ' name, used for text, name and tooltip.
                For indx As Integer = 0 To aArrayListReports.Count - 1
                    If GetDelimitedPart(aArrayListReports(indx).ToString, frmLoading.const_Part_aEnterpriseReportFullName, ReportRunner.gSeparator).Contains(strEnterpriseType) Then
                        Dim lstviewitm As New ListViewItem
                        lstviewitm.Text = GetDelimitedPart(aArrayListReports(indx).ToString, frmLoading.const_Part_aEnterpriseReportFullName, ReportRunner.gSeparator)
                        lstviewitm.ImageIndex = 0
                        lstviewitm.Name = GetDelimitedPart(aArrayListReports(indx).ToString, frmLoading.const_Part_aEnterpriseReportFullName, ReportRunner.gSeparator)
                        lstviewitm.ToolTipText = GetDelimitedPart(aArrayListReports(indx).ToString, frmLoading.const_Part_aEnterpriseReportFullName, ReportRunner.gSeparator)

                        If strCommentsColumnOn = "on" Then
                            ' Here the comment file is keyed by ReportCommentKey of the full name,
                            ' not by the item text as in the directory branch.
                            If File.Exists(gAppSettingsFolder & "Shortcuts\jnShortCuts" & ReportCommentKey(GetDelimitedPart(aArrayListReports(indx).ToString, frmLoading.const_Part_aEnterpriseReportFullName, ReportRunner.gSeparator)) & "<") Then
                                Try
                                    lstviewitm.SubItems.Add(File.ReadAllText(gAppSettingsFolder & "Shortcuts\jnShortCuts" & ReportCommentKey(GetDelimitedPart(aArrayListReports(indx).ToString, frmLoading.const_Part_aEnterpriseReportFullName, ReportRunner.gSeparator)) & "<"))
                                Catch ex As Exception
                                    Dim strReturnValue As Boolean =
                                        jnMainOwnerApplicationSendToDebugLog("Error in frmMainviewer.LoadFiles: " & gAppSettingsFolder & "Shortcuts\jnShortCuts" & ReportCommentKey(GetDelimitedPart(aArrayListReports(indx).ToString, frmLoading.const_Part_aEnterpriseReportFullName, ReportRunner.gSeparator)) & "<")
                                End Try
                            Else
                                If Not bAskedUserToChangeViewToShowCommentsColumn Then
                                    bAskedUserToChangeViewToShowCommentsColumn = True
                                    ' The folder compared and opened is the directory portion of
                                    ' the report's full name.
                                    If strLastDirectorySubmittedForAnalysis <> Path.GetDirectoryName(GetDelimitedPart(aArrayListReports(indx).ToString, frmLoading.const_Part_aEnterpriseReportFullName, ReportRunner.gSeparator)) Then
                                        strLastDirectorySubmittedForAnalysis = Path.GetDirectoryName(GetDelimitedPart(aArrayListReports(indx).ToString, frmLoading.const_Part_aEnterpriseReportFullName, ReportRunner.gSeparator))
                                        jnMainOwnerApplicationSendToDebugLog("View / comments column disabled.  Do you want to activate it?  This will make it easier to distinguish between duplicate report names on first release v" & Path.GetDirectoryName(GetDelimitedPart(aArrayListReports(indx).ToString, frmLoading.const_Part_aEnterpriseReportFullName, ReportRunner.gSeparator)))
                                        Dim prcEditor As Process = Process.Start(GetTextEditorPath(), "/folder:" & Path.GetDirectoryName(GetDelimitedPart(aArrayListReports(indx).ToString, frmLoading.const_Part_aEnterpriseReportFullName, ReportRunner.gSeparator)))
                                    End If
                                End If
                            End If
                        End If
                        If Trim(strSearchForReport) <> "" Then
                            If UCase(lstviewitm.Text).Contains(UCase(strSearchForReport)) Then
                                Dim li As ListViewItem =
                                    lstReports.Items.Add(lstviewitm)
                            End If
                        Else
                            lstReports.Items.Add(lstviewitm)
                        End If
                        lstviewitm = Nothing
                    End If
                Next indx
            End If

        Catch ex As Exception
            ' Any failure while building the list is reported through ShowError, and the items
            ' added so far remain.
            ShowError("Error in frmMainviewer.LoadFiles")
        Finally
            ' EndUpdate pairs with BeginUpdate above and runs on every path, so the list view
            ' never stays suspended.
            lstReports.EndUpdate()
            UpdateReportCount(Me, Nothing)
        End Try

        intSelectAttempts = 0
        ' An exception while selecting sends the loop round again; a pass that completes,
        ' including one with an empty list, leaves through Exit Do.
        Do
            intSelectAttempts += 1
            Try
                If lstReports.Items.Count > 0 Then
                    lstReports.Items(0).Selected = True
                    Dim blnFocused As Boolean = lstReports.Focus()
                End If
            Catch ex As Exception
                Continue Do
            End Try
            Exit Do
        Loop

        ' Paired with the start entry, so the log brackets each call to this method.
        Dim blnEndLogged As Boolean = jnMainOwnerApplicationSendToDebugLog("frmMAINViewer.LoadFiles: end")
    End Sub

End Class
