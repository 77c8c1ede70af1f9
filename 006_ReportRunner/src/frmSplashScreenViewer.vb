Imports Report_Runner.basGlobal
Imports Report_Runner.jnConvertStringsHelperClass
Imports Report_Runner.jnFilesFolderDirectoryHelperClass
Imports Report_Runner.jnHelperClass
''' <summary>
''' Splash form that also serves as the enterprise logon screen and the entry point for changing an
''' enterprise password. Its layout depends on whether the program was started from the command
''' line.
''' </summary>
Public Class frmSplashScreenViewer
    Dim bOneTime As Boolean = False
    ''' <summary>
    ''' Set True only in the command-line branch of Activated, so the one-time latch below can trip
    ''' only in that mode.
    ''' </summary>
    Dim bLoadComplete As Boolean = False
    ''' <summary>
    ''' Set by FormClosed so that a later Activated event does not end the splash screen a second
    ''' time.
    ''' </summary>
    Dim bClosed As Boolean = False

    ''' <summary>
    ''' Activated can fire each time the form regains focus, so the sizing and the batch-complete
    ''' check below run repeatedly, not just once.
    ''' </summary>
    Private Sub frmSplashScreen_Activated(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Activated
        Dim nHeight As Integer = PictureBox.Size.Height
        Dim nWidth As Integer = PictureBox.Size.Width

        ' In interactive mode the form shrinks to the picture box and the status label and
        ' progress bar are collapsed. In command-line mode the form grows to fit them under the
        ' picture.
        If Not GlobalDataClass.GetGlobalDataClassPtr.gbRunningCommandLine Then
            Me.Height = nHeight
            Me.Width = nWidth
            ' Both hiding the label and zeroing its height are done so it neither shows nor takes
            ' up room when the form is sized to the picture alone.
            Me.lblBarStatus.Visible = False
            Me.lblBarStatus.Height = 0
            Me.ProgressBarX1.Visible = False
            Me.ProgressBarX1.Height = 0
            GlobalDataClass.GetGlobalDataClassPtr.DoEvents()
        Else
            ' Stacks the label and bar under the picture. For example, a 400x300 picture with a
            ' 20-high label and a 25-high bar gives a 400x345 form.
            Me.Height = nHeight + lblBarStatus.Height + ProgressBarX1.Height
            Me.Width = nWidth
            ProgressBarX1.Value = 0
            ' Keeps the progress bar drawn above the picture box where they overlap.
            ProgressBarX1.BringToFront()
            bLoadComplete = True
            Me.CenterToScreen()
            Me.Show()
            GlobalDataClass.GetGlobalDataClassPtr.DoEvents()
        End If
        ' Latches once: after bLoadComplete is set, bOneTime stays True for the life of the form.
        If bLoadComplete And bOneTime = False Then
            bOneTime = True
        End If

        ' A finished batch closes the splash automatically, but only while the form is still open.
        If ReportRunner.bPassedBatchIsComplete AndAlso Not bClosed Then
            jnEndSplashScreen(Me)
        End If
    End Sub

    Private Sub frmSplashScreen_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        bClosed = True
    End Sub

    ''' <summary>
    ''' Runs only when the viewer is set to use Active Directory. It can prefill the ID from the
    ''' Windows login and the password from a per-user settings file that a successful logon saved
    ''' earlier.
    ''' </summary>
    Private Sub frmSplashScreen_Load(sender As Object, e As System.EventArgs) Handles MyBase.Load
        If GlobalDataClass.GetGlobalDataClassPtr.gbViewerEnterpriseUsesActiveDirectory Then
            ButtonChangePassword.Visible = True
            Try
                If GlobalDataClass.GetGlobalDataClassPtr.gbADAutoFillID Then
                    Dim bResult1 = jnWriteToLog(GlobalConstants.BASE_STRING_779520)
                    ' Fills in the full Windows login name, lowercased, not the SAM account name
                    ' derived below.
                    TextBoxEnterpriseID.Text = My.User.Name.ToLower()
                End If

                ' The saved-password lookup needs an authenticated Windows user, because the file
                ' name is built from that user's SAM account name.
                If My.User.IsAuthenticated Then
                    Dim strSAMName As String = ConvertWindowsLoginNameToSAMAccountName(My.User.Name.ToLower(), GlobalConstants.BASE_STRING_6679, GlobalConstants.BASE_STRING_47622)
                    Dim strLocalPassword As String = ""
                    ' This path must be built exactly as in ButtonEnterpriseLogon_Click, or the
                    ' password saved there will not be found here.
                    Dim strAppSettingsEnterpriseFilespec As String = GlobalDataClass.GetGlobalDataClassPtr.gAppSettingsFolder & GlobalConstants.BASE_STRING_6679 & strSAMName & GlobalConstants.BASE_STRING_9812
                    If jnFileExists(strAppSettingsEnterpriseFilespec) Then
                        Dim bResult3 = jnWriteToLog(GlobalConstants.BASE_STRING_779573 & strAppSettingsEnterpriseFilespec)
                        strLocalPassword = DecryptString(jnReadTextFile(strAppSettingsEnterpriseFilespec), "")
                    End If

                    ' The saved password is used only when auto-fill is enabled and the decrypted
                    ' text is not empty, so a missing file leaves the box blank.
                    If GlobalDataClass.GetGlobalDataClassPtr.gbADAutoFillPW And strLocalPassword <> "" Then
                        Dim bResult4 = jnWriteToLog(GlobalConstants.BASE_STRING_779672)
                        TextBoxEnterprisePassword.Text = strLocalPassword
                    End If
                End If
            Catch excp As Exception
                ' Any failure is only logged, and the form still opens with whatever fields were
                ' filled before the error.
                Dim bLogged = jnWriteToLog(GlobalConstants.BASE_STRING_779737 & excp.Message)
            End Try
        End If
    End Sub

