Partial Public Class frmMireNiaAdminGMDashboard
    Inherits DevComponents.DotNetBar.Office2007Form


    ''' <summary>
    ''' TopMost is reapplied on every tick, so a change to the setting takes effect at the next
    ''' refresh. The SMS check also runs on every tick, whether or not the dashboard refreshes.
    ''' </summary>
    Private Sub Timer1_Tick(ByVal sender As Object, ByVal e As System.EventArgs)

        ' Make the GM Monitoring/Dashboard a top most window if the user asked for it

        Me.TopMost = gGMDashboardStickOnTop

        ' 03/28/2021
        ' Do not refresh the GlobalMonitoring Page if it is closed
        ' Timer1_Tick seems to run even when the GM monitoring page is not open
        If Not Me.IsDisposed Then

            ' We need to check to see if the GlobalMonitoring Form is opened or not, if opened do not do the Cycle Server Counts logic below
            RefreshDashboard(IsGlobalMonitoringOpened)

        End If

        ' Check to see if an SMS alert has occured and has the text alert been sent - not the email

        CheckForSMSRedAlert()

    End Sub

    Private Sub SliderRefreshInterval_ValueChanged(sender As Object, e As System.EventArgs)

        Dim iMinutes As Integer = SliderRefreshInterval.Value

        LabelXRefreshMinutes.Text = ModTimeToStringExtended(iMinutes) & " refresh interval"

        ' The slider value is in minutes and Interval is in milliseconds, so 5 gives 300000. A
        ' slider minimum of 0 would set Interval to 0, which the Windows Forms timer rejects, so
        ' the minimum must be at least 1.
        Timer1.Interval = (SliderRefreshInterval.Value * 60000)

    End Sub

    Private Sub ShowSuperBatchTriggerTree(ByVal strStartingBatchFile As String)

        ' The starting batch must be set before the dialog is shown.
        frmSelectSuperBatchFromTree.strStartingBatchXML = strStartingBatchFile

        Try
            SetFormOpacity(Me, jnFunctions.intOpacity)
            Dim ReturnResult As DialogResult = frmSelectSuperBatchFromTree.ShowDialog(Me)
            ' If ShowDialog throws, this Dispose is skipped.
            frmSelectSuperBatchFromTree.Dispose()
        Catch ex As Exception       ' 12082017
            MessageBox.Show("Error - 5622 - " & ex.Message)
        End Try
        ' This sits outside the Try, so full opacity is restored even when the dialog throws.
        SetFormOpacity(Me, 100)

    End Sub

    Private Sub ButtonClear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Clear the phone numbers - TESTING ONLY


        TextBoxXVerifyPhoneOrEmail.Text = ""

    End Sub

    Private Sub ButtonTest_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

        ' View the phone numbers - TESTING ONLY 

        Dim strPhone As String = TextBoxXVerifyPhoneOrEmail.Text

        Dim strConvertedPhoneNumber = New String(strPhone.Where(Function(c) Char.IsDigit(c)).ToArray())

        ' The test button accepts 10 or more digits, but the alert path needs exactly 10.
        If strConvertedPhoneNumber.Length < 10 Then

            MessageBox.Show("You must enter at least 10 digits for a phone number.")
            Return

        End If


        PopUpWindow(strConvertedPhoneNumber, "Test String", True)

    End Sub

    Private Sub CheckForSMSRedAlert()

        If bSendAnAlert Then

            ' Create a valid string from the phone number

            Dim strPhoneNumber As String = TextBoxXVerifyPhoneOrEmail.Text

            Dim strNumeric = New String(strPhoneNumber.Where(Function(c) Char.IsDigit(c)).ToArray())

            ' Non-digits are dropped first, so a formatted number such as "(xxx) xxx-xxxx" passes.
            ' Eleven digits with a leading country code fail here, even though the test button
            ' accepts them.
            If Len(strNumeric) = 10 Then  ' See if this is a valid 10 digit phone number

                ' Send the SMS alert

                PopUpWindow(strNumeric, "Automated SMS Alert", True)

                ' The flag is cleared only after an alert goes out, so an entry without exactly 10
                ' digits leaves it set and this check logs the invalid number again on every tick.
                bSendAnAlert = False

                Exit Sub

            End If

            LogMessage("CheckForSMSRedAlert - invalid phone number")

        End If

    End Sub

    Private Sub SMSSendAdministratorAppOnly(ByVal strPhoneNumber As String, ByVal strMessage As String, ByVal bIsTest As Boolean)

        frmSmallSplashScreen.LabelXMessage.Text = "Sending an SMS message."
        frmSmallSplashScreen.Show()
        ' Lets the splash screen paint before the SMS send blocks the UI thread.
        My.Application.DoEvents()

        LogMessage("SMSSendAdministratorAppOnly - Package the Windows form into the TWILIO DLL")

        ' Package this up as a class and send it across the wires

        Dim objTwilio As jnClassTwilio = jnClassTwilio.Instance

        objTwilio._SMSToPhone = strPhoneNumber
        objTwilio._SMSMessage = strMessage

        Dim bMessageResult As Boolean = LogMessage("Calling the TWILIO SMS API web service - " & objTwilio._SMSToPhone)

        ' Check to see how long the message is - we need to truncate this before we send it
        If Len(Trim(objTwilio._SMSMessage)) > 160 Then

            Dim bMessageTruncatedResult As Boolean = LogMessage("Calling the TWILIO SMS API web service - Message - " & Trim(objTwilio._SMSMessage))

            LogMessage("Calling the TWILIO SMS API web service - Truncating the message")

            ' Only messages over 160 characters after trimming are cut, and they are cut to 159. A
            ' 200-character message is sent as its first 159 characters; a 160-character one is
            ' sent as is, untrimmed.
            objTwilio._SMSMessage = Microsoft.VisualBasic.Left(Trim(objTwilio._SMSMessage), 159)

            Dim bMessageTruncatedResult2 As Boolean = LogMessage("Calling the TWILIO SMS API web service - Truncated to - " & objTwilio._SMSMessage)

        Else

            Dim bMessageNoTruncated As Boolean = LogMessage("Calling the TWILIO SMS API web service - Message - " & objTwilio._SMSMessage)

        End If

        If Not objTwilio.SendSMSMessage() Then

            If bIsTest Then

                Dim bTestResult As Boolean = LogMessage("SendSMSMessage - SMS Test Failure - " & objTwilio.LastErrorMessage)

                MessageBox.Show("SendSMSMessage - SMS Test Failure - " & objTwilio.LastErrorMessage)

            Else

                MessageBox.Show("SendSMSMessage - The SMS message could not be sent.")

                LogMessage("SendSMSMessage - The SMS message could not be sent.")

            End If

        Else

            LogMessage("SMS Sent with no error: " & objTwilio.LastErrorMessage)

        End If

        ' Release the memory

        objTwilio = Nothing

        Dim bLogResult As Boolean = LogMessage("SMSSendAdministratorAppOnly - Calling the TWILIO SMS API web service - ")

        frmSmallSplashScreen.Hide()
        frmSmallSplashScreen.Dispose()
        My.Application.DoEvents()

    End Sub

    ' Dataview rows
    Private Sub DataGridViewXBatchList_KeyUp(sender As Object, e As KeyEventArgs)

        Try

            ' Only the Enter key is handled here; other keys such as CTRL-A are left to the row listview
            If Not e.KeyCode = Keys.Enter Then Return

            Dim dgv As DataGridView = DirectCast(sender, DataGridView)
            Dim r As DataGridViewRow = dgv.CurrentRow

            Dim batchFileName As String = Microsoft.VisualBasic.Left(dgv.Rows(DataGridViewXBatchList.CurrentCell.RowIndex).Cells.Item(1).Value, DataGridViewXBatchList.Rows(DataGridViewXBatchList.CurrentCell.RowIndex).Cells("BatchFile").Value.ToString.Length - 4)

            If (e.KeyCode = 13) Then   ' The enter key was pressed (KeyCode = 13 for carriage return on Enter key)

                ShowSuperBatchTriggerTree(batchFileName)

            End If

        Catch ex As Exception

            LogThisStackTrace(ex.StackTrace)

        End Try

    End Sub

    ' First, a copy of common code for DataGridViews Reports Datagrid
    Private Sub DataGridViewXReportList_KeyUp(sender As Object, e As KeyEventArgs)

        Try

            If Not e.KeyCode = Keys.Enter Then Return

            Dim dgv As DataGridView = DirectCast(sender, DataGridView)
            Dim r As DataGridViewRow = dgv.CurrentRow

            Dim reportFileName As String = dgv.Rows.Item(dgv.CurrentRow.Index).Cells("File").Value.ToString


            If (e.KeyCode = 13) Then   ' The enter key was pressed (KeyCode = 13 for carriage return on Enter key)

                ShowSuperBatchTriggerTree(reportFileName)

            End If

        Catch ex As Exception

            LogThisStackTrace(ex.StackTrace)

        End Try

    End Sub

    Private Sub DeleteSessionIDFromStats(ByVal strSessionIDIn As String)

        Dim bLogResult As Boolean = LogMessage("DeleteSessionIDFromStats - Deleting Session ID from JNETMASTER WorkerJobStatistics - " & strSessionIDIn)

        Dim objStatsToSQL As jnClassReportRunnerStatisticsToSQL
        objStatsToSQL = jnClassReportRunnerStatisticsToSQL.Instance

        objStatsToSQL._ConnectionString = My.Application.gGlobalMonitoringConnectionString
        objStatsToSQL._DatabaseOwner = My.Application.gGlobalMonitoringSchema

        Dim r As Boolean = objStatsToSQL.Connect()

        ' The delete runs only when the connection is open and the last return code is 0.
        If objStatsToSQL._IsConnected And objStatsToSQL._LastReturnCode = 0 Then

            Dim bResult As Boolean = objStatsToSQL.DeleteWorkerJobStatistics(strSessionIDIn)

            ' Success is judged from _LastReturnCode, not from the Boolean the delete returns.
            If objStatsToSQL._LastReturnCode = 0 Then

                Dim bSuccessLog As Boolean = LogMessage("JNETMASTER WorkerJobStatistics delete successful for Session ID - " & strSessionIDIn & ".")

            Else

                LogMessage("JNETMASTER WorkerJobStatistics delete FAILED for Session ID - " & strSessionIDIn & " - " & objStatsToSQL._LastErrorMessage)

            End If

            ' Disconnect is called only on the connected branch.
            Dim bResult2 As Boolean = objStatsToSQL.Disconnect()

        Else

            Dim bFailedLog As Boolean = LogMessage("JNETMASTER WorkerJobStatistics delete FAILED for Session ID - " & strSessionIDIn & " - " & objStatsToSQL._LastErrorMessage)

        End If

        ' Release the memory

        objStatsToSQL = Nothing


    End Sub


End Class
