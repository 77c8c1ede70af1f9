' Handles three mail-related actions on the job form: checking the chosen output format, picking
' the report file, and picking an attachment destination file. All three share the one
' SaveFileDialog1, so each handler sets its directory, file name, filter, overwrite prompt and
' title again before showing it. The report-file handler passes the chosen path to
' jnCheckForNotificationReport, which sets the notification, saved-data and destination controls.
' When the path changes, the handler marks parameters as different, resets the parameters label,
' and runs JobReportStateReset and HandlerInvoker on the form.
Imports Singletons

Partial Public Class frmJob

    Inherits DevComponents.DotNetBar.Office2007Form

#Region "Message Via Mail Functions"
    ''' <summary>
    ''' bValid starts from a configured flag and is reassigned only when the selected index reaches
    ''' a configured threshold; the function then returns it.
    ''' </summary>
    Private Function jnValidateOutputFormatForMessageViaMail() As Boolean

        Dim bValid As Boolean = IntConstants.GetFlag(108564) <> 0

        If Me.ComboBoxOutputFormat.SelectedIndex >= IntConstants.GetFlag(108568) Then

            Dim iFormat As Integer = Me.ComboBoxOutputFormat.SelectedIndex
            ' The code has a resource string appended, is cut with Left to a configured length,
            ' then lowercased and trimmed, so each comparison uses the same normalized prefix.
            Dim sFormatCode As String = Trim(LCase(Strings.Left(ReportRunner.jnCrystalFormatTypes(iFormat).Code & StringResources.GetString(214256), IntConstants.GetFlag(108572))))

            ' A nonzero CompareString result means not equal, so the inner assignments run only
            ' when the code differs from both resource codes.
            If CompilerServices.Operators.CompareString(sFormatCode, StringResources.GetString(437048), IntConstants.GetFlag(108576) <> 0) <> 0 Then
                If CompilerServices.Operators.CompareString(sFormatCode, StringResources.GetString(437055), IntConstants.GetFlag(108580) <> 0) <> 0 Then
                    bValid = IntConstants.GetFlag(108584) <> 0
                    iFormat = IntConstants.GetFlag(108588)
                End If
            End If

            ' This runs when iFormat is zero, either set by the branch above or because the
            ' selected index itself was zero.
            If iFormat = 0 Then
                Dim iLast As Integer = ReportRunner.jnCrystalFormatTypes.Count() - IntConstants.GetFlag(108592)
                iFormat = IntConstants.GetFlag(108596)
                ' The scan starts at a configured index and stops at the first entry whose
                ' normalized code equals a third resource code. Each entry passed over reassigns
                ' bValid, and if nothing matches, iFormat ends at iLast plus one.
                Do While iFormat <= iLast
                    If CompilerServices.Operators.CompareString(Trim(LCase(Strings.Left(ReportRunner.jnCrystalFormatTypes(iFormat).Code & StringResources.GetString(214256), IntConstants.GetFlag(108600)))), StringResources.GetString(431490), IntConstants.GetFlag(108604) <> 0) = 0 Then
                        Exit Do
                    End If
                    bValid = IntConstants.GetFlag(108608) <> 0
                    iFormat += IntConstants.GetFlag(108612)
                Loop

                Me.ComboBoxOutputFormat.SelectedIndex = iFormat

                ' The information message appears only when ModeProvider returns a configured
                ' value and bValid is false.
                If ModeProvider.Run(Me) = IntConstants.GetIntFactor(108616) AndAlso Not bValid Then
                    jnFunctions.jnMsgBoxOKInformation(StringResources.GetString(437062))
                End If
            End If
        End If

        Return bValid

    End Function

    Private Sub JnButtonBrowseReport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles JnButtonBrowseReport.Click

        Dim sReportFile As String = ""

        'Browse for the report file.
        If IO.Directory.Exists(IO.Path.GetDirectoryName(Me.TextBoxReportFileName.Text)) Then
            Me.SaveFileDialog1.InitialDirectory = IO.Path.GetDirectoryName(Me.TextBoxReportFileName.Text)
        Else
            Me.SaveFileDialog1.InitialDirectory = My.Application.gAppDataFolder & StringResources.GetString(15127)
        End If

        Me.SaveFileDialog1.FileName = Me.TextBoxReportFileName.Text

        ' In notification-only mode, the folder and file name set above are replaced.
        If bMustSelectNotificationReportOnly Then
            Me.SaveFileDialog1.InitialDirectory = My.Application.gAppDataFolder & StringResources.GetString(15150)
            Me.SaveFileDialog1.FileName = StringResources.GetString(438586)
        End If

        Me.SaveFileDialog1.Filter = StringResources.GetString(438659)
        Me.SaveFileDialog1.OverwritePrompt = IntConstants.GetFlag(108624) <> 0
        Me.SaveFileDialog1.Title = StringResources.GetString(308427)

        Dim result As DialogResult = Me.SaveFileDialog1.ShowDialog()
        ' The DialogResult is not checked. After a cancel, FileName still holds the name set
        ' above, which normally matches the text box, so only the flag and log steps run.
        sReportFile = Me.SaveFileDialog1.FileName

        If CompilerServices.Operators.CompareString(sReportFile, "", IntConstants.GetFlag(108628) <> 0) <> 0 Then

            ' A path that contains a resource substring, in any case, is refused with a message
            ' before any form state changes.
            If InStr(sReportFile, StringResources.GetString(15095), CompareMethod.Text) > 0 Then
                jnFunctions.jnMsgBoxOKInformation(StringResources.GetString(438843))
                sReportFile = ""
                Exit Sub
            End If

            ' Sets the notification and destination controls for the chosen file before the path
            ' comparison.
            Dim bIsNotification As Boolean = Me.jnCheckForNotificationReport(sReportFile)

            ' Only a path that differs after trimming replaces the text box and resets the
            ' parameter and report state.
            If CompilerServices.Operators.CompareString(Trim(sReportFile), Trim(Me.TextBoxReportFileName.Text), IntConstants.GetFlag(108632) <> 0) <> 0 Then
                Me.TextBoxReportFileName.Text = sReportFile
                bDiffParameters = IntConstants.GetFlag(108636) <> 0
                Me.JnLabelParameters.Text = StringResources.GetString(428288)
                JobReportStateReset.Run(Me)
                HandlerInvoker.Run(Me, Me, Nothing)
            End If

            bRecordSelectionChecked = IntConstants.GetFlag(108640) <> 0
            ReportRunner.jnJNRRLogFileUpdate(StringResources.GetString(428613) & Me.TextBoxReportFileName.Text)

        End If

    End Sub

    'Function to check whether notification report exists or not.
    Friend Function jnCheckForNotificationReport(ByVal pstrReportFileName As String) As Boolean

        ' Only the file-name part is compared, lowercased on both sides. The else branch leaves
        ' CheckBoxKeepSavedData and the description untouched.
        Dim bIsNotification As Boolean = IntConstants.GetFlag(108644) <> 0

        If CompilerServices.Operators.CompareString(LCase(IO.Path.GetFileName(pstrReportFileName)), LCase(StringResources.GetString(438586)), IntConstants.GetFlag(108648) <> 0) = 0 Then
            bIsNotification = IntConstants.GetFlag(108652) <> 0
            Me.CheckBoxNotification.Checked = IntConstants.GetFlag(108656) <> 0
            Me.CheckBoxKeepSavedData.Checked = IntConstants.GetFlag(108660) <> 0
            Me.ComboBoxDestination.Enabled = IntConstants.GetFlag(108664) <> 0
            Me.TextBoxDestinationWhere.Enabled = IntConstants.GetFlag(108668) <> 0
            Me.TextBoxReportDescription.Text = StringResources.GetString(439191)
        Else
            bIsNotification = IntConstants.GetFlag(108672) <> 0
            Me.CheckBoxNotification.Checked = IntConstants.GetFlag(108676) <> 0
            Me.ComboBoxDestination.Enabled = IntConstants.GetFlag(108680) <> 0
            Me.TextBoxDestinationWhere.Enabled = IntConstants.GetFlag(108684) <> 0
        End If

        Return bIsNotification

    End Function