#Region "Control Form Initialize and Controls"

    ''' <summary>
    ''' A non-blank tag string from the main viewer's EnterpriseLogon counts as a successful logon.
    ''' A blank one shows a message and leaves the form open for another try.
    ''' </summary>
    Private Sub ButtonEnterpriseLogon_Click(sender As Object, e As System.EventArgs) Handles ButtonEnterpriseLogon.Click
        ' The result is stored on the main form even when blank, so a failed attempt replaces any
        ' tags left from before.
        My.Forms.frmMainViewer.strEnterpriseUserReportTags = My.Forms.frmMainViewer.EnterpriseLogon(TextBoxEnterpriseID.Text, TextBoxEnterprisePassword.Text)

        If My.Forms.frmMainViewer.strEnterpriseUserReportTags.Trim() <> "" Then
            Try
                ' The password is saved only with Active Directory and password auto-fill both on
                ' and a non-blank password typed. The file written here is the one
                ' frmSplashScreen_Load reads back.
                If GlobalDataClass.GetGlobalDataClassPtr.gbADAutoFillPW And TextBoxEnterprisePassword.Text.Trim() <> "" And GlobalDataClass.GetGlobalDataClassPtr.gbViewerEnterpriseUsesActiveDirectory Then
                    If My.User.IsAuthenticated Then
                        Dim strSAMName As String = ConvertWindowsLoginNameToSAMAccountName(My.User.Name.ToLower(), GlobalConstants.BASE_STRING_6679, GlobalConstants.BASE_STRING_47622)
                        ' The trimmed password is stored encrypted. Load decrypts it with the same
                        ' empty second argument.
                        Dim strEncryptedPassword As String = EncryptString(TextBoxEnterprisePassword.Text.Trim(), "")
                        Dim strAppSettingsEnterpriseFilespec As String = GlobalDataClass.GetGlobalDataClassPtr.gAppSettingsFolder & GlobalConstants.BASE_STRING_6679 & strSAMName & GlobalConstants.BASE_STRING_9812
                        jnWriteToLog(GlobalConstants.BASE_STRING_779856 & strAppSettingsEnterpriseFilespec)

                        If jnWriteTextFile(strAppSettingsEnterpriseFilespec, strEncryptedPassword, False) Then
                            Dim bResult = jnWriteToLog(GlobalConstants.BASE_STRING_779856 & strAppSettingsEnterpriseFilespec & GlobalConstants.BASE_STRING_10752)
                        Else
                            jnWriteToLog(GlobalConstants.BASE_STRING_779917 & strAppSettingsEnterpriseFilespec & GlobalConstants.BASE_STRING_223321)
                        End If
                    End If
                End If
            Catch excp As Exception
                jnWriteToLog(GlobalConstants.BASE_STRING_779737 & excp.Message)
            End Try

            ' Set after the save attempt, so the logon succeeds whether or not the password file
            ' was written.
            GlobalDataClass.GetGlobalDataClassPtr.gbAuthenticated = True

            ' The logon controls are hidden before the screen is repainted and ended, so none of
            ' them can be clicked during the DoEvents pump.
            TextBoxEnterpriseID.Visible = False
            TextBoxEnterprisePassword.Visible = False
            ButtonEnterpriseLogon.Visible = False
            ButtonChangePassword.Visible = False
            JnLabelCancel.Visible = False

            Me.Refresh()
            GlobalDataClass.GetGlobalDataClassPtr.DoEvents()

            jnEndSplashScreen(Me)
            Return
        End If

        jnShowMessage(GlobalConstants.BASE_STRING_203452)
    End Sub

    Private Sub ButtonCancelQuit_Click(sender As Object, e As System.EventArgs) Handles ButtonCancelQuit.Click
        ' Clearing the flag before ending the splash is how the rest of the program learns that
        ' the user quit instead of logging on.
        GlobalDataClass.GetGlobalDataClassPtr.gbAuthenticated = False

        jnEndSplashScreen(Me)
    End Sub

    ''' <summary>
    ''' Checks the shared mutex, shows the change-password dialog, then, holding the mutex, loads
    ''' the users table from the database or from the users file. It finds the user's row, checks
    ''' the old password, writes the new one, rewrites and saves the table, and in database mode
    ''' uploads the saved XML.
    ''' </summary>
    Private Sub ButtonChangePassword_Click(sender As Object, e As System.EventArgs) Handles ButtonChangePassword.Click
        Dim strEnterpriseViewerFileName As String = ""
        Dim bUsingEnterpriseDatabase As Boolean = False
        Dim bErrorOccurred As Boolean = False
        Dim bResult = jnWriteToLog(GlobalConstants.BASE_STRING_779992)
        Dim bMutexAcquired As Boolean = False

        Dim oMutex As New jnClassMutex
        With oMutex
            ._MutexName = GlobalConstants.BASE_STRING_302936
            ' The first check may wait up to 360 seconds for another holder of the same named
            ' mutex to let go.
            ._WaitTimeInSeconds = 360
        End With

        ' The mutex is taken and released at once. This only confirms that it can be had, so it is
        ' not held while the user types in the dialog.
        If oMutex._SetMutex() Then
            oMutex._ReleaseMutex(False)
            bMutexAcquired = True
        Else
            jnShowMessage(GlobalConstants.BASE_STRING_780065 & oMutex._GetError)
            bMutexAcquired = False
            Dim bLogged = jnWriteToLog(GlobalConstants.BASE_STRING_780263 & oMutex._GetError)
        End If
        oMutex.Dispose()

        Dim dt As DataTable
        Dim oDataView As DataView
        Dim strTempFileName As String
        Dim oEnterpriseDB As jnClassReportRunnerEVToSQL
        Dim ptrDataRow As DataRow
        Dim strColumnName As String
        Dim nCurrentRow As Integer

        ' If the check failed, the error has already been shown and logged, and nothing else
        ' happens.
        If bMutexAcquired Then
            jnWriteToLog(GlobalConstants.BASE_STRING_780409)

            ' The dialog opens with the ID and current password already typed on this form.
            My.Forms.frmEnterpriseChangePassword.TextBoxUserID.Text = TextBoxEnterpriseID.Text.Trim()
            My.Forms.frmEnterpriseChangePassword.TextBoxOldPassword.Text = TextBoxEnterprisePassword.Text.Trim()
            My.Forms.frmEnterpriseChangePassword.ShowDialog(Me)
            GlobalDataClass.GetGlobalDataClassPtr.DoEvents()

            ' The dialog signals a confirmed request through its Tag. Any other value falls
            ' through to the cancelled-log step at the end.
            If My.Forms.frmEnterpriseChangePassword.Tag.ToString() = GlobalConstants.BASE_STRING_114086 Then
                Dim bChangeRequested = jnWriteToLog(GlobalConstants.BASE_STRING_780466)

                With oMutex
                    ._MutexName = GlobalConstants.BASE_STRING_302936
                    ._WaitTimeInSeconds = 120
                End With

                ' From here until the release below, the mutex is held across reading, editing,
                ' saving and uploading. Other holders of the same name wait up to 120 seconds.
                If oMutex._SetMutex() Then
                    dt = ReturnEnterpriseUsersDataTable()

                    ' When the configured users file holds only this marker text, the user data
                    ' lives in the enterprise database rather than in the file itself.
                    If jnReadTextFile(GlobalDataClass.GetGlobalDataClassPtr.gViewerEnterpriseUsersFile).Trim() = GlobalConstants.BASE_STRING_7613 Then
                        Dim bSqlMode = jnWriteToLog(GlobalConstants.BASE_STRING_144501)

                        strTempFileName = GetEnterpriseViewerFileSpec()

                        oEnterpriseDB = New jnClassReportRunnerEVToSQL
                        oEnterpriseDB._ConnectionString = GlobalDataClass.GetGlobalDataClassPtr.gEnterpriseViewerConnectionString
                        oEnterpriseDB._DatabaseOwner = GlobalDataClass.GetGlobalDataClassPtr.gEnterpriseViewerSchema
                        Dim bOpened = oEnterpriseDB._Open()

                        ' Requires both a live connection and a zero return code from the open.
                        If oEnterpriseDB._IsConnected And oEnterpriseDB._LastReturnCode = 0 Then
                            Dim bConnected = jnWriteToLog(GlobalConstants.BASE_STRING_318525)

                            ' The XML fetched from the database is written to a temporary file.
                            ' The table is then loaded from that file, just as in file mode.
                            jnWriteTextFile(strTempFileName, oEnterpriseDB._GetXMLFileData(GlobalConstants.BASE_STRING_274010), False)

                            ' The return code is read after the fetch, so this reports whether the
                            ' XML was read, not whether the connection opened.
                            If oEnterpriseDB._LastReturnCode = 0 Then
                                jnWriteToLog(GlobalConstants.BASE_STRING_318652)
                            Else
                                Dim bReadFailed = jnWriteToLog(GlobalConstants.BASE_STRING_318798 & oEnterpriseDB._LastErrorMessage)
                                jnShowErrorMessage(GlobalConstants.BASE_STRING_318946 & oEnterpriseDB._LastErrorMessage)

                                bErrorOccurred = True
                            End If

                            Dim bClosedDB = oEnterpriseDB._Close()
                        Else
                            jnWriteToLog(GlobalConstants.BASE_STRING_319120 & oEnterpriseDB._LastErrorMessage)
                            jnShowErrorMessage(GlobalConstants.BASE_STRING_319120 & oEnterpriseDB._LastErrorMessage)
                            bErrorOccurred = True
                        End If

                        oEnterpriseDB = Nothing

                        ' On any database error the mutex is released and disposed, and the whole
                        ' splash screen ends, not just this dialog.
                        If Not bErrorOccurred Then
                            bUsingEnterpriseDatabase = True
                            strEnterpriseViewerFileName = strTempFileName
                            dt = LoadEnterpriseUsersDataTable(strEnterpriseViewerFileName, False, False)
                        Else
                            oMutex._ReleaseMutex(False)
                            oMutex.Dispose()
                            jnEndSplashScreen(Me)
                            Return
                        End If
                    Else
                        ' In file mode the configured users file itself is edited and rewritten.
                        strEnterpriseViewerFileName = GlobalDataClass.GetGlobalDataClassPtr.gViewerEnterpriseUsersFile
                        dt = LoadEnterpriseUsersDataTable(strEnterpriseViewerFileName, False, False)
                    End If

                    Try
                        oDataView = New DataView(dt)
                        ' Single quotes in the ID are doubled, so an ID like o'neil becomes
                        ' o''neil and stays inside the quoted literal in the filter expression.
                        oDataView.RowFilter = GlobalConstants.BASE_STRING_335375 & My.Forms.frmEnterpriseChangePassword.TextBoxUserID.Text.Trim().Replace("'", "''") & GlobalConstants.BASE_STRING_15095

                        ' No match leads to the not-found message. More than one match uses only
                        ' the first row.
                        If oDataView.Count > 0 Then
                            ' Both the stored value and the typed old password are trimmed before
                            ' being compared as text.
                            If oDataView.Item(0).Item(GlobalConstants.BASE_STRING_9164).ToString().Trim() = My.Forms.frmEnterpriseChangePassword.TextBoxOldPassword.Text.Trim() Then
                                ' Writing through the view changes the underlying table row, which
                                ' is what gets saved.
                                oDataView.Item(0).Item(GlobalConstants.BASE_STRING_9164) = My.Forms.frmEnterpriseChangePassword.TextBoxNewPassword.Text.Trim()
                                oDataView.RowFilter = ""
                                ' The form is disabled while saving, and re-enabled after the
                                ' progress form closes or in the Catch block.
                                Me.Enabled = False

                                ' The progress bar is used only in file mode. In database mode
                                ' only the status label is set.
                                If Not bUsingEnterpriseDatabase Then
                                    My.Forms.frmProgress.ProgressBarX1.Visible = True
                                    My.Forms.frmProgress.ProgressBarX1.Text = GlobalConstants.BASE_STRING_141204
                                    My.Forms.frmProgress.ProgressBarX1.Minimum = 0
                                    My.Forms.frmProgress.ProgressBarX1.Value = 0
                                End If
                                My.Forms.frmProgress.lblStatus.Text = GlobalConstants.BASE_STRING_231415
                                My.Forms.frmProgress.Show()
                                GlobalDataClass.GetGlobalDataClassPtr.DoEvents()

                                ptrDataRow = Nothing
                                strColumnName = ""
                                nCurrentRow = 0

                                If Not bUsingEnterpriseDatabase Then
                                    ' The maximum is set to the row count, so the value reaches
                                    ' the maximum on the last row. For example, 40 rows show
                                    ' progress from 1 of 40 up to 40 of 40.
                                    My.Forms.frmProgress.ProgressBarX1.Maximum = oDataView.Table.Rows.Count
                                    Dim bStartLogged = jnWriteToLog(GlobalConstants.BASE_STRING_309954 & strEnterpriseViewerFileName)
                                End If

                                ' Every row of the table is rewritten, not only the user's row,
                                ' because the whole table is saved back.
                                For Each ptrDataRow In oDataView.Table.Rows
                                    nCurrentRow += 1

                                    If Not bUsingEnterpriseDatabase Then
                                        My.Forms.frmProgress.ProgressBarX1.Text = GlobalConstants.BASE_STRING_309977 & nCurrentRow.ToString() & GlobalConstants.BASE_STRING_112649 & My.Forms.frmProgress.ProgressBarX1.Maximum.ToString()
                                        My.Forms.frmProgress.ProgressBarX1.Value = nCurrentRow
                                        My.Forms.frmProgress.Refresh()
                                        GlobalDataClass.GetGlobalDataClassPtr.DoEvents()
                                    End If

                                    Dim nLastColumn As Integer = ptrDataRow.Table.Columns.Count - 1

                                    For nColumnCounter As Integer = 0 To nLastColumn
                                        strColumnName = ptrDataRow.Table.Columns(nColumnCounter).ColumnName

                                        ' Two columns, matched by upper-cased name, are left
                                        ' exactly as loaded.
                                        If UCase(strColumnName) <> GlobalConstants.BASE_STRING_309992 And UCase(strColumnName) <> GlobalConstants.BASE_STRING_310011 Then
                                            ' Blank values are skipped, so they are saved blank
                                            ' rather than as encrypted empty strings.
                                            If Trim(ptrDataRow.Item(strColumnName).ToString()) <> "" Then
                                                ' Only values whose runtime type name matches this
                                                ' constant are trimmed or encrypted. All others pass
                                                ' through CStr.
                                                If ptrDataRow.Item(strColumnName).GetType().Name = GlobalConstants.BASE_STRING_310030 Then
                                                    ' These two named columns are only trimmed, and are
                                                    ' kept readable in both modes.
                                                    If Trim(strColumnName) <> GlobalConstants.BASE_STRING_111163 And Trim(strColumnName) <> GlobalConstants.BASE_STRING_233949 Then
                                                        ' Database mode stores trimmed text, while file mode
                                                        ' stores each value encrypted. For example, " abc "
                                                        ' becomes "abc" in the database but
                                                        ' EncryptString("abc", "") in the file.
                                                        If bUsingEnterpriseDatabase Then
                                                            ptrDataRow.Item(strColumnName) = Trim(ptrDataRow.Item(strColumnName).ToString())
                                                        Else
                                                            ptrDataRow.Item(strColumnName) = EncryptString(Trim(ptrDataRow.Item(strColumnName).ToString()), "")
                                                        End If
                                                    Else
                                                        ptrDataRow.Item(strColumnName) = Trim(ptrDataRow.Item(strColumnName).ToString())
                                                    End If
                                                Else
                                                    ptrDataRow.Item(strColumnName) = CStr(ptrDataRow.Item(strColumnName))
                                                End If
                                            End If
                                        End If
                                    Next
                                Next

                                oDataView.Dispose()

                                If Not bUsingEnterpriseDatabase Then
                                    Dim bDoneLogged = jnWriteToLog(GlobalConstants.BASE_STRING_309954 & strEnterpriseViewerFileName & GlobalConstants.BASE_STRING_10752)
                                End If

                                ' Tries to save up to five times. The sixth pass sets
                                ' bErrorOccurred and stops. If the XML write fails each time, the
                                ' three-second waits add about 15 seconds before giving up.
                                Dim nSaveAttempts As Integer = 0
                                Do
                                    nSaveAttempts += 1
                                    If nSaveAttempts > 5 Then
                                        bErrorOccurred = True
                                        Exit Do
                                    End If
                                    Dim bWriteLogged = jnWriteToLog(GlobalConstants.BASE_STRING_310057)
                                    ' A leftover temporary file from an earlier pass or run is
                                    ' removed before writing a fresh one.
                                    Dim bTempDeleted = jnDeleteFile(strEnterpriseViewerFileName & GlobalConstants.BASE_STRING_17040)
                                    Try
                                        ' The Using block closes the writer, so the temporary file
                                        ' is complete before it is copied over the real file.
                                        Using ptrTempXmlWriter As System.Xml.XmlTextWriter = New System.Xml.XmlTextWriter(strEnterpriseViewerFileName & GlobalConstants.BASE_STRING_17040, System.Text.Encoding.Unicode)
                                            ptrTempXmlWriter.Formatting = System.Xml.Formatting.Indented
                                            ptrTempXmlWriter.Namespaces = True
                                            dt.WriteXml(ptrTempXmlWriter)
                                        End Using
                                    Catch excp As Exception
                                        Dim bErrorLogged = jnWriteToLog(GlobalConstants.BASE_STRING_144760 & strEnterpriseViewerFileName & GlobalConstants.BASE_STRING_310090 & excp.Message)
                                        ' Only a failed XML write waits three seconds before
                                        ' retrying. A failed delete or copy below retries at once.
                                        jnDelay(3.0!)
                                        Continue Do
                                    End Try

                                    Dim bWrittenLogged = jnWriteToLog(GlobalConstants.BASE_STRING_310119)
                                    Dim bReplaceLogged = jnWriteToLog(GlobalConstants.BASE_STRING_309977 & strEnterpriseViewerFileName)

                                    ' The original is deleted and the temporary copy is then
                                    ' copied over it with overwrite on. If either step fails, the
                                    ' loop runs again.
                                    If jnDeleteFile(strEnterpriseViewerFileName) Then
                                        If jnCopyFile(strEnterpriseViewerFileName & GlobalConstants.BASE_STRING_17040, strEnterpriseViewerFileName, True) Then
                                            Exit Do
                                        End If
                                    End If
                                Loop

                                ' After a save that gave up, the temporary copy is kept, as the users file may be gone.
                                If Not bErrorOccurred Then
                                    Dim bTempRemoved = jnDeleteFile(strEnterpriseViewerFileName & GlobalConstants.BASE_STRING_17040)
                                End If
                                dt.Dispose()
                                Dim bSavedLogged = jnWriteToLog(GlobalConstants.BASE_STRING_309977 & strEnterpriseViewerFileName & GlobalConstants.BASE_STRING_10752)

                                ' In database mode the saved XML is read back as text and uploaded
                                ' to the enterprise database. This happens only when the save
                                ' succeeded.
                                If bUsingEnterpriseDatabase AndAlso Not bErrorOccurred Then
                                    jnWriteToLog(GlobalConstants.BASE_STRING_145269)
                                    My.Forms.frmProgress.lblStatus.Text = GlobalConstants.BASE_STRING_145310
                                    GlobalDataClass.GetGlobalDataClassPtr.DoEvents()

                                    Dim strFile As String = jnReadTextFile(strEnterpriseViewerFileName)
                                    Dim oUploadDB As New jnClassReportRunnerEVToSQL
                                    oUploadDB._ConnectionString = GlobalDataClass.GetGlobalDataClassPtr.gEnterpriseViewerConnectionString
                                    oUploadDB._DatabaseOwner = GlobalDataClass.GetGlobalDataClassPtr.gEnterpriseViewerSchema
                                    oUploadDB._Open()

                                    If oUploadDB._IsConnected And oUploadDB._LastReturnCode = 0 Then
                                        Dim bUploadLogged = jnWriteToLog(GlobalConstants.BASE_STRING_317693)

                                        ' The upload record takes the user ID from the connection
                                        ' object and a timestamp in the global monitoring
                                        ' date-time format.
                                        oUploadDB.oXMLFile.XMLUserID = oUploadDB.jnCurrentUserID
                                        oUploadDB.oXMLFile.XMLData = strFile
                                        oUploadDB.oXMLFile.XMLDateTimeUpdated = DateTime.Now.ToString(GlobalDataClass.GetGlobalDataClassPtr.gGlobalMonitoringDateTimeFormat)

                                        Dim bUpdated = oUploadDB.UpdateXMLFileData(GlobalConstants.BASE_STRING_145945)

                                        ' Success is judged by the return code, not by the value
                                        ' UpdateXMLFileData returns.
                                        If oUploadDB._LastReturnCode = 0 Then
                                            jnWriteToLog(GlobalConstants.BASE_STRING_317800)
                                        Else
                                            Dim bUpdateFailed = jnWriteToLog(GlobalConstants.BASE_STRING_317925 & oUploadDB._LastErrorMessage)
                                            jnShowErrorMessage(GlobalConstants.BASE_STRING_317925 & oUploadDB._LastErrorMessage)
                                            bErrorOccurred = True
                                        End If

                                        Dim bUploadDone = jnWriteToLog(GlobalConstants.BASE_STRING_146490)
                                        Dim bUploadClosed = oUploadDB._Close()
                                    Else
                                        Dim bConnectFailed = jnWriteToLog(GlobalConstants.BASE_STRING_318069 & oUploadDB._LastErrorMessage)
                                        jnShowErrorMessage(GlobalConstants.BASE_STRING_318069 & oUploadDB._LastErrorMessage)
                                        bErrorOccurred = True
                                    End If

                                    oUploadDB = Nothing
                                    ' The temporary file is removed in database mode whether or
                                    ' not the upload worked.
                                    jnDeleteFile(strEnterpriseViewerFileName)
                                End If

                                ' Disposing the default progress form means My.Forms creates a new
                                ' instance the next time it is accessed.
                                My.Forms.frmProgress.Close()
                                My.Forms.frmProgress.Dispose()
                                Me.Enabled = True

                                ' One combined message covers a failed save or upload. Otherwise a
                                ' success message is shown.
                                If bErrorOccurred Then
                                    jnShowMessage(GlobalConstants.BASE_STRING_780501)
                                    jnWriteToLog(GlobalConstants.BASE_STRING_780588)
                                Else
                                    jnShowMessage(GlobalConstants.BASE_STRING_780683)
                                    jnWriteToLog(GlobalConstants.BASE_STRING_780819)
                                End If
                            Else
                                jnShowMessage(GlobalConstants.BASE_STRING_780910)
                                Dim bMismatchLogged = jnWriteToLog(GlobalConstants.BASE_STRING_780910)
                            End If
                        Else
                            jnShowMessage(GlobalConstants.BASE_STRING_781035)
                            Dim bNotFoundLogged = jnWriteToLog(GlobalConstants.BASE_STRING_781035)
                        End If
                    Catch excp As Exception
                        Dim bFailLogged = jnWriteToLog(GlobalConstants.BASE_STRING_779737 & excp.Message)
                        My.Forms.frmProgress.Close()
                        Me.Enabled = True
                        jnShowErrorMessage(GlobalConstants.BASE_STRING_779737 & excp.Message)
                    End Try

                    oMutex._ReleaseMutex(False)
                Else
                    ' Reached when the mutex could not be taken within 120 seconds. No data has
                    ' been read or changed at this point.
                    jnShowMessage(GlobalConstants.BASE_STRING_780065 & oMutex._GetError)
                    jnWriteToLog(GlobalConstants.BASE_STRING_780263 & oMutex._GetError)
                End If

                oMutex.Dispose()
                oMutex = Nothing
                ' Returns so that the cancelled-request log below is written only when the dialog
                ' was not confirmed.
                Return
            End If

            Dim bCancelledLogged = jnWriteToLog(GlobalConstants.BASE_STRING_781132)
        End If
    End Sub

    ''' <summary>
    ''' Unlike ButtonCancelQuit, this leaves gbAuthenticated unchanged and goes through
    ''' jnCloseSplashScreen rather than jnEndSplashScreen.
    ''' </summary>
    Private Sub JnLabelCancel_Click(sender As Object, e As EventArgs) Handles JnLabelCancel.Click
        jnCloseSplashScreen(Me, Me, Nothing)
    End Sub

#End Region

End Class
