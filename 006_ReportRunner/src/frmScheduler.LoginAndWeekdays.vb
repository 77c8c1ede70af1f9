' Keeps the scheduler form's service-account, stop-date and weekday controls consistent with one
' another. One routine takes a selection index and sets the account and password boxes, filling
' blank values from stored scheduler credentials or a looked-up local account. The check-change
' handlers enable or clear the stop date and time. Any checked weekday wipes the specific-days
' text, so both ways of picking days are not filled at once.
Imports MelnoMex.Strings
Imports MelnoMex.Files
Imports MelnoMex.ReportDesigns
Imports MelnoMex.Users
Imports MelnoMex.Logging

Partial Public Class frmScheduler
    Inherits DevComponents.DotNetBar.Office2007Form


    ''' <summary>
    ''' Every branch ticks the same radio button. Only 0, 1 and 2 are handled, and any other value
    ''' leaves the controls untouched.
    ''' </summary>
    Private Sub jnSetRadioButtonsPasswordGroupAndServiceAccount(ByVal intSelection As Integer)
        Select Case intSelection
            Case 0 '<< Local Service Account
                Me.jnr_ServiceAccount_User.Checked = True
                Me.TextServiceFile.Enabled = False

                ' User-entered text is kept; only a blank box or the no-user marker (matched in
                ' any case) is replaced, so switching back from the no-password mode refills the
                ' account name.
                If Trim(Me.TextServiceFile.Text) = "" Or UCase(Trim(Me.TextServiceFile.Text)) = "NO USER REQUIRED" Then
                    ' The account name falls back in order: the stored scheduler ID, then this
                    ' machine's local service account, then User.ClassicAdmin if the lookup throws
                    ' or returns blank.
                    If Trim(g.gSaveSchedulerID) <> "" Then
                        Me.TextServiceFile.Text = g.gSaveSchedulerID
                    Else
                        Try
                            Me.TextServiceFile.Text = User.LocalServiceAccount(melnomexg.sxCurrentMachineName)
                        Catch ex As Exception
                            Me.TextServiceFile.Text = ""
                        End Try
                        If Trim(Me.TextServiceFile.Text) = "" Then
                            Me.TextServiceFile.Text = User.ClassicAdmin
                        End If
                    End If
                End If

                ' A typed password is kept, and the stored one fills only an empty box. The box is
                ' locked either way.
                If Trim(Me.TextServicePassword.Text) = "" And Trim(g.gSaveSchedulerPW) <> "" Then
                    Me.TextServicePassword.Text = g.gSaveSchedulerPW
                End If
                Me.TextServicePassword.Enabled = False

            Case 2 ' <<< Set service to NO PASSWORD REQUIRED
                Me.jnr_ServiceAccount_User.Checked = True
                Me.TextServiceFile.Enabled = False

                If Not UCase(Trim(Me.TextServiceFile.Text)).Equals("No User Required") Then
                    Me.TextServiceFile.Text = "No User Required"
                End If

                ' The password is cleared so no earlier value stays behind the no-user marker.
                Me.TextServicePassword.Text = ""
                Me.TextServicePassword.Enabled = False

            Case 1 ' <<<<< Service set with password
                Me.jnr_ServiceAccount_User.Checked = True
                Me.TextServiceFile.Enabled = True

                ' Both boxes are unlocked and the password is blanked, so the user must type it
                ' again.
                Me.TextServicePassword.Text = ""
                Me.TextServicePassword.Enabled = True

        End Select
    End Sub


    Private Sub CheckBoxStopDate_CheckValueChanged(sender As Object, e As EventArgs)
        If Me.CheckBoxStopDate.CheckState = CheckState.Checked Then
            Me.StopByDateTextBox.Enabled = True
            Me.StopTimeTextBox.Enabled = True

            ' Checking the box proposes tomorrow at midnight: the stop date becomes the next day,
            ' and the time control holds today's date with a zero time. Unchecking sets both to
            ' Nothing.
            Me.StopByDateTextBox.ValueObject = Date.Now.Date.AddDays(1)
            Me.StopTimeTextBox.ValueObject = Date.Now.Date
        Else
            Me.StopByDateTextBox.Enabled = False
            Me.StopTimeTextBox.Enabled = False

            Me.StopByDateTextBox.ValueObject = Nothing
            Me.StopTimeTextBox.ValueObject = Nothing
        End If
    End Sub

    Private Sub CheckBoxMonday_CheckValueChanged(sender As Object, e As EventArgs)
        ' Checking a weekday clears the specific-days text, while unchecking leaves it alone. The
        ' other six weekday handlers follow the same rule.
        If Me.CheckBoxMonday.CheckState = CheckState.Checked Then Me.TextDaysSpecific.Text = ""
    End Sub

    Private Sub CheckBoxTuesday_CheckValueChanged(sender As Object, e As EventArgs)
        If Me.CheckBoxTuesday.CheckState = CheckState.Checked Then Me.TextDaysSpecific.Text = ""
    End Sub

    Private Sub CheckBoxWednesday_CheckValueChanged(sender As Object, e As EventArgs)
        If Me.CheckBoxWednesday.CheckState = CheckState.Checked Then Me.TextDaysSpecific.Text = ""
    End Sub

    Private Sub CheckBoxThursday_CheckValueChanged(sender As Object, e As EventArgs)
        If Me.CheckBoxThursday.CheckState = CheckState.Checked Then Me.TextDaysSpecific.Text = ""
    End Sub

    Private Sub CheckBoxFriday_CheckValueChanged(sender As Object, e As EventArgs)
        If Me.CheckBoxFriday.CheckState = CheckState.Checked Then Me.TextDaysSpecific.Text = ""
    End Sub

    Private Sub CheckBoxSaturday_CheckValueChanged(sender As Object, e As EventArgs)
        If Me.CheckBoxSaturday.CheckState = CheckState.Checked Then Me.TextDaysSpecific.Text = ""
    End Sub

    Private Sub CheckBoxSunday_CheckValueChanged(sender As Object, e As EventArgs)
        If Me.CheckBoxSunday.CheckState = CheckState.Checked Then Me.TextDaysSpecific.Text = ""
    End Sub

End Class
