' Fills the send-mail dialog from the current user's stored options and handles its button and
' link-label clicks. LoadEmailSettings reads recipient, CC, subject, body and attachment settings
' through Functions.GetDBOptionValue, keyed by goCurrentUser.ID. It then adjusts values and
' visibility for MAPI availability, admin rights and the free edition, in that order, so later
' blocks override earlier ones. The settings handler serializes a viewer options object and then
' reloads the viewer's options for the same user.
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports DevComponents.DotNetBar
Imports DevComponents.DotNetBar.SuperGrid
Imports Report_Runner.Framework
Partial Public Class frmCrystalViewerSendAMail
    Inherits Office2007Form

#Region "Private Methods"

    Private Sub LoadEmailSettings()

        Dim strEmailAddress As String = ""

        ' Any exception is swallowed and strEmailAddress stays empty, so the To box is cleared at
        ' the end of this block.
        Try
            strEmailAddress = Functions.StringCheckEmailAddressFirstChar(Me.JnTextBoxEmailTo.Text.Trim, Functions.GetDBOptionValue("Use_MAPI_Simple_Mail_Client", "Viewer", goCurrentUser.ID))
        Catch ex As Exception
        End Try

        'Make sure email address starts with a valid character
        Dim strFirstChar As String = LeftPart(strEmailAddress, 1).ToUpper

        'Strip a leading @ sign as the mail server rejects any email that begins with this char
        If Not String.IsNullOrWhiteSpace(strEmailAddress) Then
            ' Of the characters outside this allowed set, only a leading "@" is acted on; any
            ' other first character is kept as typed.
            If Not "ABCDEFGHIJKLMNOPQRSTUVWXYZ1234567890.'<>_&!%".Contains(strFirstChar) Then
                If strFirstChar = "@" Then
                    strEmailAddress = StringStripLeading(strEmailAddress)
                End If
            End If
        End If

        Me.JnTextBoxEmailTo.Text = strEmailAddress

        ' With Active Directory, the subject is built as first name, space, last name, " sends ",
        ' then the attachment prefix, so names A and B with prefix R give "A B sends R". Otherwise
        ' both CC and subject come straight from stored options.
        If gobjViewerEnterprise.gbViewerEnterpriseUsesActiveDirectory Then
            Me.JnTextBoxEmailCComments.Text = gobjActiveDirectory.ConvertCommaSeparatedClistToEmailCCList(StringCurrentUserGetEmailCCList.Trim)
            Me.JnTextBoxEmailSubject.Text = goCurrentUser.strFirstName & " " & goCurrentUser.strLastName & " sends " & Functions.GetDBOptionValue("MakeAttachment_Prefix", "Viewer", goCurrentUser.ID).Trim
        Else
            Me.JnTextBoxEmailCComments.Text = gobjActiveDirectory.ConvertCommaSeparatedClistToEmailCCList(Functions.GetDBOptionValue("Email_CC_List", "Viewer", goCurrentUser.ID).Trim)
            Me.JnTextBoxEmailSubject.Text = Functions.GetDBOptionValue("Email_Subject", "Viewer", goCurrentUser.ID).Trim
        End If

        Me.JnTextBoxEmailBody.Text = Functions.GetDBOptionValue("Email_Body", "Viewer", goCurrentUser.ID).Trim
        Me.JnCheckBoxMakeAttachment.Checked = Functions.GetDBOptionValue("MakeAttachment", "Viewer", goCurrentUser.ID)
        Me.JnTextBoxPrefix.Text = Functions.GetDBOptionValue("MakeAttachment_Prefix", "Viewer", goCurrentUser.ID).Trim

        ' The custom SMTP and show-after-send options are only set up when MAPI sending is
        ' possible; otherwise they keep whatever state the designer gave them.
        If MapiMessageClass.CanSendViaMapi Then
            Me.jnCheckBoxUseCustomSMTP.Visible = True
            Me.JnCheckBoxUseCustomSMTP.Checked = 0
            Me.JnCheckBoxShowEmailAfterSend.Checked = Not Val(Functions.GetDBOptionValue("Email_Send_And_Close", "Viewer", goCurrentUser.ID))
        End If

        ' Visibility follows the custom SMTP box, so whenever the MAPI block above ran and
        ' unchecked it, show-after-send is hidden.
        Me.jnCheckBoxShowEmailAfterSend.Visible = Me.JnCheckBoxUseCustomSMTP.Checked
        Me.JnCheckBoxDeleteAfterSend.Checked = Val(Functions.GetDBOptionValue("MakeAttachment_Delete_After_Sent", "Viewer", goCurrentUser.ID))

        If goCurrentUser.IsAdmin Then
            Me.JnCheckBoxReportQueuesDeleteAfterSendingNoMatterWhat.Visible = True
            Me.JnCheckBoxReportQueuesDeleteAfterSendingNoMatterWhat.Checked = Val(Functions.GetDBOptionValue("AutoSendDeleteAfterSendingNoMatterWhat", "Viewer", goCurrentUser.ID))
        End If

        Me.JnCheckBoxDoNotSaveTheMessageToTheSentItemsFolder.Checked = Val(Functions.GetDBOptionValue("QuickEmail_Do_Not_Save_the_message_to_the_Sent_Items_folder", "Viewer", goCurrentUser.ID))

        ' The sent-items option is loaded for every user, but only admins can see it.
        Me.JnCheckBoxDoNotSaveTheMessageToTheSentItemsFolder.Visible = goCurrentUser.IsAdmin

        If goCurrentUser.IsAdmin Then
            Me.jnCheckBoxSuppressEmails.Checked = Val(Functions.GetDBOptionValue(Constants.OPT_SUPPRESS_EMAILS, Constants.RPT_RUN_SETS, goCurrentUser.ID))
        End If

        ' This runs last, so in the free edition these forced values replace whatever the stored
        ' options loaded above.
        If gobjViewerEnterprise.gbIsFreeEdition Then
            Me.JnCheckBoxUseCustomSMTP.Checked = 0
            Me.jnCheckBoxShowEmailAfterSend.Checked = False
            Me.JnCheckBoxDeleteAfterSend.Checked = System.Windows.Forms.CheckState.Checked
            Me.JnCheckBoxReportQueuesDeleteAfterSendingNoMatterWhat.Checked = 1
        End If

    End Sub

    Private Sub JnButtonCancel_Click(sender As System.Object, e As System.EventArgs)

        ' The flag is set before Close so it is already in place when the form's closing handling
        ' runs.
        bCancelFormClosing = True

        Me.Close()

    End Sub

    Private Sub JnButtonSettings_Click(sender As System.Object, e As System.EventArgs)

        ' The options object is marked as the viewer's, filled for the current user, and
        ' serialized. Viewer.CompanyOptions.LoadAll then re-reads the options for that same user.
        Dim obj As New CompanyOptions

        obj.bIsForViewer = True

        IgnoreUserSettingsOptionsForm.LoadAllValues(obj, goCurrentUser.ID)

        ReportRunnerVisualGUI.View.InkoveSerializer.Serialize(obj)

        Viewer.CompanyOptions.LoadAll(goCurrentUser.ID)

    End Sub

    ''' <summary>
    ''' Each of these link labels opens a fixed web page in the browser.
    ''' </summary>
    Private Sub LabelX2_Click(sender As System.Object, e As System.EventArgs)
        UI.LaunchWebBrowserByURL("http://www.company.example", True)
    End Sub

    Private Sub LabelX1_Click(sender As System.Object, e As System.EventArgs)
        UI.LaunchWebBrowserByURL("http://www.product-help.example/docs/URLclient/Outlook_modal_warning_dialog_disable_or_how_to_get_rid_of_the_security_popup.htm", True)
    End Sub

    Private Sub LabelX3_Click(sender As System.Object, e As System.EventArgs)
        UI.LaunchWebBrowserByURL("http://www.product-help.example/docs/URLclient/Send_email_cannot_automatically_set_this_email_address_as_the_From_address_Sending_email_from_a_different_address_than_the_active_users.htm", True)
    End Sub

#End Region

End Class
