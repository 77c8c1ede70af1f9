' Handles the mail settings on the options form: it checks the SMTP port text, lets the user
' browse for an archive file, opens the SSL/TLS/S-MIME dialog and help links, and sends a test
' message. The test send takes one of two paths, chosen by the MSAL checkbox. The MSAL path shows
' progress through myMSALSMTPForm, builds a kkClassMSALTokenEmail and sends it. The other path
' passes the work to SendTestEmail. With Option Compare Text, every = comparison between strings
' here ignores case, including the product-name checks.
Option Compare Text

Imports System.Data.SqlClient
Imports System.DirectoryServices
Imports System.DirectoryServices.AccountManagement
Imports System.IO
Imports System.Security.Permissions
Imports System.ServiceProcess
Imports System.Text
Imports CodeFluent.Runtime.Interop
Imports DevComponents.DotNetBar
Imports CodeFluent.Runtime
Imports Microsoft.Win32.TaskScheduler
Imports System.Xml.XPath

Partial Public Class frmOptionsAndSettings
	Inherits DevComponents.DotNetBar.Office2007Form

#Region "Sub & Function Prototypes"

#End Region

#Region "Functions / Subs"

	Private Sub jnValidateMailPort()

		' Trim makes whitespace-only text count as blank, so it is replaced by the localized
		' default as well.
		If Trim(jnSMTPPortNumber.Text) = "" Then
			jnSMTPPortNumber.Text = My.Resources.LoadLocalizedStringHelper.Inst.GetString(505897)
		End If

		' IsNumeric accepts any numeric text, so "25.5" stays as entered; this check only replaces
		' text that is not a number.
		If Not IsNumeric(Trim(jnSMTPPortNumber.Text)) Then
			jnSMTPPortNumber.Text = My.Resources.LoadLocalizedStringHelper.Inst.GetString(505897)
		End If

	End Sub

	Private Sub JnButtonBrowseArchive_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

		' Read before the dialog opens so the current path is preselected as the dialog's file
		' name.
		Dim strContentsOfArchiveTextBox As String = jnArchiveScriptsPathAndFileName.Text

		dlgOpenCustomFile.InitialDirectory = System.Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments)
		dlgOpenCustomFile.FileName = strContentsOfArchiveTextBox
		' The dialog accepts names that are not on disk, but the text box only changes if the
		' chosen file exists. A cancel or a new name leaves it as it was.
		dlgOpenCustomFile.CheckFileExists = False
		dlgOpenCustomFile.ShowDialog()

		If System.IO.File.Exists(dlgOpenCustomFile.FileName) Then
			jnArchiveScriptsPathAndFileName.Text = dlgOpenCustomFile.FileName
		End If

	End Sub

	Private Sub ButtonSSLTLSSMIME_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

		' Shown modally with this form as owner, so the next line runs only after the dialog
		' closes.
		My.Forms.frmSSLTLSSMIME.ShowDialog(Me)
		My.Forms.frmSSLTLSSMIME.Dispose()

	End Sub

	Private Sub LabelXMailVideo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
		Call URL_GotoWebSite(My.Resources.LoadLocalizedStringHelper.Inst.GetString(526647), True)
		Return
	End Sub

	Private Sub ButtonEmergencyTest_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

		' Stored in the shared field before the empty check, so a blank account still overwrites
		' the previous value.
		strTestMailAccount = Trim(txtGMailAccount.Text)

		If Trim(txtGMailAccount.Text) = "" Then
			MsgBox(My.Resources.LoadLocalizedStringHelper.Inst.GetString(506702))
			Exit Sub
		End If

		If chkUseMSALAuthentication.Checked Then

			lblProgressBar.Text = My.Resources.LoadLocalizedStringHelper.Inst.GetString(510156)
			lblProgressBar.Visible = True
			' Integer division centres the label; for example, a form height of 400 and a label
			' height of 20 give Top = 190.
			lblProgressBar.Top = (Me.Height - lblProgressBar.Height) \ 2        ' | Center the label on the form. |
			lblProgressBar.Left = (Me.Width - lblProgressBar.Width) \ 2         ' | Center the label on the form. |

			Call ShowProgressBar(myMSALSMTPForm)

			LogMessage(My.Resources.LoadLocalizedStringHelper.Inst.GetString(510229))

			' Using disposes the mail object on every exit, including the Exit Sub on success.
			Using objMSALMail As New kkClassMSALTokenEmail()

				objMSALMail.UseCachedToken = True
				objMSALMail.ClientId = Trim(txtMSALClientId.Text)
				objMSALMail.TenantId = Trim(txtMSALTenantId.Text)

				' The same product-name test appears three times and picks the subject, the body
				' and the recipient suffix.
				If myMSALSMTPForm.gProductShortName = My.Resources.LoadLocalizedStringHelper.Inst.GetString(4199) Then
					objMSALMail.Subject = My.Resources.LoadLocalizedStringHelper.Inst.GetString(298239)
				Else
					objMSALMail.Subject = My.Resources.LoadLocalizedStringHelper.Inst.GetString(592)
				End If

				If myMSALSMTPForm.gProductShortName = My.Resources.LoadLocalizedStringHelper.Inst.GetString(4199) Then
					objMSALMail.Body = My.Resources.LoadLocalizedStringHelper.Inst.GetString(510310)
				Else
					objMSALMail.Body = My.Resources.LoadLocalizedStringHelper.Inst.GetString(502786)
				End If

				objMSALMail.Scope = My.Resources.LoadLocalizedStringHelper.Inst.GetString(510421)
				objMSALMail.IsBodyHtml = True

				LogMessage(My.Resources.LoadLocalizedStringHelper.Inst.GetString(501748) & strTestMailAccount)

				If myMSALSMTPForm.gProductShortName = My.Resources.LoadLocalizedStringHelper.Inst.GetString(4199) Then
					objMSALMail.Recipients.Add(strTestMailAccount & My.Resources.LoadLocalizedStringHelper.Inst.GetString(501769))
				Else
					objMSALMail.Recipients.Add(strTestMailAccount & My.Resources.LoadLocalizedStringHelper.Inst.GetString(501812))
				End If

				' Only a result code of 0 counts as success; any other code reports LastResponse
				' to both the log and the user.
				Dim intResultCode As Integer = objMSALMail.Send()
				lblProgressBar.Visible = False

				If intResultCode = 0 Then
					LogMessage(My.Resources.LoadLocalizedStringHelper.Inst.GetString(510717))
					MessageBox.Show(My.Resources.LoadLocalizedStringHelper.Inst.GetString(510822))
					Exit Sub
				End If

				LogMessage(My.Resources.LoadLocalizedStringHelper.Inst.GetString(510891) & objMSALMail.LastResponse)
				MessageBox.Show(String.Format(My.Resources.LoadLocalizedStringHelper.Inst.GetString(510962), objMSALMail.LastResponse))

			End Using

		Else
			' The trimmed account and a localized string are passed along with this form.
			Call SendTestEmail(Me, Trim(txtGMailAccount.Text), My.Resources.LoadLocalizedStringHelper.Inst.GetString(179746))
		End If

	End Sub

	Private Sub LabelXConfigureGmailURL_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
		Call URL_GotoWebSite(My.Resources.LoadLocalizedStringHelper.Inst.GetString(527234), True)
		Return
	End Sub

#End Region

End Class