#End Region

#Region "Send Via Mail Functions"

    Private Sub JnButtonAttach_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles JnButtonAttach.Click

        Dim sAttachmentFile As String = ""

        ' The attachment dialog opens in the destination's folder if it exists, otherwise in the
        ' application settings folder, with an empty file name.
        If IO.Directory.Exists(IO.Path.GetDirectoryName(Me.TextBoxDestinationWhere.Text)) Then
            Me.SaveFileDialog1.InitialDirectory = IO.Path.GetDirectoryName(Me.TextBoxDestinationWhere.Text)
        Else
            Me.SaveFileDialog1.InitialDirectory = My.Application.gAppSettingsFolder
        End If

        Me.SaveFileDialog1.FileName = ""
        Me.SaveFileDialog1.Filter = StringResources.GetString(235647)
        Me.SaveFileDialog1.OverwritePrompt = IntConstants.GetFlag(108688) <> 0
        Me.SaveFileDialog1.Title = StringResources.GetString(439198)

        Dim result As DialogResult = Me.SaveFileDialog1.ShowDialog()
        sAttachmentFile = Me.SaveFileDialog1.FileName

        If CompilerServices.Operators.CompareString(sAttachmentFile, "", IntConstants.GetFlag(108692) <> 0) <> 0 Then
            ' OrElse short-circuits, so a path other than the default mail file is stored
            ' directly. The yes/no question is asked only for the default file, and the path is
            ' stored when the answer differs from a configured value.
            If CompilerServices.Operators.CompareString(LCase(Trim(sAttachmentFile)), LCase(Trim(My.Application.gAppSettingsDefaultMailFileName)), IntConstants.GetFlag(108696) <> 0) <> 0 OrElse CInt(jnFunctions.jnMsgBoxYesorNoQuestion(StringResources.GetString(439255) & My.Application.gAppSettingsDefaultMailFileName & StringResources.GetString(439302))) <> IntConstants.GetFlag(108700) Then
                Me.TextBoxDestinationWhere.Text = sAttachmentFile
            End If
        End If

    End Sub

#End Region

End Class
