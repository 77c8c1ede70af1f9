' Handles part of the options form: letter-key jumping in two format combo boxes, two
' export-naming checkboxes that exclude each other and control the date/time format field, and a
' test-mail button. The test path asks for an address and stores it in the shared
' strTestMailAccount, so the next prompt starts with it. It then fills a kkClassMSALTokenEmail
' with sender, recipient, subject, body and footer, picked by the product short name. Finally it
' sends and reports success, or the error text, through the log and a message box.
Imports Microsoft.VisualBasic.FileIO.FileSystem
Imports System.Security.Cryptography
Imports DevComponents.AdvTree


Partial Public Class frmOptionsAndSettings
	Inherits DevComponents.DotNetBar.Office2007Form


#Region " Private And Instanced Variables "



#End Region

#Region " Private Procedures "


	''' <summary>
	''' A letter key selects the first item that starts with that letter, as found by FindString. If
	''' an item matches, the key is marked handled so the combo box does not process it again. If
	''' nothing matches, SelectedIndex becomes -1 and the key passes through.
	''' </summary>
	Private Sub ComboBoxDTFormat_KeyPress(sender As Object, e As KeyPressEventArgs)
		Dim strCharacter As String = String.Empty

		If Char.IsLetter(CStr(e.KeyChar), 0) Then
			strCharacter = CStr(e.KeyChar)
			Me.ComboBoxDTFormat.SelectedIndex = Me.ComboBoxDTFormat.FindString(strCharacter)

			If Me.ComboBoxDTFormat.SelectedIndex > -1 Then
				e.Handled = True
			End If
		End If
	End Sub

	''' <summary>
	''' Same letter-jump behaviour as the date/time format list, applied to the date-parsing list.
	''' </summary>
	Private Sub ComboBoxDateParsingFormat_KeyPress(sender As Object, e As KeyPressEventArgs)
		Dim strCharacter As String = String.Empty

		If Char.IsLetter(CStr(e.KeyChar), 0) Then
			strCharacter = CStr(e.KeyChar)
			Me.ComboBoxDateParsingFormat.SelectedIndex = Me.ComboBoxDateParsingFormat.FindString(strCharacter)

			If Me.ComboBoxDateParsingFormat.SelectedIndex > -1 Then
				e.Handled = True
			End If
		End If
	End Sub

	''' <summary>
	''' Checking this box clears the report-description box, so at most one naming option stays
	''' checked. The format field stays enabled while either box is checked and is disabled only
	''' when both are unchecked.
	''' </summary>
	Private Sub CheckBoxUseBatchFileName_CheckedChanged(sender As Object, e As EventArgs)
		If Me.checkboxUseBatchFilename.CheckState = CheckState.Checked Then
			Me.checkboxUseReportDescription.CheckState = CheckState.Unchecked
			Me.txtEditExportDateTimeFormat.Enabled = True
		ElseIf Me.checkboxUseReportDescription.CheckState = CheckState.Unchecked And Me.checkboxUseBatchFilename.CheckState = CheckState.Unchecked Then
			Me.txtEditExportDateTimeFormat.Enabled = False
		End If
	End Sub

	''' <summary>
	''' Mirror of the batch-filename handler, with the two checkboxes swapped.
	''' </summary>
	Private Sub CheckBoxUseReportDescription_CheckedChanged(sender As Object, e As EventArgs)
		If Me.checkboxUseReportDescription.CheckState = CheckState.Checked Then
			Me.checkboxUseBatchFilename.CheckState = CheckState.Unchecked
			Me.txtEditExportDateTimeFormat.Enabled = True
		ElseIf Me.checkboxUseReportDescription.CheckState = CheckState.Unchecked And Me.checkboxUseBatchFilename.CheckState = CheckState.Unchecked Then
			Me.txtEditExportDateTimeFormat.Enabled = False
		End If
	End Sub


	Private Sub ButtonTEST_Click(sender As Object, e As EventArgs)
		' The prompt is prefilled with the last address, so a repeat test only needs confirming.
		' The trimmed result is stored back, and a blank answer ends the handler without sending.
		strTestMailAccount = Trim$(InputBoxPrompt(My.Resources.au_Replacements(1), My.Resources.au_Replacements(0), Trim$(strTestMailAccount)))

		If Trim$(strTestMailAccount) <> "" Then
			' Mail is sent only when email is enabled on the form; otherwise the typed address is
			' shown with the incomplete-account message.
			If Me.checkboxEnableEmail.Checked Then
				Me.lblTestMailStatus.Text = My.Resources.au_Sending_test_mail
				Me.lblTestMailStatus.Visible = True
				' Integer division centres the label on the form, for example a height of 400 and
				' a label of 20 give a top of 190.
				Me.lblTestMailStatus.Top = (Me.Height - Me.lblTestMailStatus.Height) \ 2
				Me.lblTestMailStatus.Left = (Me.Width - Me.lblTestMailStatus.Width * 1) \ 2
				' Lets the status label paint before the send, which blocks the UI thread.
				My.Application.DoEvents()
				Log(My.Resources.au_Test_mail_started)

				' The Using block disposes the mail object on both exits, including the early
				' Return after success.
				Using mailTestMAPIclass As kkClassMSALTokenEmail = New kkClassMSALTokenEmail
					mailTestMAPIclass.gReport_Runner_TestMail = True
					mailTestMAPIclass.gSMTPMailFrom = Trim$(Me.ComboBoxSMTPemailaddressFrom.Text)
					mailTestMAPIclass.gSMTPMailTo = Trim$(Me.ComboBoxSMTPemailAddressTO.Text)

					If My.Application.gProductShortName = My.Resources.au_ReportRunner Then
						mailTestMAPIclass.gSMTPMailSubject = My.Resources.au_gReport_Runner_Testing_Repor4124
					Else
						mailTestMAPIclass.gSMTPMailSubject = My.Resources.au_gReport_Runner_Testing_Repor888
					End If

					If My.Application.gProductShortName = My.Resources.au_ReportRunner Then
						mailTestMAPIclass.gSMTPMailMessage = My.Resources.au_If_you_are_receiving_this_t396
					Else
						mailTestMAPIclass.gSMTPMailMessage = My.Resources.au_If_you_are_receiving_this_t400
					End If

					If My.Application.gProductShortName = My.Resources.au_ReportRunner Then
						mailTestMAPIclass.gSMTPMailFooter = My.Resources.au_Please_refer_to_the_help_for36584
					Else
						mailTestMAPIclass.gSMTPMailFooter = My.Resources.au_Microsoft_365_Cloud_Email_v3310
					End If

					mailTestMAPIclass.gSMTPMailIsHtml = True

					Dim blnLogged As Boolean = Log(My.Resources.au_Sending_test_mail_to & strTestMailAccount)

					If My.Application.gProductShortName = My.Resources.au_ReportRunner Then
						' The recipient is the typed address with a product-specific suffix
						' appended; the returned index is not used.
						Dim intIndex As Integer = mailTestMAPIclass.gRecipients.Add(strTestMailAccount & My.Resources.au_RecipientSuffix1)
					Else
						Dim intIndex As Integer = mailTestMAPIclass.gRecipients.Add(strTestMailAccount & My.Resources.au_RecipientSuffix2)
					End If

					' A result of 0 counts as success; any other value falls through to logging
					' and showing gErrorMessage.
					Dim intSendResult As Integer = mailTestMAPIclass.SendMSALTokenEmail()
					' The status label is hidden before either message box appears.
					Me.lblTestMailStatus.Visible = False

					If intSendResult = 0 Then
						Dim blnSentLogged As Boolean = Log(My.Resources.au_Test_mail_sent)
						MessageBox.Show(My.Resources.au_Mail_successfully_sent_1)
						Return
					End If

					Dim blnErrorLogged As Boolean = Log(My.Resources.au_Test_mail_failed & mailTestMAPIclass.gErrorMessage)
					Dim dlgResult As DialogResult = MessageBox.Show(String.Format(My.Resources.au_Note_Error_1029, mailTestMAPIclass.gErrorMessage))
				End Using
			Else
				MessageBoxPlay(Me, strTestMailAccount, My.Resources.au_Test_Mail_Account_Incom23082)
			End If
		End If


	End Sub

#End Region

#Region " Private-Property Procedures "

#End Region

#Region " Public Procedures "

#End Region

#Region " Public Functions "

#End Region

End Class
