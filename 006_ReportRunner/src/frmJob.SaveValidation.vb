' Runs the checks a job must pass before it is saved. jnValidateBeforeSave goes through the
' subject, the output destination (Windows folder, FTP, CITRIX, archive), the file name and the
' document type, in that order, and returns False at the first check that fails or that the user
' declines. Most failures show a message through jnMessage or MessageBox before returning. Some
' Windows-folder branches also call folder and form helpers. The function reads form controls and
' the form-level flags bIsNew, bBurstSettingsSet and fChangeDefaultFilePath, and itself assigns
' only fHintCanceled.
Partial Class frmJob

    Inherits DevComponents.DotNetBar.Office2007Form


    ''' <summary>
    ''' Returns True when every check that applies passes or the user answers Yes to each warning.
    ''' </summary>
    Private Function jnValidateBeforeSave() As Boolean
        Dim bOK As Boolean = True


        'Check field data

        If txtOptionalSubject.Text = vbNullString Then
            ' An empty subject is rejected only when jnHasAuthority's result converts to zero; any
            ' non-zero result lets a blank subject through. Convert.ToInt32 throws if that result
            ' cannot be converted to an integer.
            If System.Convert.ToInt32(jnHasAuthority("Report_Runner", "Global", "PP_ReqEmailSubject", "Write", Nothing)) = jnConstants.jnNumbers.Zero Then
                jnMessage(jnStrings.ValidatorsSubject, MsgBoxStyle.Exclamation)
                Return False
            End If
        End If


        'Check the file will save to the specified directory 
        If optWindows.Checked Then
            ' A new job that already has burst settings needs the user's confirmation. Only No
            ' stops the save; any other answer falls through to the folder checks.
            If bIsNew And bBurstSettingsSet = True Then
                Select Case MessageBox.Show(jnStrings.JobAlreadyScheduled, jnStrings.Warning, MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation)
                    Case Windows.Forms.DialogResult.No
                        Return False
                    Case Else

                End Select

            End If

            If txtFilePath.Text = vbNullString Then
                jnMessage(jnStrings.MustEnterWindowsFolder & vbNewLine & vbNewLine & "(" & jnStrings.BracketedAccessibleFolder & ")", MsgBoxStyle.Exclamation)
                Return False
            Else
                ' With an external send option selected (index above zero), an inaccessible folder
                ' is created, the latest document is read from it and the form is reset to today's
                ' defaults, yet the save still stops with False.
                If cmbSendExternal.SelectedIndex > 0 Then

                    If cmbSendExternal.SelectedIndex > 0 Then
                        Dim bCanWrite As Boolean = jnCheckWindowsFolderIsAccessible(txtFilePath.Text)
                        If bCanWrite = False Then
                            jnCreateWindowsFolder(txtFilePath.Text)
                            jnGetLatestDocFromWindowsFolder(txtFilePath.Text)
                            jnSetfrmJobDefaultToday()
                            Return False
                        End If
                    End If

                Else
                    ' With no external option (index 0, or -1 when nothing is selected), an
                    ' inaccessible folder is created and saving continues only when
                    ' fChangeDefaultFilePath is False; otherwise the save stops. An accessible
                    ' folder instead has its latest document loaded and the form defaults reset,
                    ' and saving continues.
                    Dim bCanWrite As Boolean = jnCheckWindowsFolderIsAccessible(txtFilePath.Text)

                    If bCanWrite = False Then
                        If fChangeDefaultFilePath = False Then
                            jnCreateWindowsFolder(txtFilePath.Text)
                        Else
                            Return False
                        End If
                    Else

                        jnGetLatestDocFromWindowsFolder(txtFilePath.Text)
                        jnSetfrmJobDefaultToday()

                    End If
                End If
            End If
        End If


        If optFTP.Checked Then
            ' FTP needs only a non-empty path here; nothing checks that the location can be
            ' reached.
            If txtFTPPath.Text = vbNullString Then
                jnMessage(jnStrings.MustEnterWindowsFolderFTP, MsgBoxStyle.Exclamation)
                Return False
            Else

            End If
        End If

        If optCITRIX.Checked Then

            ' CITRIX uses txtFilePath rather than the FTP box, with the same message as FTP.
            If txtFilePath.Text = vbNullString Then
                jnMessage(jnStrings.MustEnterWindowsFolderFTP, MsgBoxStyle.Exclamation)
                Return False
            Else

            End If
        End If

        If rdbArchive.Checked Then
            ' A missing ArchiveFolder property only produces a warning; answering Yes continues
            ' with it unset.
            If jnGetSysProperty("ArchiveFolder") = "" Then
                Select Case MessageBox.Show("jnLibrary parameter 'ArchiveFolder' hasn't been set, do you want to continue" & vbNewLine &
                                                    "failing to set ArchiveFolder jnLibrary property will default the report to 'All Reports Additional Output'.",
                                                    jnStrings.Warning,
                                                    MessageBoxButtons.YesNo,
                                                    MessageBoxIcon.Exclamation)
                    Case Windows.Forms.DialogResult.No
                        Return False
                    Case Else
                End Select

            Else
                ' The property is read again for the access check and for the message. Any
                ' exception raised during the check is shown with its text and stops the save.
                Try

                    If Not jnHasAccess(jnGetSysProperty("ArchiveFolder")) Then

                        jnMessage("The Archive folder " & jnGetSysProperty("ArchiveFolder") & " cannot be accessed.", MsgBoxStyle.Exclamation)
                        Return False
                    End If

                Catch ex As Exception
                    jnMessage(jnStrings.UnableAccessFolder & vbNewLine & vbNewLine & ex.Message, MsgBoxStyle.Critical)
                    Return False
                End Try
            End If
        End If

        If txtFileName.Enabled = True Then

            ' Index zero takes the single-name checks below; any other index takes the hint check
            ' in the Else branch.
            If cmbFileFormat.SelectedIndex = jnConstants.jnNumbers.Zero Then
                'OK

                If txtFileName.Text = "" Then

                    jnMessage("You must specify report/file names", MsgBoxStyle.Exclamation, "File Name")
                    Return False
                Else
                    Select Case True
                        ' Select Case True runs the first case that is true. The name passes if it
                        ' contains any hint marker: one of the bracket characters or the text
                        ' Quote or NLine. For example, 'Sales_{Date}' matches the first case,
                        ' while 'Sales' reaches Case Else and needs the user's Yes.
                        Case txtFileName.Text.IndexOf("{") > -1
                            'OK
                        Case txtFileName.Text.IndexOf("[") > -1
                            'OK
                        Case txtFileName.Text.IndexOf("<") > -1
                            'OK
                        Case txtFileName.Text.IndexOf("}") > -1
                            'OK
                        Case txtFileName.Text.IndexOf("]") > -1
                            'OK
                        Case txtFileName.Text.IndexOf(">") > -1
                            'OK
                        Case txtFileName.Text.IndexOf("Quote") > -1 ' (quote)
                            'OK
                        Case txtFileName.Text.IndexOf("NLine") > -1 'newline
                            'OK
                        Case Else
                            fHintCanceled = False
                            If MessageBox.Show(jnStrings.FileNameWithoutHintsAlert, "File Name", MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation) = Windows.Forms.DialogResult.Yes Then
                                'OK
                            Else
                                Return False
                            End If
                    End Select
                End If

            Else
                ' More than 1 field (different words are needed for the hints)
                fHintCanceled = False
                ' SelectedItem is read late-bound through intOption, so the selected item must
                ' expose that member. The Checked state of the returned button decides whether the
                ' name must contain '{'.
                Dim optFileNameCheck As DevComponents.DotNetBar.ButtonItem = jnGetHint_RadioButtonRef(biFileNameFieldsBtn, cmbFileFormat.SelectedItem.intOption)

                Select Case optFileNameCheck.Checked
                    Case False
                        'OK
                    Case True
                        If txtFileName.Text.IndexOf("{") > -1 Then
                            'OK
                        Else
                            fHintCanceled = False
                            MessageBox.Show(jnStrings.HintWithMultipleFields_DifferentName, "File Name", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                            Return False

                        End If
                    Case Else
                        MessageBox.Show(jnStrings.LogicNotFound & " [Value]")
                        Return False
                End Select


            End If

        End If

        'check multiple document is the right format type
        If cmbDocType.Text <> "Single" Then

            ' Only these three formats, written all upper or all lower case, raise the warning;
            ' mixed case such as 'Pdf' does not. Every document type except the exact text
            ' 'Single' reaches this check.
            If cmbFileFormat.Text = "PDF" Or cmbFileFormat.Text = "pdf" Or cmbFileFormat.Text = "TIFF" Or cmbFileFormat.Text = "tiff" Or cmbFileFormat.Text = "URF" Or cmbFileFormat.Text = "urf" Then
                'either cancel or reset but they will have to check the other settings

                Select Case MessageBox.Show(jnStrings.MultipleDocErrorSplitByFormatType, jnStrings.Warning, MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation)
                    Case Windows.Forms.DialogResult.No
                        Return False
                    Case Else
                        'OK
                End Select
            End If

        End If

        ' Reached only after every check has passed or been confirmed, so the result here is True.
        Return bOK

    End Function


End Class
