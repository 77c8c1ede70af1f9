' Three button handlers each get a client folder, connect to the application database and run a
' jnClassReportRunnerDocumentor over that folder to build report template documentation. The
' folder comes from text typed into the settings message box, from a folder picker, or from the
' refresh button's tooltip. Each handler clears parameters, shows the busy state and starts the
' sound, then connects, builds, reports a non-zero return code, disconnects and destroys the
' documentor. When the completion-speech setting equals Sound_Batch_Next_Yes, a second pass
' disables every button except refresh and runs CONTROL_REFRESH.
Partial Public Class frmMAINDocumentor
    Inherits DevComponents.DotNetBar.Office2007RibbonForm


    Private Sub ButtonItemAddReports_Click(sender As Object, e As EventArgs)

        ' The folder is read back from this text box after the dialog closes, so it is blanked
        ' first. If nothing is typed, the result stays empty and no documentation is built.
        frmMESSAGEBOX_SETTINGS.TextBoxMessage.Text = ""

        frmMESSAGEBOX_SETTINGS.CheckBoxDontshowthisdialogagain.Checked = True

        ' The branch below is decided by the text read back into CLIENT_FOLDER, not by RESPONSE.
        Dim RESPONSE As DialogResult = frmMESSAGEBOX_SETTINGS.ShowDialog(Me, New frmMESSAGEBOX_SETTINGS("Document the selected report templates?  Create a high-level summary and\or a detailed list of design patterns?", THIS_PROGRAM_TITLE_VB & " - Document Template Reports", frmMESSAGEBOX_SETTINGS.ENUM_BUTTONS.Yes_No_Cancel, frmMESSAGEBOX_SETTINGS.ENUM_ICONS.Reports_Database_Document_large, True))

        Dim CLIENT_FOLDER As String = frmMESSAGEBOX_SETTINGS.TextBoxMessage.Text

        ' This handler clears parameters even when the folder is empty. The folder-picker handler
        ' clears them only for a non-empty folder.
        Call DATA_CLEAR_PARAMETERS()

        If CLIENT_FOLDER = "" Then
            'DO NOTHING... DOCUMENTATION HAS LIKELY ALREADY BEEN DONE... NOT SURE IF WE SHOULD CLEAR THE PANEL, IT COULD BE VIEWED IN A BROWSER...
        Else

            Call FORM_BUSY_SHOW(Me)

            Call SOUND_PLAY_START()

            Dim MY_CLASS As New jnClassReportRunnerDocumentor

            With MY_CLASS

                ' The connection is opened through jnDatabase with the global database type and
                ' connection string. The disconnect below goes through the documentor's
                ' ReportBuilderConnection instead.
                If jnDatabase.DATABASE_CONNECT(GBL_DATABASE_TYPE, ApplicationConnectionString) = True Then

                    Try

                        Call .BuildDocumentation(CLIENT_FOLDER)

                    Catch ex As Exception

                        ' A build exception raises no dialog here. It is appended to
                        ' ReportExceptionList under code 6198 with two line breaks between
                        ' entries, and the return-code check and disconnect still run.
                        .ReportExceptionList &= .CreateExceptionString(6198, ex, "Recipe", CLIENT_FOLDER) & vbNewLine & vbNewLine

                    End Try

                    ' This runs whether or not an exception was caught. Any non-zero
                    ' _LastReturnCode shows the documentor's LastErrorMessage.
                    If ._LastReturnCode <> 0 Then

                        Call MESSAGE_BOX_SHOW("red", "A", "Error Downloading Report Documentation.", .LastErrorMessage, "", "", ENUM_BUTTONS.OK, ENUM_ICONS.Error)

                    End If

                    ' The disconnect is reached only when the connect succeeded, and it runs after
                    ' every build, failed or not.
                    If Database_DRIVER_DISCONNECT(.ReportBuilderConnection) = False Then

                        Call MESSAGE_BOX_SHOW("red", "A", "Error Disconnecting From Database.", .LastErrorMessage, "", "", ENUM_BUTTONS.OK, ENUM_ICONS.Error)

                    End If

                Else

                    Call MESSAGE_BOX_SHOW("red", "A", "Error Connecting to Database.", jnDatabase.LastErrorMessage, "", "", ENUM_BUTTONS.OK, ENUM_ICONS.Error)

                End If

            End With

            ' The documentor is destroyed on every path inside this branch, including a failed
            ' connect.
            Call CLASS_DESTROY(MY_CLASS)

            MY_CLASS = Nothing

            Call FORM_BUSY_HIDE(Me) 'Did not work to put this in the class event so often...

            Call SOUND_PLAY_STOP()

            ' The second pass shows the busy state again and disables every button except refresh,
            ' so a new folder cannot be added during CONTROL_REFRESH. It then re-enables all
            ' buttons.
            If SOUND_COMPLETE_MESSAGE_SPEAK = jnMedia.Sound_Batch_Next_Yes Then

                Call COLOR_FORM_TEMPLATE_BUTTON_CLICKED(Me)

                Call FORM_BUSY_SHOW(Me)

                Call COLOR_FORM_ALL_BUTTONS_DISABLE(Me, Me.DotNetBarManager, True)

                Call COLOR_CONTROL_BUTTON_ENABLE(ButtonItemRefreshDirectory) 'WE CANNOT ADD ANOTHER REPORT... BECAUSE USER CAN CLICK MORE THAN ONCE... BUT WE DO LEAVE THE REFRESH DIRECTORY AS A POSSIBILITY...

                Call SOUND_PLAY_START()

                Call CONTROL_REFRESH(Me)

                Call COLOR_FORM_ALL_BUTTONS_ENABLE(Me, Me.DotNetBarManager, True)

                Call SOUND_PLAY_STOP()

                Call FORM_BUSY_HIDE(Me)

            End If

        End If

    End Sub


    Private Sub ButtonItemAddDirectory_Click(sender As Object, e As EventArgs)

        Call COLOR_FORM_TEMPLATE_BUTTON_CLICKED(Me)

        ' The picker opens in the current user's My Documents folder.
        Dim DOCUMENT_PATH As String = THIS_COMPUTER_GET_SPECIAL_FOLDER_LOCATION(Me, Environment.SpecialFolder.MyDocuments)

        Dim RESPONSE As DialogResult = DialogFileFolderSelect(Me, "", DOCUMENT_PATH, False, True, "Document the selected report templates?  Create a high-level summary and\or a detailed list of design patterns?", jnMedia.SOUND_Question, My.Resources.icon_Shocked_Person, "", Nothing, THIS_PROGRAM_TITLE_VB & " - Select Client Folder")

        ' Any result other than Cancel goes ahead. The chosen folder is then read through
        ' DialogFileFolderCurrentName, not from the dialog result.
        If RESPONSE <> Windows.Forms.DialogResult.Cancel Then

            Dim CLIENT_FOLDER As String = DialogFileFolderCurrentName(Me)

            Call SOUND_PLAY_START()

            ' The sound has already started, so the empty-folder branch must stop it itself.
            If CLIENT_FOLDER = "" Then
                'DO NOTHING... DOCUMENTATION HAS LIKELY ALREADY BEEN DONE... NOT SURE IF WE SHOULD CLEAR THE PANEL, IT COULD BE VIEWED IN A BROWSER...
                Call SOUND_PLAY_STOP()
            Else

                ' Unlike the typed-folder handler, parameters are cleared only once a non-empty
                ' folder is known.
                Call DATA_CLEAR_PARAMETERS()

                Call FORM_BUSY_SHOW(Me)

                Dim MY_CLASS As New jnClassReportRunnerDocumentor

                With MY_CLASS

                    If jnDatabase.DATABASE_CONNECT(GBL_DATABASE_TYPE, ApplicationConnectionString) = True Then

                        ' Unlike the typed-folder handler, this passes DoService. A build error
                        ' is shown and the disconnect below still runs.
                        Try

                            Call .BuildDocumentation(CLIENT_FOLDER, DoService)

                        Catch ex As Exception

                            Call MESSAGE_BOX_PUT(Me, ex)

                        End Try

                        If ._LastReturnCode <> 0 Then

                            Call MESSAGE_BOX_SHOW("red", "A", "Error Downloading Report Documentation.", .LastErrorMessage, "", "", ENUM_BUTTONS.OK, ENUM_ICONS.Error)

                        End If

                        If Database_DRIVER_DISCONNECT(.ReportBuilderConnection) = False Then

                            Call MESSAGE_BOX_SHOW("red", "A", "Error Disconnecting From Database.", .LastErrorMessage, "", "", ENUM_BUTTONS.OK, ENUM_ICONS.Error)

                        End If

                    Else

                        Call MESSAGE_BOX_SHOW("red", "A", "Error Connecting to Database.", jnDatabase.LastErrorMessage, "", "", ENUM_BUTTONS.OK, ENUM_ICONS.Error)

                    End If

                End With

                Call CLASS_DESTROY(MY_CLASS)

                MY_CLASS = Nothing

                ' The busy state and sound are ended before the optional refresh pass, which shows
                ' and starts them again.
                Call FORM_BUSY_HIDE(Me)

                Call SOUND_PLAY_STOP()

                If SOUND_COMPLETE_MESSAGE_SPEAK = jnMedia.Sound_Batch_Next_Yes Then

                    Call COLOR_FORM_TEMPLATE_BUTTON_CLICKED(Me)

                    Call FORM_BUSY_SHOW(Me)

                    Call COLOR_FORM_ALL_BUTTONS_DISABLE(Me, Me.DotNetBarManager, True)

                    Call COLOR_CONTROL_BUTTON_ENABLE(ButtonItemRefreshDirectory) 'WE CANNOT ADD ANOTHER REPORT... BECAUSE USER CAN CLICK MORE THAN ONCE... BUT WE DO LEAVE THE REFRESH DIRECTORY AS A POSSIBILITY...

                    Call SOUND_PLAY_START()

                    Call CONTROL_REFRESH(Me)

                    Call COLOR_FORM_ALL_BUTTONS_ENABLE(Me, Me.DotNetBarManager, True)

                    Call SOUND_PLAY_STOP()

                    Call FORM_BUSY_HIDE(Me)

                End If

            End If

        End If

    End Sub

    Private Sub ButtonItemRefreshDirectory_Click(sender As Object, e As EventArgs)

        Try

            ' IsIn and DGVR are read here but not used later in this handler.
            Dim IsIn As Boolean = COLOR_FORM_TEMPLATE_BUTTON_IN(Me)

            Dim DGVR As DataGridViewRow = COLOR_FORM_TEMPLATE_BUTTON_DGVR(Me)

            ' The folder to document again is whatever text the refresh button's tooltip holds. It
            ' is not checked for empty before the build.
            Dim Client_Folder As String = ButtonItemRefreshDirectory.Tooltip

            ' Only Yes proceeds. No and Cancel both leave the form untouched.
            If MESSAGE_BOX_SHOW2("gold", "A", "Document the selected report templates?  Create a high-level summary and\or a detailed list of design patterns?", Client_Folder, "", "", "", ENUM_BUTTONS.Yes_No_Cancel, ENUM_ICONS.Reports_Database_Document_Any, 110980) = DialogResult.Yes Then

                Call COLOR_FORM_TEMPLATE_BUTTON_CLICKED(Me)

                Call FORM_BUSY_SHOW(Me)

                ' Unlike the other two handlers, this one disables every button for the whole
                ' build and re-enables them before the optional refresh pass.
                Call COLOR_FORM_ALL_BUTTONS_DISABLE(Me, Me.DotNetBarManager, True)

                Call SOUND_PLAY_START()

                ' Parameters are cleared after the busy state and sound start, so the order
                ' differs from the typed-folder handler.
                Call DATA_CLEAR_PARAMETERS()

                Dim MY_CLASS As New jnClassReportRunnerDocumentor

                With MY_CLASS

                    If jnDatabase.DATABASE_CONNECT(GBL_DATABASE_TYPE, ApplicationConnectionString) = True Then

                        Try

                            ' A build exception is shown at once. The return-code check and
                            ' disconnect below still run.
                            Call .BuildDocumentation(Client_Folder, DoService)

                        Catch ex As Exception

                            Call MESSAGE_BOX_PUT(Me, ex)

                        End Try

                        If ._LastReturnCode <> 0 Then

                            Call MESSAGE_BOX_SHOW("red", "A", "Error Downloading Report Documentation.", .LastErrorMessage, "", "", ENUM_BUTTONS.OK, ENUM_ICONS.Error)

                        End If

                        If Database_DRIVER_DISCONNECT(.ReportBuilderConnection) = False Then

                            Call MESSAGE_BOX_SHOW("red", "A", "Error Disconnecting From Database.", .LastErrorMessage, "", "", ENUM_BUTTONS.OK, ENUM_ICONS.Error)

                        End If

                    Else

                        Call MESSAGE_BOX_SHOW("red", "A", "Error Connecting to Database.", jnDatabase.LastErrorMessage, "", "", ENUM_BUTTONS.OK, ENUM_ICONS.Error)

                    End If

                End With

                Call CLASS_DESTROY(MY_CLASS)

                MY_CLASS = Nothing

                Call FORM_BUSY_HIDE(Me) 'Did not work to put this in the class event so often...

                Call SOUND_PLAY_STOP()

                ' Buttons are re-enabled here so that they are usable even when the refresh pass
                ' below is skipped.
                Call COLOR_FORM_ALL_BUTTONS_ENABLE(Me, Me.DotNetBarManager, True)

                If SOUND_COMPLETE_MESSAGE_SPEAK = jnMedia.Sound_Batch_Next_Yes Then

                    Call COLOR_FORM_TEMPLATE_BUTTON_CLICKED(Me)

                    Call FORM_BUSY_SHOW(Me)

                    Call COLOR_FORM_ALL_BUTTONS_DISABLE(Me, Me.DotNetBarManager, True)

                    Call COLOR_CONTROL_BUTTON_ENABLE(ButtonItemRefreshDirectory) 'WE CANNOT ADD ANOTHER REPORT... BECAUSE USER CAN CLICK MORE THAN ONCE... BUT WE DO LEAVE THE REFRESH DIRECTORY AS A POSSIBILITY...

                    Call SOUND_PLAY_START()

                    Call CONTROL_REFRESH(Me)

                    Call COLOR_FORM_ALL_BUTTONS_ENABLE(Me, Me.DotNetBarManager, True)

                    Call SOUND_PLAY_STOP()

                    Call FORM_BUSY_HIDE(Me)

                End If

            End If

        Catch ex As Exception

            ' Any exception escaping the handler first re-enables all buttons, so the form is not
            ' left disabled after a failure partway through.
            Call COLOR_FORM_ALL_BUTTONS_ENABLE(Me, Me.DotNetBarManager, True)

            Call MESSAGE_BOX_PUT(Me, ex)

        End Try

    End Sub


End Class
