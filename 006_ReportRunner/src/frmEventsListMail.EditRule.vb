' Lets the user edit one mail-processing rule, shown as a row of the events grid, by copying that
' row into the mail rule editor form, showing the editor modally, and copying the result back.
' Data travels each way by a different route. Going out, the grid cells are written straight into
' the editor's controls. Coming back, the results arrive through shared string variables such as
' strRuleName and strMailServer, which are blanked before the editor opens, so a rule name that is
' still blank afterwards means nothing is written back. Each rule carries connection, search,
' reply, delete and status settings plus up to ten parse slots.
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
    ''' Works entirely on DataGridViewEvents.CurrentRow, reading it to fill the editor and later
    ''' overwriting that same row in place, so whichever row is current when the button is clicked
    ''' is the one that changes.
    ''' </summary>
    Private Sub JnButtonEdit_Click(ByVal sender As Object, ByVal e As EventArgs)
        ' Runs before the row test, so the tool strip buttons are disabled whether or not an edit
        ' follows.
        Call DisableControlButtons(Me, jnToolStrip)
        ' All reading, the dialog and the write-back are nested inside this test on the current
        ' row's index, so nothing is opened or changed when it fails.
        If DataGridViewEvents.CurrentRow.Index >= 0 Then

            ' Every shared result variable is blanked first. The editor reports back only by
            ' assigning these, so clearing them keeps values from an earlier edit from leaking
            ' into this row. It also leaves strRuleName empty if the editor closes without setting
            ' it, which the test after the dialog reads as nothing to save.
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
            ' The two date variables are cleared like the rest, but no date cell is loaded into
            ' the editor below.
            strDateCreated = ""
            strDateLastUpdated = ""

            ' Each cell is found by its column's Name rather than by position, so reordering grid
            ' columns does not change the mapping. A column object that is renamed must be matched
            ' both here and in the write-back block. CStr turns the cell value into text for the
            ' control.
            frmEventsEditorMail.TextBoxRuleName.Text = CStr(DataGridViewEvents.CurrentRow.Cells(colMail_Rule_Name.Name).Value)
            frmEventsEditorMail.TextBoxServer.Text = CStr(DataGridViewEvents.CurrentRow.Cells(colMail_Server.Name).Value)
            frmEventsEditorMail.TextBoxAuthenticationID.Text = CStr(DataGridViewEvents.CurrentRow.Cells(colMail_ID.Name).Value)
            ' The grid holds the password encrypted, and it is decrypted only to fill the text
            ' box. The same second argument is passed to EncryptString on write-back, so keep the
            ' two calls paired.
            frmEventsEditorMail.TextBoxAuthenticationPassword.Text = DecryptString(CStr(DataGridViewEvents.CurrentRow.Cells(colMail_Password.Name).Value), "")
            frmEventsEditorMail.ComboBoxUseSSL.Text = CStr(DataGridViewEvents.CurrentRow.Cells(colMail_SSL.Name).Value)
            ' The port goes into a text box without conversion, so whatever text the cell holds is
            ' shown as it is, numeric or not.
            frmEventsEditorMail.TextBoxPort.Text = CStr(DataGridViewEvents.CurrentRow.Cells(colMail_Port.Name).Value)
            frmEventsEditorMail.ComboBoxSearchAndOr.Text = CStr(DataGridViewEvents.CurrentRow.Cells(colMail_Search_And_Or.Name).Value)
            frmEventsEditorMail.TextBoxAddressContains.Text = CStr(DataGridViewEvents.CurrentRow.Cells(colMail_From_Address_Contains.Name).Value)
            frmEventsEditorMail.TextBoxMessageContains.Text = CStr(DataGridViewEvents.CurrentRow.Cells(colMail_Message_Contains.Name).Value)
            frmEventsEditorMail.TextBoxSubjectContains.Text = CStr(DataGridViewEvents.CurrentRow.Cells(colMail_Subject_Contains.Name).Value)
            frmEventsEditorMail.TextBoxBatchTemplate.Text = CStr(DataGridViewEvents.CurrentRow.Cells(colMail_Edit_This_Batch.Name).Value)
            ' Parse slot 1 reads the columns with no numeric suffix, such as
            ' colMail_Parse_This_Part. Slots 2 to 10 use columns ending in their slot number. The
            ' write-back block follows the same naming, so any change to a slot has to follow this
            ' pattern in both places.
            frmEventsEditorMail.ComboBoxParse1MessageOrSubject.Text = CStr(DataGridViewEvents.CurrentRow.Cells(colMail_Parse_This_Part.Name).Value)
            frmEventsEditorMail.TextBox1After.Text = CStr(DataGridViewEvents.CurrentRow.Cells(colMail_Parse_After_This_Text.Name).Value)
            frmEventsEditorMail.TextBox1Before.Text = CStr(DataGridViewEvents.CurrentRow.Cells(colMail_Parse_Before_This_Text.Name).Value)
            frmEventsEditorMail.TextBox1RecordNumber.Text = CStr(DataGridViewEvents.CurrentRow.Cells(colMail_Edit_This_Record.Name).Value)
            frmEventsEditorMail.TextBox1Field.Text = CStr(DataGridViewEvents.CurrentRow.Cells(colMail_Edit_This_Field.Name).Value)
            ' Slots 2 through 10 repeat slot 1's five-value pattern exactly: part to parse, text
            ' after, text before, record number and field, each mapped to the editor controls
            ' carrying the same number.
            frmEventsEditorMail.ComboBoxParse2MessageOrSubject.Text = CStr(DataGridViewEvents.CurrentRow.Cells(colMail_Parse_This_Part2.Name).Value)
            frmEventsEditorMail.TextBox2After.Text = CStr(DataGridViewEvents.CurrentRow.Cells(colMail_Parse_After_This_Text2.Name).Value)
            frmEventsEditorMail.TextBox2Before.Text = CStr(DataGridViewEvents.CurrentRow.Cells(colMail_Parse_Before_This_Text2.Name).Value)
            frmEventsEditorMail.TextBox2RecordNumber.Text = CStr(DataGridViewEvents.CurrentRow.Cells(colMail_Edit_This_Record2.Name).Value)
            frmEventsEditorMail.TextBox2Field.Text = CStr(DataGridViewEvents.CurrentRow.Cells(colMail_Edit_This_Field2.Name).Value)
            frmEventsEditorMail.ComboBoxParse3MessageOrSubject.Text = CStr(DataGridViewEvents.CurrentRow.Cells(colMail_Parse_This_Part3.Name).Value)
            frmEventsEditorMail.TextBox3After.Text = CStr(DataGridViewEvents.CurrentRow.Cells(colMail_Parse_After_This_Text3.Name).Value)
            frmEventsEditorMail.TextBox3Before.Text = CStr(DataGridViewEvents.CurrentRow.Cells(colMail_Parse_Before_This_Text3.Name).Value)
            frmEventsEditorMail.TextBox3RecordNumber.Text = CStr(DataGridViewEvents.CurrentRow.Cells(colMail_Edit_This_Record3.Name).Value)
            frmEventsEditorMail.TextBox3Field.Text = CStr(DataGridViewEvents.CurrentRow.Cells(colMail_Edit_This_Field3.Name).Value)
            frmEventsEditorMail.ComboBoxParse4MessageOrSubject.Text = CStr(DataGridViewEvents.CurrentRow.Cells(colMail_Parse_This_Part4.Name).Value)
            frmEventsEditorMail.TextBox4After.Text = CStr(DataGridViewEvents.CurrentRow.Cells(colMail_Parse_After_This_Text4.Name).Value)
            frmEventsEditorMail.TextBox4Before.Text = CStr(DataGridViewEvents.CurrentRow.Cells(colMail_Parse_Before_This_Text4.Name).Value)
            frmEventsEditorMail.TextBox4RecordNumber.Text = CStr(DataGridViewEvents.CurrentRow.Cells(colMail_Edit_This_Record4.Name).Value)
            frmEventsEditorMail.TextBox4Field.Text = CStr(DataGridViewEvents.CurrentRow.Cells(colMail_Edit_This_Field4.Name).Value)
            frmEventsEditorMail.ComboBoxParse5MessageOrSubject.Text = CStr(DataGridViewEvents.CurrentRow.Cells(colMail_Parse_This_Part5.Name).Value)
            frmEventsEditorMail.TextBox5After.Text = CStr(DataGridViewEvents.CurrentRow.Cells(colMail_Parse_After_This_Text5.Name).Value)
            frmEventsEditorMail.TextBox5Before.Text = CStr(DataGridViewEvents.CurrentRow.Cells(colMail_Parse_Before_This_Text5.Name).Value)
            frmEventsEditorMail.TextBox5RecordNumber.Text = CStr(DataGridViewEvents.CurrentRow.Cells(colMail_Edit_This_Record5.Name).Value)
            frmEventsEditorMail.TextBox5Field.Text = CStr(DataGridViewEvents.CurrentRow.Cells(colMail_Edit_This_Field5.Name).Value)
            frmEventsEditorMail.ComboBoxParse6MessageOrSubject.Text = CStr(DataGridViewEvents.CurrentRow.Cells(colMail_Parse_This_Part6.Name).Value)
            frmEventsEditorMail.TextBox6After.Text = CStr(DataGridViewEvents.CurrentRow.Cells(colMail_Parse_After_This_Text6.Name).Value)
            frmEventsEditorMail.TextBox6Before.Text = CStr(DataGridViewEvents.CurrentRow.Cells(colMail_Parse_Before_This_Text6.Name).Value)
            frmEventsEditorMail.TextBox6RecordNumber.Text = CStr(DataGridViewEvents.CurrentRow.Cells(colMail_Edit_This_Record6.Name).Value)
            frmEventsEditorMail.TextBox6Field.Text = CStr(DataGridViewEvents.CurrentRow.Cells(colMail_Edit_This_Field6.Name).Value)
            frmEventsEditorMail.ComboBoxParse7MessageOrSubject.Text = CStr(DataGridViewEvents.CurrentRow.Cells(colMail_Parse_This_Part7.Name).Value)
            frmEventsEditorMail.TextBox7After.Text = CStr(DataGridViewEvents.CurrentRow.Cells(colMail_Parse_After_This_Text7.Name).Value)
            frmEventsEditorMail.TextBox7Before.Text = CStr(DataGridViewEvents.CurrentRow.Cells(colMail_Parse_Before_This_Text7.Name).Value)
            frmEventsEditorMail.TextBox7RecordNumber.Text = CStr(DataGridViewEvents.CurrentRow.Cells(colMail_Edit_This_Record7.Name).Value)
            frmEventsEditorMail.TextBox7Field.Text = CStr(DataGridViewEvents.CurrentRow.Cells(colMail_Edit_This_Field7.Name).Value)
            frmEventsEditorMail.ComboBoxParse8MessageOrSubject.Text = CStr(DataGridViewEvents.CurrentRow.Cells(colMail_Parse_This_Part8.Name).Value)
            frmEventsEditorMail.TextBox8After.Text = CStr(DataGridViewEvents.CurrentRow.Cells(colMail_Parse_After_This_Text8.Name).Value)
            frmEventsEditorMail.TextBox8Before.Text = CStr(DataGridViewEvents.CurrentRow.Cells(colMail_Parse_Before_This_Text8.Name).Value)
            frmEventsEditorMail.TextBox8RecordNumber.Text = CStr(DataGridViewEvents.CurrentRow.Cells(colMail_Edit_This_Record8.Name).Value)
            frmEventsEditorMail.TextBox8Field.Text = CStr(DataGridViewEvents.CurrentRow.Cells(colMail_Edit_This_Field8.Name).Value)
            frmEventsEditorMail.ComboBoxParse9MessageOrSubject.Text = CStr(DataGridViewEvents.CurrentRow.Cells(colMail_Parse_This_Part9.Name).Value)
            frmEventsEditorMail.TextBox9After.Text = CStr(DataGridViewEvents.CurrentRow.Cells(colMail_Parse_After_This_Text9.Name).Value)
            frmEventsEditorMail.TextBox9Before.Text = CStr(DataGridViewEvents.CurrentRow.Cells(colMail_Parse_Before_This_Text9.Name).Value)
            frmEventsEditorMail.TextBox9RecordNumber.Text = CStr(DataGridViewEvents.CurrentRow.Cells(colMail_Edit_This_Record9.Name).Value)
            frmEventsEditorMail.TextBox9Field.Text = CStr(DataGridViewEvents.CurrentRow.Cells(colMail_Edit_This_Field9.Name).Value)
            frmEventsEditorMail.ComboBoxParse10MessageOrSubject.Text = CStr(DataGridViewEvents.CurrentRow.Cells(colMail_Parse_This_Part10.Name).Value)
            frmEventsEditorMail.TextBox10After.Text = CStr(DataGridViewEvents.CurrentRow.Cells(colMail_Parse_After_This_Text10.Name).Value)
            frmEventsEditorMail.TextBox10Before.Text = CStr(DataGridViewEvents.CurrentRow.Cells(colMail_Parse_Before_This_Text10.Name).Value)
            frmEventsEditorMail.TextBox10RecordNumber.Text = CStr(DataGridViewEvents.CurrentRow.Cells(colMail_Edit_This_Record10.Name).Value)
            frmEventsEditorMail.TextBox10Field.Text = CStr(DataGridViewEvents.CurrentRow.Cells(colMail_Edit_This_Field10.Name).Value)
            ' The stored flag is turned into text and then converted with CBool, so a cell holding
            ' "True" checks the box and "False" clears it. VB's string-to-Boolean conversion also
            ' accepts numbers, so "0" clears and "1" checks, while other text raises
            ' InvalidCastException.
            frmEventsEditorMail.CheckBoxAutoReply.Checked = CBool(CStr(DataGridViewEvents.CurrentRow.Cells(colMail_Auto_Reply_To_From_Address.Name).Value))
            frmEventsEditorMail.CheckBoxDeleteEmailAfterFetch.Checked = CBool(CStr(DataGridViewEvents.CurrentRow.Cells(colMail_Delete_Email_After_Processing.Name).Value))
            ' The switch is on only when the cell text equals "Enabled". "Disabled", any other
            ' wording or an empty cell leave it off.
            frmEventsEditorMail.SwitchButtonEnableDisable.Value = (CStr(DataGridViewEvents.CurrentRow.Cells(colMail_Status.Name).Value) = "Enabled")

            ' The parent form is dimmed to the shared opacity setting while the editor is open and
            ' set back to 100 once the editor has closed, so both calls must stay around
            ' ShowDialog.
            Call SetFormOpacity(Me, jnFunctions.intOpacity)
            ' The editor is placed relative to this form and given the same caption label, so it
            ' appears as a child of the list it was opened from.
            frmEventsEditorMail.Location = GetChildFormLocation(Me)
            frmEventsEditorMail.Label1.Text = Me.Label1.Text
            ' ShowDialog blocks until the editor closes. Its DialogResult is kept in tr, but the
            ' decision to write back rests on strRuleName instead, so the editor signals a save by
            ' what it assigns to the shared variables, not by the result code.
            Dim tr As DialogResult = frmEventsEditorMail.ShowDialog()
            ' Disposing right after the dialog means the editor's controls are gone before the
            ' write-back. That is why the results are read from the shared variables rather than
            ' from the editor's text boxes.
            frmEventsEditorMail.Dispose()
            Call SetFormOpacity(Me, 100)

            ' Trim makes a name of only spaces count as blank. For example, "   " skips the whole
            ' write-back just as an untouched "" does, and the row keeps its previous values.
            If Trim(strRuleName) <> "" Then
                ' Every column is overwritten together, including ones the user did not change.
                ' The editor therefore has to assign all the shared variables when it saves,
                ' because any variable left blank clears its cell.
                DataGridViewEvents.CurrentRow.Cells(colMail_Rule_Name.Name).Value = strRuleName
                DataGridViewEvents.CurrentRow.Cells(colMail_Server.Name).Value = strMailServer
                DataGridViewEvents.CurrentRow.Cells(colMail_ID.Name).Value = strMailID
                DataGridViewEvents.CurrentRow.Cells(colMail_Password.Name).Value = EncryptString(strMailPassword, "")
                DataGridViewEvents.CurrentRow.Cells(colMail_SSL.Name).Value = strMailSSL
                DataGridViewEvents.CurrentRow.Cells(colMail_Port.Name).Value = strMailPort
                DataGridViewEvents.CurrentRow.Cells(colMail_Search_And_Or.Name).Value = strMailSearchAndOr
                DataGridViewEvents.CurrentRow.Cells(colMail_From_Address_Contains.Name).Value = strMailFromAddressContains
                DataGridViewEvents.CurrentRow.Cells(colMail_Message_Contains.Name).Value = strMailMessageContains
                DataGridViewEvents.CurrentRow.Cells(colMail_Subject_Contains.Name).Value = strMailSubjectContains
                DataGridViewEvents.CurrentRow.Cells(colMail_Edit_This_Batch.Name).Value = strEditThisBatch
                DataGridViewEvents.CurrentRow.Cells(colMail_Parse_This_Part.Name).Value = strMailParseThisPart1
                DataGridViewEvents.CurrentRow.Cells(colMail_Parse_After_This_Text.Name).Value = strMailParseAfterThisText1
                DataGridViewEvents.CurrentRow.Cells(colMail_Parse_Before_This_Text.Name).Value = strMailParseBeforeThisText1
                DataGridViewEvents.CurrentRow.Cells(colMail_Edit_This_Record.Name).Value = strEditThisRecord1
                DataGridViewEvents.CurrentRow.Cells(colMail_Edit_This_Field.Name).Value = strEditThisField1
                DataGridViewEvents.CurrentRow.Cells(colMail_Parse_This_Part2.Name).Value = strMailParseThisPart2
                DataGridViewEvents.CurrentRow.Cells(colMail_Parse_After_This_Text2.Name).Value = strMailParseAfterThisText2
                DataGridViewEvents.CurrentRow.Cells(colMail_Parse_Before_This_Text2.Name).Value = strMailParseBeforeThisText2
                DataGridViewEvents.CurrentRow.Cells(colMail_Edit_This_Record2.Name).Value = strEditThisRecord2
                DataGridViewEvents.CurrentRow.Cells(colMail_Edit_This_Field2.Name).Value = strEditThisField2
                DataGridViewEvents.CurrentRow.Cells(colMail_Parse_This_Part3.Name).Value = strMailParseThisPart3
                DataGridViewEvents.CurrentRow.Cells(colMail_Parse_After_This_Text3.Name).Value = strMailParseAfterThisText3
                DataGridViewEvents.CurrentRow.Cells(colMail_Parse_Before_This_Text3.Name).Value = strMailParseBeforeThisText3
                DataGridViewEvents.CurrentRow.Cells(colMail_Edit_This_Record3.Name).Value = strEditThisRecord3
                DataGridViewEvents.CurrentRow.Cells(colMail_Edit_This_Field3.Name).Value = strEditThisField3
                DataGridViewEvents.CurrentRow.Cells(colMail_Parse_This_Part4.Name).Value = strMailParseThisPart4
                DataGridViewEvents.CurrentRow.Cells(colMail_Parse_After_This_Text4.Name).Value = strMailParseAfterThisText4
                DataGridViewEvents.CurrentRow.Cells(colMail_Parse_Before_This_Text4.Name).Value = strMailParseBeforeThisText4
                DataGridViewEvents.CurrentRow.Cells(colMail_Edit_This_Record4.Name).Value = strEditThisRecord4
                DataGridViewEvents.CurrentRow.Cells(colMail_Edit_This_Field4.Name).Value = strEditThisField4
                DataGridViewEvents.CurrentRow.Cells(colMail_Parse_This_Part5.Name).Value = strMailParseThisPart5
                DataGridViewEvents.CurrentRow.Cells(colMail_Parse_After_This_Text5.Name).Value = strMailParseAfterThisText5
                DataGridViewEvents.CurrentRow.Cells(colMail_Parse_Before_This_Text5.Name).Value = strMailParseBeforeThisText5
                DataGridViewEvents.CurrentRow.Cells(colMail_Edit_This_Record5.Name).Value = strEditThisRecord5
                DataGridViewEvents.CurrentRow.Cells(colMail_Edit_This_Field5.Name).Value = strEditThisField5
                DataGridViewEvents.CurrentRow.Cells(colMail_Parse_This_Part6.Name).Value = strMailParseThisPart6
                DataGridViewEvents.CurrentRow.Cells(colMail_Parse_After_This_Text6.Name).Value = strMailParseAfterThisText6
                DataGridViewEvents.CurrentRow.Cells(colMail_Parse_Before_This_Text6.Name).Value = strMailParseBeforeThisText6
                DataGridViewEvents.CurrentRow.Cells(colMail_Edit_This_Record6.Name).Value = strEditThisRecord6
                DataGridViewEvents.CurrentRow.Cells(colMail_Edit_This_Field6.Name).Value = strEditThisField6
                DataGridViewEvents.CurrentRow.Cells(colMail_Parse_This_Part7.Name).Value = strMailParseThisPart7
                DataGridViewEvents.CurrentRow.Cells(colMail_Parse_After_This_Text7.Name).Value = strMailParseAfterThisText7
                DataGridViewEvents.CurrentRow.Cells(colMail_Parse_Before_This_Text7.Name).Value = strMailParseBeforeThisText7
                DataGridViewEvents.CurrentRow.Cells(colMail_Edit_This_Record7.Name).Value = strEditThisRecord7
                DataGridViewEvents.CurrentRow.Cells(colMail_Edit_This_Field7.Name).Value = strEditThisField7
                DataGridViewEvents.CurrentRow.Cells(colMail_Parse_This_Part8.Name).Value = strMailParseThisPart8
                DataGridViewEvents.CurrentRow.Cells(colMail_Parse_After_This_Text8.Name).Value = strMailParseAfterThisText8
                DataGridViewEvents.CurrentRow.Cells(colMail_Parse_Before_This_Text8.Name).Value = strMailParseBeforeThisText8
                DataGridViewEvents.CurrentRow.Cells(colMail_Edit_This_Record8.Name).Value = strEditThisRecord8
                DataGridViewEvents.CurrentRow.Cells(colMail_Edit_This_Field8.Name).Value = strEditThisField8
                DataGridViewEvents.CurrentRow.Cells(colMail_Parse_This_Part9.Name).Value = strMailParseThisPart9
                DataGridViewEvents.CurrentRow.Cells(colMail_Parse_After_This_Text9.Name).Value = strMailParseAfterThisText9
                DataGridViewEvents.CurrentRow.Cells(colMail_Parse_Before_This_Text9.Name).Value = strMailParseBeforeThisText9
                DataGridViewEvents.CurrentRow.Cells(colMail_Edit_This_Record9.Name).Value = strEditThisRecord9
                DataGridViewEvents.CurrentRow.Cells(colMail_Edit_This_Field9.Name).Value = strEditThisField9
                DataGridViewEvents.CurrentRow.Cells(colMail_Parse_This_Part10.Name).Value = strMailParseThisPart10
                DataGridViewEvents.CurrentRow.Cells(colMail_Parse_After_This_Text10.Name).Value = strMailParseAfterThisText10
                DataGridViewEvents.CurrentRow.Cells(colMail_Parse_Before_This_Text10.Name).Value = strMailParseBeforeThisText10
                DataGridViewEvents.CurrentRow.Cells(colMail_Edit_This_Record10.Name).Value = strEditThisRecord10
                DataGridViewEvents.CurrentRow.Cells(colMail_Edit_This_Field10.Name).Value = strEditThisField10
                ' The check box values come back as text in strAutoReplyToFromAddress and
                ' strDeleteEmailAfterProcessing. They must stay in a form CBool can read, since
                ' the next edit of this row converts them with CBool when loading the check boxes.
                DataGridViewEvents.CurrentRow.Cells(colMail_Auto_Reply_To_From_Address.Name).Value = strAutoReplyToFromAddress
                DataGridViewEvents.CurrentRow.Cells(colMail_Delete_Email_After_Processing.Name).Value = strDeleteEmailAfterProcessing
                ' strStatus is stored as raw text. The next edit turns the switch on only if this
                ' text equals "Enabled", so any other wording the editor writes will load as off.
                DataGridViewEvents.CurrentRow.Cells(colMail_Status.Name).Value = strStatus
                ' The date cells are written even though they were never sent to the editor. They
                ' end up as whatever the editor assigned to the two date variables, or empty if it
                ' assigned nothing.
                DataGridViewEvents.CurrentRow.Cells(colMail_Date_Created.Name).Value = strDateCreated
                DataGridViewEvents.CurrentRow.Cells(colMail_Date_Last_Updated.Name).Value = strDateLastUpdated
            End If

            ' Refresh and Focus run whether or not anything was written back, redrawing the row
            ' and returning keyboard focus to the grid after the modal editor has closed.
            DataGridViewEvents.Refresh()
            DataGridViewEvents.Focus()
        End If

    End Sub

End Class
