' Sends the viewed report by email when the send button is clicked. Required fields are checked
' first, the request is logged, and a wait form is shown. The shared jnMail settings are then
' cleared and filled, and the mail goes out through jnMail.Chilkat_SMTP. On success the settings
' are saved and a sent label flashes briefly; on any other outcome the wait form is closed.
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.ReportSource

Partial Public Class frmCrystalViewerSendAMail

    Private Sub JnButtonSend_SendMail_Click(sender As Object, e As EventArgs)
        Dim strBody1 As String = ""

        ' Checks run in the order To, From, From name, Subject, so only the first empty field is
        ' reported and focused.
        If Trim(TextBoxX_SendMailTo.Text) = "" Then
            jnMessageBox.Info("Please enter an email address in 'To'")
            Me.TextBoxX_SendMailTo.Focus()
            Exit Sub
        End If
        If Trim(TextBoxX_SendMailFrom.Text) = "" Then
            jnMessageBox.Info("Please enter an email address in 'From'")
            Me.TextBoxX_SendMailFrom.Focus()
            Exit Sub
        End If
        If Trim(TextBoxX_SendMailFromName.Text) = "" Then
            jnMessageBox.Info("")
            Me.TextBoxX_SendMailFromName.Focus()
            Exit Sub
        End If
        If Trim(TextBoxX_SendMailSubject.Text) = "" Then
            jnMessageBox.Info("Please enter an email subject")
            Me.TextBoxX_SendMailSubject.Focus()
            Exit Sub
        End If

        jnLogging.WriteLog("")
        jnLogging.WriteLog("" & Trim(TextBoxX_SendMailSubject.Text))
        jnLogging.WriteLog("" & Trim(TextBoxX_SendMailTo.Text))
        jnLogging.WriteLog("" & Trim(TextBoxX_SendMailFrom.Text))
        jnLogging.WriteLogValue("", ComboBoxEx_SendMailType.SelectedItem.ToString(), False)

        My.Forms.frmPleaseWait.LabelX_Message.Text = ""
        My.Forms.frmPleaseWait.Show()
        ' DoEvents lets the wait form paint before the blocking work below starts.
        My.Application.DoEvents()

        If ValidateSendMail() Then
            My.Forms.frmPleaseWait.LabelX_Message.Text = ""
            My.Application.DoEvents()
            ' Clearing comes first because the lists below are added to, not replaced, so entries
            ' from an earlier send would otherwise remain.
            jnMail.jnClearMailSettings()

            jnMail.strChilkatForm = jnSettings.ReportRunner
            jnMail.strMailFromName = Trim(TextBoxX_SendMailFromName.Text)
            jnMail.strMailFromAddress = Trim(TextBoxX_SendMailFrom.Text)
            ' The Default type uses preset server settings; any other type reads the server, ID
            ' and password through jnUtility.GetPassword.
            If ComboBoxEx_SendMailType.SelectedIndex = enumSendMailType.Default Then
                jnMail.SetMireNiaReportRunnerSMTPServerSettings()
            Else
                jnMail.strMailServer = jnUtility.GetPassword("MailServer")
                jnMail.strMailID = jnUtility.GetPassword("MailID")
                jnMail.strMailPassword = jnUtility.GetPassword("MailPassword")
            End If

            ' The work file named by strAttachmentWorkFileName is the only attachment added.
            Dim i2 As Integer = jnMail.strMailArrayListFileAttachments.Add(strAttachmentWorkFileName)
            ' When the second To box is filled, both boxes go into one list entry rather than two.
            If Trim(TextBoxX_SendMailTo2.Text) = "" Then
                i2 = jnMail.strMailArrayListTo.Add(Me.TextBoxX_SendMailTo.Text)
            Else
                jnMail.strMailArrayListTo.Add(Me.TextBoxX_SendMailTo.Text & "" & Me.TextBoxX_SendMailTo2.Text)
            End If
            ' CC and BCC entries are added even when their boxes are empty.
            i2 = jnMail.strMailArrayListCC.Add(Me.TextBoxX_SendMailCC.Text)
            i2 = jnMail.strMailArrayListBCC.Add(Me.TextBoxX_SendMailBCC.Text)
            jnMail.strMailSubject = Me.TextBoxX_SendMailSubject.Text
            strBody1 = Trim(Me.TextBoxX_SendMailBody.Text) & ""
            ' The signature is appended only for the MireNia type.
            If ComboBoxEx_SendMailType.SelectedIndex = enumSendMailType.MireNia Then
                strBody1 &= pstrMireNiaMailSignature
            End If

            ' The success branch ends with Exit Sub, so the lines after it run only when
            ' Chilkat_SMTP returns False.
            If jnMail.Chilkat_SMTP(My.Settings.ReportRunner, strBody1, "", "", False, False, "", "", False) Then
                Dim bolSaved As Boolean = SaveSendMailSettings()
                jnMedia.PlaySound(jnMedia.Sound_Batch_Complete)
                My.Forms.frmPleaseWait.Hide()
                LabelX_SendMailSent.Visible = True
                My.Application.DoEvents()
                ' The sent label stays visible for about one second of waiting, then is hidden.
                jnUtility.Wait(1)
                My.Application.DoEvents()
                My.Forms.frmPleaseWait.Close()
                LabelX_SendMailSent.Visible = False
                My.Application.DoEvents()
                Exit Sub
            End If
            My.Forms.frmPleaseWait.Hide()
            My.Forms.frmPleaseWait.Close()
            jnMessageBox.Info("")
        Else
            ' When ValidateSendMail returns False, this method only closes the wait form and shows
            ' no message of its own.
            My.Forms.frmPleaseWait.Hide()
            My.Forms.frmPleaseWait.Close()
        End If
    End Sub


End Class
