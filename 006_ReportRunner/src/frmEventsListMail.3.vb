Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports Microsoft.Win32
Imports System.Net.Mail
Imports DevComponents.DotNetBar
Imports DevComponents.DotNetBar.Controls
Imports System.Data.SqlClient
Imports System.IO.File
Imports System.Math

Partial Public Class frmEventsListMail
    Inherits DevComponents.DotNetBar.Office2007Form

    ''' <summary>
    ''' Opens the mail rule dialog filled with the selected row's values. If the dialog leaves a
    ''' rule name, the edited values are copied back into that same row. Only the grid cells change
    ''' here.
    ''' </summary>
    Private Sub JnButtonEdit_Click(ByVal sender As Object, ByVal e As EventArgs)
        Call DisableControlButtons(Me, jnToolStrip)
        ' Only rows with a non-negative index are edited. Every read and write below uses this
        ' same CurrentRow.
        If jnDataView.CurrentRow.Index >= 0 Then

            ' These shared strings are how the dialog hands back its values. Clearing them first
            ' matters because the write-back below runs only when strRuleName is non-blank.
            ' Without this reset, values left from an earlier use of the dialog would be copied
            ' into this row even when the dialog sets nothing.
            strRuleName = ""
            strMailServer = ""
            strMailID = ""
            strMailPassword = ""
            strMailSSL = ""
            strMailPort = ""
            strMailSearchAndOr = ""
            strMailFromAddressContains = ""
            strMailMessageContains = ""
            strMailSubjectContains = ""
            strEditThisBatch = ""
            strMailParseThisPart1 = ""
            strMailParseAfterThisText1 = ""
            strMailParseBeforeThisText1 = ""
            strEditThisRecord1 = ""
            strEditThisField1 = ""
            strMailParseThisPart2 = ""
            strMailParseAfterThisText2 = ""
            strMailParseBeforeThisText2 = ""
            strEditThisRecord2 = ""
            strEditThisField2 = ""
            strMailParseThisPart3 = ""
            strMailParseAfterThisText3 = ""
            strMailParseBeforeThisText3 = ""
            strEditThisRecord3 = ""
            strEditThisField3 = ""
            strMailParseThisPart4 = ""
            strMailParseAfterThisText4 = ""
            strMailParseBeforeThisText4 = ""
            strEditThisRecord4 = ""
            strEditThisField4 = ""
            strMailParseThisPart5 = ""
            strMailParseAfterThisText5 = ""
            strMailParseBeforeThisText5 = ""
            strEditThisRecord5 = ""
            strEditThisField5 = ""
            strMailParseThisPart6 = ""
            strMailParseAfterThisText6 = ""
            strMailParseBeforeThisText6 = ""
            strEditThisRecord6 = ""
            strEditThisField6 = ""
            strMailParseThisPart7 = ""
            strMailParseAfterThisText7 = ""
            strMailParseBeforeThisText7 = ""
            strEditThisRecord7 = ""
            strEditThisField7 = ""
            strMailParseThisPart8 = ""
            strMailParseAfterThisText8 = ""
            strMailParseBeforeThisText8 = ""
            strEditThisRecord8 = ""
            strEditThisField8 = ""
            strMailParseThisPart9 = ""
            strMailParseAfterThisText9 = ""
            strMailParseBeforeThisText9 = ""
            strEditThisRecord9 = ""
            strEditThisField9 = ""
            strMailParseThisPart10 = ""
            strMailParseAfterThisText10 = ""
            strMailParseBeforeThisText10 = ""
            strEditThisRecord10 = ""
            strEditThisField10 = ""
            strAutoReplyToFromAddress = ""
            strDeleteEmailAfterProcessing = ""
            strStatus = ""
            strDateCreated = ""
            strDateLastUpdated = ""

            ' CStr turns a Nothing cell value into an empty string but throws on DBNull. Every
            ' cell read here must hold text or Nothing.
            frmEventsListMailNew.txtRuleName.Text = CStr(jnDataView.CurrentRow.Cells(colMail_Rule_Name.Name).Value)
            frmEventsListMailNew.cboEventsListMailServer.Text = CStr(jnDataView.CurrentRow.Cells(colMail_Server.Name).Value)
            frmEventsListMailNew.txtEventsListMailID.Text = CStr(jnDataView.CurrentRow.Cells(colMail_ID.Name).Value)
            ' The grid holds the password encrypted, and it is decrypted only to fill the text
            ' box. The same second argument is passed to EncryptText on write-back, so keep the
            ' two calls paired.
            frmEventsListMailNew.txtEventsListMailPassword.Text = DecryptText(CStr(jnDataView.CurrentRow.Cells(colMail_Password.Name).Value), "")
            frmEventsListMailNew.chkEventsListMailSSL.Text = CStr(jnDataView.CurrentRow.Cells(colMail_SSL.Name).Value)
            frmEventsListMailNew.cboPortNumber.Text = CStr(jnDataView.CurrentRow.Cells(colMail_Port.Name).Value)
            frmEventsListMailNew.cboEventsListMailSearchAndOr.Text = CStr(jnDataView.CurrentRow.Cells(colMail_Search_And_Or.Name).Value)
            frmEventsListMailNew.txtEventsListMailFromCap.Text = CStr(jnDataView.CurrentRow.Cells(colMail_From_Address_Contains.Name).Value)
            frmEventsListMailNew.txtEventsListMailMessageCap.Text = CStr(jnDataView.CurrentRow.Cells(colMail_Message_Contains.Name).Value)
            frmEventsListMailNew.txtEventsListMailSubjectCap.Text = CStr(jnDataView.CurrentRow.Cells(colMail_Subject_Contains.Name).Value)
            frmEventsListMailNew.cboEditThisBatch.Text = CStr(jnDataView.CurrentRow.Cells(colMail_Edit_This_Batch.Name).Value)
            ' Step 1 reads the columns with no number suffix, while steps 2 to 10 use columns
            ' ending in their step number. The write-back uses the same pairing, so renaming a
            ' column means changing both places.
            frmEventsListMailNew.txtMailParseThisPart1.Text = CStr(jnDataView.CurrentRow.Cells(colMail_Parse_This_Part.Name).Value)
            frmEventsListMailNew.txtMailParseAfterThisText1.Text = CStr(jnDataView.CurrentRow.Cells(colMail_Parse_After_This_Text.Name).Value)
            frmEventsListMailNew.txtMailParseBeforeThisText1.Text = CStr(jnDataView.CurrentRow.Cells(colMail_Parse_Before_This_Text.Name).Value)
            frmEventsListMailNew.cboEditThisRecord1.Text = CStr(jnDataView.CurrentRow.Cells(colMail_Edit_This_Record.Name).Value)
            frmEventsListMailNew.cboEditThisField1.Text = CStr(jnDataView.CurrentRow.Cells(colMail_Edit_This_Field.Name).Value)
            frmEventsListMailNew.txtMailParseThisPart2.Text = CStr(jnDataView.CurrentRow.Cells(colMail_Parse_This_Part2.Name).Value)
            frmEventsListMailNew.txtMailParseAfterThisText2.Text = CStr(jnDataView.CurrentRow.Cells(colMail_Parse_After_This_Text2.Name).Value)
            frmEventsListMailNew.txtMailParseBeforeThisText2.Text = CStr(jnDataView.CurrentRow.Cells(colMail_Parse_Before_This_Text2.Name).Value)
            frmEventsListMailNew.cboEditThisRecord2.Text = CStr(jnDataView.CurrentRow.Cells(colMail_Edit_This_Record2.Name).Value)
            frmEventsListMailNew.cboEditThisField2.Text = CStr(jnDataView.CurrentRow.Cells(colMail_Edit_This_Field2.Name).Value)
            frmEventsListMailNew.txtMailParseThisPart3.Text = CStr(jnDataView.CurrentRow.Cells(colMail_Parse_This_Part3.Name).Value)
            frmEventsListMailNew.txtMailParseAfterThisText3.Text = CStr(jnDataView.CurrentRow.Cells(colMail_Parse_After_This_Text3.Name).Value)
            frmEventsListMailNew.txtMailParseBeforeThisText3.Text = CStr(jnDataView.CurrentRow.Cells(colMail_Parse_Before_This_Text3.Name).Value)
            frmEventsListMailNew.cboEditThisRecord3.Text = CStr(jnDataView.CurrentRow.Cells(colMail_Edit_This_Record3.Name).Value)
            frmEventsListMailNew.cboEditThisField3.Text = CStr(jnDataView.CurrentRow.Cells(colMail_Edit_This_Field3.Name).Value)
            frmEventsListMailNew.txtMailParseThisPart4.Text = CStr(jnDataView.CurrentRow.Cells(colMail_Parse_This_Part4.Name).Value)
            frmEventsListMailNew.txtMailParseAfterThisText4.Text = CStr(jnDataView.CurrentRow.Cells(colMail_Parse_After_This_Text4.Name).Value)
            frmEventsListMailNew.txtMailParseBeforeThisText4.Text = CStr(jnDataView.CurrentRow.Cells(colMail_Parse_Before_This_Text4.Name).Value)
            frmEventsListMailNew.cboEditThisRecord4.Text = CStr(jnDataView.CurrentRow.Cells(colMail_Edit_This_Record4.Name).Value)
            frmEventsListMailNew.cboEditThisField4.Text = CStr(jnDataView.CurrentRow.Cells(colMail_Edit_This_Field4.Name).Value)
            frmEventsListMailNew.txtMailParseThisPart5.Text = CStr(jnDataView.CurrentRow.Cells(colMail_Parse_This_Part5.Name).Value)
            frmEventsListMailNew.txtMailParseAfterThisText5.Text = CStr(jnDataView.CurrentRow.Cells(colMail_Parse_After_This_Text5.Name).Value)
            frmEventsListMailNew.txtMailParseBeforeThisText5.Text = CStr(jnDataView.CurrentRow.Cells(colMail_Parse_Before_This_Text5.Name).Value)
            frmEventsListMailNew.cboEditThisRecord5.Text = CStr(jnDataView.CurrentRow.Cells(colMail_Edit_This_Record5.Name).Value)
            frmEventsListMailNew.cboEditThisField5.Text = CStr(jnDataView.CurrentRow.Cells(colMail_Edit_This_Field5.Name).Value)
            frmEventsListMailNew.txtMailParseThisPart6.Text = CStr(jnDataView.CurrentRow.Cells(colMail_Parse_This_Part6.Name).Value)
            frmEventsListMailNew.txtMailParseAfterThisText6.Text = CStr(jnDataView.CurrentRow.Cells(colMail_Parse_After_This_Text6.Name).Value)
            frmEventsListMailNew.txtMailParseBeforeThisText6.Text = CStr(jnDataView.CurrentRow.Cells(colMail_Parse_Before_This_Text6.Name).Value)
            frmEventsListMailNew.cboEditThisRecord6.Text = CStr(jnDataView.CurrentRow.Cells(colMail_Edit_This_Record6.Name).Value)
            frmEventsListMailNew.cboEditThisField6.Text = CStr(jnDataView.CurrentRow.Cells(colMail_Edit_This_Field6.Name).Value)
            frmEventsListMailNew.txtMailParseThisPart7.Text = CStr(jnDataView.CurrentRow.Cells(colMail_Parse_This_Part7.Name).Value)
            frmEventsListMailNew.txtMailParseAfterThisText7.Text = CStr(jnDataView.CurrentRow.Cells(colMail_Parse_After_This_Text7.Name).Value)
            frmEventsListMailNew.txtMailParseBeforeThisText7.Text = CStr(jnDataView.CurrentRow.Cells(colMail_Parse_Before_This_Text7.Name).Value)
            frmEventsListMailNew.cboEditThisRecord7.Text = CStr(jnDataView.CurrentRow.Cells(colMail_Edit_This_Record7.Name).Value)
            frmEventsListMailNew.cboEditThisField7.Text = CStr(jnDataView.CurrentRow.Cells(colMail_Edit_This_Field7.Name).Value)
            frmEventsListMailNew.txtMailParseThisPart8.Text = CStr(jnDataView.CurrentRow.Cells(colMail_Parse_This_Part8.Name).Value)
            frmEventsListMailNew.txtMailParseAfterThisText8.Text = CStr(jnDataView.CurrentRow.Cells(colMail_Parse_After_This_Text8.Name).Value)
            frmEventsListMailNew.txtMailParseBeforeThisText8.Text = CStr(jnDataView.CurrentRow.Cells(colMail_Parse_Before_This_Text8.Name).Value)
            frmEventsListMailNew.cboEditThisRecord8.Text = CStr(jnDataView.CurrentRow.Cells(colMail_Edit_This_Record8.Name).Value)
            frmEventsListMailNew.cboEditThisField8.Text = CStr(jnDataView.CurrentRow.Cells(colMail_Edit_This_Field8.Name).Value)
            frmEventsListMailNew.txtMailParseThisPart9.Text = CStr(jnDataView.CurrentRow.Cells(colMail_Parse_This_Part9.Name).Value)
            frmEventsListMailNew.txtMailParseAfterThisText9.Text = CStr(jnDataView.CurrentRow.Cells(colMail_Parse_After_This_Text9.Name).Value)
            frmEventsListMailNew.txtMailParseBeforeThisText9.Text = CStr(jnDataView.CurrentRow.Cells(colMail_Parse_Before_This_Text9.Name).Value)
            frmEventsListMailNew.cboEditThisRecord9.Text = CStr(jnDataView.CurrentRow.Cells(colMail_Edit_This_Record9.Name).Value)
            frmEventsListMailNew.cboEditThisField9.Text = CStr(jnDataView.CurrentRow.Cells(colMail_Edit_This_Field9.Name).Value)
            frmEventsListMailNew.txtMailParseThisPart10.Text = CStr(jnDataView.CurrentRow.Cells(colMail_Parse_This_Part10.Name).Value)
            frmEventsListMailNew.txtMailParseAfterThisText10.Text = CStr(jnDataView.CurrentRow.Cells(colMail_Parse_After_This_Text10.Name).Value)
            frmEventsListMailNew.txtMailParseBeforeThisText10.Text = CStr(jnDataView.CurrentRow.Cells(colMail_Parse_Before_This_Text10.Name).Value)
            frmEventsListMailNew.cboEditThisRecord10.Text = CStr(jnDataView.CurrentRow.Cells(colMail_Edit_This_Record10.Name).Value)
            frmEventsListMailNew.cboEditThisField10.Text = CStr(jnDataView.CurrentRow.Cells(colMail_Edit_This_Field10.Name).Value)
            ' CBool on a string accepts "True" or "False" in any case, or a numeric string where 0
            ' means False. An empty or any other string throws InvalidCastException. Both flag
            ' cells must hold such text. The values written back from strAutoReplyToFromAddress
            ' and strDeleteEmailAfterProcessing must stay in that form, or the next edit cannot
            ' load them.
            frmEventsListMailNew.cboMailReplyFromTo.Checked = CBool(CStr(jnDataView.CurrentRow.Cells(colMail_Auto_Reply_To_From_Address.Name).Value))
            frmEventsListMailNew.chkDeleteEmailAfterProcessing.Checked = CBool(CStr(jnDataView.CurrentRow.Cells(colMail_Delete_Email_After_Processing.Name).Value))
            frmEventsListMailNew.lblStatus.Text = CStr(jnDataView.CurrentRow.Cells(colMail_Status.Name).Value)

            ' Dims this form while the dialog is open. The opacity is set back to 100 as soon as
            ' the dialog closes, whether or not anything was saved.
            Call SetFormOpacity(Me, jnFunctions.intOpacity)
            frmEventsListMailNew.Location = GetChildFormLocation(Me)
            frmEventsListMailNew.lblTitle.Text = Me.lblTitle.Text
            Dim tr As DialogResult = frmEventsListMailNew.ShowDialog()
            ' ShowDialog does not dispose the form when it closes, so it is released here. The
            ' write-back below reads only the shared strings, not the dialog's controls, so
            ' nothing after this point depends on the form.
            frmEventsListMailNew.Dispose()
            Call SetFormOpacity(Me, 100)

            ' The dialog result is not consulted, so a non-blank rule name is the only signal to
            ' save. A name made only of spaces counts as blank, and the row is then left as it
            ' was.
            If Trim(strRuleName) <> "" Then
                jnDataView.CurrentRow.Cells(colMail_Rule_Name.Name).Value = strRuleName
                jnDataView.CurrentRow.Cells(colMail_Server.Name).Value = strMailServer
                jnDataView.CurrentRow.Cells(colMail_ID.Name).Value = strMailID
                ' Re-encrypts the plain text the dialog returned, so the cell goes back to the
                ' encrypted form it had when it was loaded.
                jnDataView.CurrentRow.Cells(colMail_Password.Name).Value = EncryptText(strMailPassword, "")
                jnDataView.CurrentRow.Cells(colMail_SSL.Name).Value = strMailSSL
                jnDataView.CurrentRow.Cells(colMail_Port.Name).Value = strMailPort
                jnDataView.CurrentRow.Cells(colMail_Search_And_Or.Name).Value = strMailSearchAndOr
                jnDataView.CurrentRow.Cells(colMail_From_Address_Contains.Name).Value = strMailFromAddressContains
                jnDataView.CurrentRow.Cells(colMail_Message_Contains.Name).Value = strMailMessageContains
                jnDataView.CurrentRow.Cells(colMail_Subject_Contains.Name).Value = strMailSubjectContains
                jnDataView.CurrentRow.Cells(colMail_Edit_This_Batch.Name).Value = strEditThisBatch
                ' Step 1 writes to the unsuffixed columns, matching how it is loaded above.
                jnDataView.CurrentRow.Cells(colMail_Parse_This_Part.Name).Value = strMailParseThisPart1
                jnDataView.CurrentRow.Cells(colMail_Parse_After_This_Text.Name).Value = strMailParseAfterThisText1
                jnDataView.CurrentRow.Cells(colMail_Parse_Before_This_Text.Name).Value = strMailParseBeforeThisText1
                jnDataView.CurrentRow.Cells(colMail_Edit_This_Record.Name).Value = strEditThisRecord1
                jnDataView.CurrentRow.Cells(colMail_Edit_This_Field.Name).Value = strEditThisField1
                jnDataView.CurrentRow.Cells(colMail_Parse_This_Part2.Name).Value = strMailParseThisPart2
                jnDataView.CurrentRow.Cells(colMail_Parse_After_This_Text2.Name).Value = strMailParseAfterThisText2
                jnDataView.CurrentRow.Cells(colMail_Parse_Before_This_Text2.Name).Value = strMailParseBeforeThisText2
                jnDataView.CurrentRow.Cells(colMail_Edit_This_Record2.Name).Value = strEditThisRecord2
                jnDataView.CurrentRow.Cells(colMail_Edit_This_Field2.Name).Value = strEditThisField2
                jnDataView.CurrentRow.Cells(colMail_Parse_This_Part3.Name).Value = strMailParseThisPart3
                jnDataView.CurrentRow.Cells(colMail_Parse_After_This_Text3.Name).Value = strMailParseAfterThisText3
                jnDataView.CurrentRow.Cells(colMail_Parse_Before_This_Text3.Name).Value = strMailParseBeforeThisText3
                jnDataView.CurrentRow.Cells(colMail_Edit_This_Record3.Name).Value = strEditThisRecord3
                jnDataView.CurrentRow.Cells(colMail_Edit_This_Field3.Name).Value = strEditThisField3
                jnDataView.CurrentRow.Cells(colMail_Parse_This_Part4.Name).Value = strMailParseThisPart4
                jnDataView.CurrentRow.Cells(colMail_Parse_After_This_Text4.Name).Value = strMailParseAfterThisText4
                jnDataView.CurrentRow.Cells(colMail_Parse_Before_This_Text4.Name).Value = strMailParseBeforeThisText4
                jnDataView.CurrentRow.Cells(colMail_Edit_This_Record4.Name).Value = strEditThisRecord4
                jnDataView.CurrentRow.Cells(colMail_Edit_This_Field4.Name).Value = strEditThisField4
                jnDataView.CurrentRow.Cells(colMail_Parse_This_Part5.Name).Value = strMailParseThisPart5
                jnDataView.CurrentRow.Cells(colMail_Parse_After_This_Text5.Name).Value = strMailParseAfterThisText5
                jnDataView.CurrentRow.Cells(colMail_Parse_Before_This_Text5.Name).Value = strMailParseBeforeThisText5
                jnDataView.CurrentRow.Cells(colMail_Edit_This_Record5.Name).Value = strEditThisRecord5
                jnDataView.CurrentRow.Cells(colMail_Edit_This_Field5.Name).Value = strEditThisField5
                jnDataView.CurrentRow.Cells(colMail_Parse_This_Part6.Name).Value = strMailParseThisPart6
                jnDataView.CurrentRow.Cells(colMail_Parse_After_This_Text6.Name).Value = strMailParseAfterThisText6
                jnDataView.CurrentRow.Cells(colMail_Parse_Before_This_Text6.Name).Value = strMailParseBeforeThisText6
                jnDataView.CurrentRow.Cells(colMail_Edit_This_Record6.Name).Value = strEditThisRecord6
                jnDataView.CurrentRow.Cells(colMail_Edit_This_Field6.Name).Value = strEditThisField6
                jnDataView.CurrentRow.Cells(colMail_Parse_This_Part7.Name).Value = strMailParseThisPart7
                jnDataView.CurrentRow.Cells(colMail_Parse_After_This_Text7.Name).Value = strMailParseAfterThisText7
                jnDataView.CurrentRow.Cells(colMail_Parse_Before_This_Text7.Name).Value = strMailParseBeforeThisText7
                jnDataView.CurrentRow.Cells(colMail_Edit_This_Record7.Name).Value = strEditThisRecord7
                jnDataView.CurrentRow.Cells(colMail_Edit_This_Field7.Name).Value = strEditThisField7
                jnDataView.CurrentRow.Cells(colMail_Parse_This_Part8.Name).Value = strMailParseThisPart8
                jnDataView.CurrentRow.Cells(colMail_Parse_After_This_Text8.Name).Value = strMailParseAfterThisText8
                jnDataView.CurrentRow.Cells(colMail_Parse_Before_This_Text8.Name).Value = strMailParseBeforeThisText8
                jnDataView.CurrentRow.Cells(colMail_Edit_This_Record8.Name).Value = strEditThisRecord8
                jnDataView.CurrentRow.Cells(colMail_Edit_This_Field8.Name).Value = strEditThisField8
                jnDataView.CurrentRow.Cells(colMail_Parse_This_Part9.Name).Value = strMailParseThisPart9
                jnDataView.CurrentRow.Cells(colMail_Parse_After_This_Text9.Name).Value = strMailParseAfterThisText9
                jnDataView.CurrentRow.Cells(colMail_Parse_Before_This_Text9.Name).Value = strMailParseBeforeThisText9
                jnDataView.CurrentRow.Cells(colMail_Edit_This_Record9.Name).Value = strEditThisRecord9
                jnDataView.CurrentRow.Cells(colMail_Edit_This_Field9.Name).Value = strEditThisField9
                jnDataView.CurrentRow.Cells(colMail_Parse_This_Part10.Name).Value = strMailParseThisPart10
                jnDataView.CurrentRow.Cells(colMail_Parse_After_This_Text10.Name).Value = strMailParseAfterThisText10
                jnDataView.CurrentRow.Cells(colMail_Parse_Before_This_Text10.Name).Value = strMailParseBeforeThisText10
                jnDataView.CurrentRow.Cells(colMail_Edit_This_Record10.Name).Value = strEditThisRecord10
                jnDataView.CurrentRow.Cells(colMail_Edit_This_Field10.Name).Value = strEditThisField10
                jnDataView.CurrentRow.Cells(colMail_Auto_Reply_To_From_Address.Name).Value = strAutoReplyToFromAddress
                jnDataView.CurrentRow.Cells(colMail_Delete_Email_After_Processing.Name).Value = strDeleteEmailAfterProcessing
                jnDataView.CurrentRow.Cells(colMail_Status.Name).Value = strStatus
                ' The date cells are never loaded into the dialog, so they take whatever the
                ' dialog left in strDateCreated and strDateLastUpdated. If it set neither, both
                ' cells become empty strings.
                jnDataView.CurrentRow.Cells(colMail_Date_Created.Name).Value = strDateCreated
                jnDataView.CurrentRow.Cells(colMail_Date_Last_Updated.Name).Value = strDateLastUpdated
            End If

            ' Runs whether or not the dialog saved anything, so the grid repaints and takes focus
            ' back in both cases.
            jnDataView.Refresh()
            jnDataView.Focus()
        End If

    End Sub

End Class
