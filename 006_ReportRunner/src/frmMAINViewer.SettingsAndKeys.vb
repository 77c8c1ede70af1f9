' Saves the viewer's connection and login choices to settings, and opens a file when one key
' combination is pressed. The save routine runs only if saving on exit is enabled. It then writes
' the user ID, password, DSN and database override values to one of two settings sections. The
' target section depends on the enterprise report tags and the enterprise ID. Two flags on
' jnCrystal decide whether values go through the per-user jnINIViewer setters or through shared
' keys written with jnSetJNRRSetting. Start and end log entries frame the writes. The key handler
' logs any exception instead of letting it escape.
Imports Singletons

Partial Public Class frmMAINViewer
    Inherits DevComponents.DotNetBar.Office2007RibbonForm

#Region "jnSaveViewerSettings"

    ''' <summary>
    ''' If the report tags match one stored value, everything is written to one section. Otherwise,
    ''' if the enterprise ID is blank after trimming, a second section is used. If neither holds,
    ''' only the start and end log entries are written.
    ''' </summary>
    Private Sub jnSaveViewerSettings()

        ' The early return comes after logging, so none of the settings below are changed when
        ' saving on exit is off.
        If Not jnINIViewer.jnINI_CheckForSaveINISettingsOnExit() Then

            Dim blnLogged As Boolean = ReportRunner.jnJNRRLogFileUpdate(StringResources.GetString(325838))
            Return
        End If

        Dim blnStartLogged As Boolean = ReportRunner.jnJNRRLogFileUpdate(StringResources.GetString(325925))

        ' A flag decides whether this comparison ignores case. A result of 0 means the strings are
        ' equal.
        If CompilerServices.Operators.CompareString(strEnterpriseUserReportTags, StringResources.GetString(326000), IntConstants.GetFlag(75008) <> 0) = 0 Then


            ' Only the DSN save is wrapped here. If it fails, the error is logged, the cursor is
            ' reset and the later saves still run.
            Try

                'User-defined starting folder
                If CompilerServices.Operators.CompareString(Strings.Left(strTreeStartingDirectory, IntConstants.GetFlag(75012)), StringResources.GetString(11536), IntConstants.GetFlag(75016) <> 0) <> 0 Then

                    ' This flag chooses per-user storage through jnINIViewer. When it is off, a
                    ' single key is shared by every user of the enterprise or project.
                    If jnCrystal.bSaveMultipleDSNDatabaseAndPaths Then

                        ' Separate DSN's for separate users of same enterprise/project
                        jnINIViewer.jnINI_SetMultiUserDSN(Trim(Convert.ToString(Me.ComboBoxOverrideDSN.SelectedItem)))

                    Else
                        ' One DSN for one enterprise/project, all records saved at once under the same key name for each user of the enterprise/project

                        ReportRunner.jnSetJNRRSetting(StringResources.GetString(9703), StringResources.GetString(326023), Trim(Convert.ToString(Me.ComboBoxOverrideDSN.SelectedItem)))

                    End If


                Else

                    ' The starting directory begins with the compared prefix, so the DSN is not
                    ' saved here. Only a log entry is written.
                    Dim blnSkipLogged As Boolean = ReportRunner.jnJNRRLogFileUpdate(StringResources.GetString(326040))


                End If


            Catch ex As Exception
                ReportRunner.jnJNRRLogFileUpdate(ex.ToString())
                Dim y As Boolean = ReportRunner.jnJNRRLogFileUpdate(StringResources.GetString(326143))
                Cursor.Current = Cursors.Default
            End Try


            ' With several IDs, the profile goes to jnINIViewer.jnINI_SetMultiUserID instead of the shared key.
            If jnCrystal.bSaveMultipleIDs Then

                'Single user of multiple enterprise/projects (one per DSN)
                jnINIViewer.jnINI_SetMultiUserID(Token132.ToText(ControlTextReader.GetText(ViewerFirstStatusLabel.GetControl(Me))))

            Else
                'Single user of one enterprise/project under the User_Report key
                ReportRunner.jnSetJNRRSetting(StringResources.GetString(9703), StringResources.GetString(326277), Token132.ToText(ControlTextReader.GetText(ViewerFirstStatusLabel.GetControl(Me))))

            End If

            ' This applies the same per-user or shared choice to the login fields. In the per-user
            ' case the password is stored as well.
            If jnCrystal.bSaveMultipleIDs Then

                'Single user, one database, and more than one Enterprise_ID on this instance of Report Runner.
                jnINIViewer.jnINI_SetMultiUserID(Me.TextBoxUserID.Text)
                jnINIViewer.jnINI_SetMultiUserPassword(Me.TextBoxPassword.Text)
            Else
                ReportRunner.jnSetJNRRSetting(StringResources.GetString(9703), StringResources.GetString(5666), Trim(Me.TextBoxUserID.Text))

                ' In the shared case the password is kept only when KeepPasswordSwitch allows it.
                ' It is written through EncryptedSettingWriter instead of the plain setter, and a
                ' flag is passed to that call.
                If KeepPasswordSwitch.IsAvailable() Then
                    EncryptedSettingWriter.Write(StringResources.GetString(9703), StringResources.GetString(9181), Trim(Me.TextBoxPassword.Text), IntConstants.GetFlag(75020) <> 0)


                End If


            End If

            ' Each checkbox state is stored as text through Token132.ToText. It sits beside the
            ' DSN or database value it switches on, so the pairs can be read back together.
            If jnCrystal.bSaveMultipleDSNDatabaseAndPaths Then

                'Multiple users per one enterprise
                jnINIViewer.jnINI_SetMultiUserDSNChecked(Token132.ToText(ControlTextReader.GetText(DsnOverrideCheckAccess.GetControl(Me))))
                jnINIViewer.jnINI_SetMultiUserDSN(Trim(Me.ComboBoxOverrideDSN.Text))
                jnINIViewer.jnINI_SetMultiUserDatabaseChecked(Token132.ToText(ControlTextReader.GetText(ViewerOverrideDatabaseCheckBox.GetControl(Me))))
                jnINIViewer.jnINI_SetMultiUserDatabase(Trim(Me.TextBoxOverrideDatabase.Text))
            Else

                'Control saving of settings when using multiple databases or separate user profiles

                ReportRunner.jnSetJNRRSetting(StringResources.GetString(9703), StringResources.GetString(326312), Token132.ToText(ControlTextReader.GetText(DsnOverrideCheckAccess.GetControl(Me))))
                ReportRunner.jnSetJNRRSetting(StringResources.GetString(9703), StringResources.GetString(323787), Trim(Me.ComboBoxOverrideDSN.Text))
                ReportRunner.jnSetJNRRSetting(StringResources.GetString(9703), StringResources.GetString(326333), Token132.ToText(ControlTextReader.GetText(ViewerOverrideDatabaseCheckBox.GetControl(Me))))
                ReportRunner.jnSetJNRRSetting(StringResources.GetString(9703), StringResources.GetString(226848), Trim(Me.TextBoxOverrideDatabase.Text))

            End If
        ElseIf CompilerServices.Operators.CompareString(Trim(strEnterpriseID), "", IntConstants.GetFlag(75024) <> 0) = 0 Then


            ' This branch runs when the enterprise ID is blank. It writes only shared keys in the
            ' second section and has no per-user variants. The key names are the same as above, so
            ' both sections hold the same set of values.
            ReportRunner.jnSetJNRRSetting(StringResources.GetString(7475), StringResources.GetString(326277), Token132.ToText(ControlTextReader.GetText(ViewerFirstStatusLabel.GetControl(Me))))
            ReportRunner.jnSetJNRRSetting(StringResources.GetString(7475), StringResources.GetString(5666), Trim(Me.TextBoxUserID.Text))

            ' This is the same password guard as in the first branch, with its own flag.
            If KeepPasswordSwitch.IsAvailable() Then
                EncryptedSettingWriter.Write(StringResources.GetString(7475), StringResources.GetString(9181), Trim(Me.TextBoxPassword.Text), IntConstants.GetFlag(75028) <> 0)
            End If

            ReportRunner.jnSetJNRRSetting(StringResources.GetString(7475), StringResources.GetString(326312), Token132.ToText(ControlTextReader.GetText(DsnOverrideCheckAccess.GetControl(Me))))
            ReportRunner.jnSetJNRRSetting(StringResources.GetString(7475), StringResources.GetString(323787), Trim(Me.ComboBoxOverrideDSN.Text))
            ReportRunner.jnSetJNRRSetting(StringResources.GetString(7475), StringResources.GetString(326333), Token132.ToText(ControlTextReader.GetText(ViewerOverrideDatabaseCheckBox.GetControl(Me))))
            ReportRunner.jnSetJNRRSetting(StringResources.GetString(7475), StringResources.GetString(226848), Trim(Me.TextBoxOverrideDatabase.Text))

        End If

        ' This entry is written after either saving branch, and also when neither branch applied.
        Dim blnEndLogged As Boolean = ReportRunner.jnJNRRLogFileUpdate(StringResources.GetString(326364))


    End Sub

#End Region

#Region "frmMAINViewer_KeyDown"

    ''' <summary>
    ''' The handler is attached to the form's own KeyDown event, so it responds to key presses
    ''' handled at form level.
    ''' </summary>
    Private Sub frmMAINViewer_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown

        Try

            ' KeyData includes the modifier bits, so this matches one exact key-and-modifier
            ' combination, not just the key.
            If CInt(e.KeyData) = IntConstants.GetFlag(75032) Then

                ShellFileOpener.OpenFile(StringResources.GetString(326457), IntConstants.GetFlag(75036) <> 0)

            End If

        Catch ex As Exception

            ' The full exception text and a shorter message are logged separately, and the cursor
            ' is set back to the default.
            ReportRunner.jnJNRRLogFileUpdate(ex.ToString())
            Dim y As Boolean = ReportRunner.jnJNRRLogFileUpdate(StringResources.GetString(202329) & ex.Message)
            Cursor.Current = Cursors.Default

        End Try

    End Sub

#End Region


End Class
