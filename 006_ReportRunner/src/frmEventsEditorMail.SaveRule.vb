' Validates the mail rule editor's input and, once every check passes, copies the rule into fields
' of frmEventsListMail and closes this form. Each check shows a message, moves focus to the
' control at fault and exits, so nothing is written unless all checks pass. Text values are
' trimmed, and most are also run through DataFunctions.EscapeSQL. Combo box choices, the two check
' boxes and the enable switch are stored without escaping. Option Compare Text makes the string
' comparisons in this file case-insensitive.
Option Compare Text

Imports Microsoft.Win32.TaskScheduler
Imports CodeFluent.Runtime
Imports CodeFluent.Runtime.Utilities
Imports Report_Runner.Utility
Imports System.Windows.Forms

Partial Public Class frmEventsEditorMail
    Inherits DevComponents.DotNetBar.Office2007Form
    
    ''' <summary>
    ''' Every early Exit Sub comes before the first assignment to frmEventsListMail. A rejected
    ''' click therefore changes none of that form's fields and leaves this form open.
    ''' </summary>
    Private Sub JnButtonOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) 
        
        ' strLastButton is cleared before any validation runs, so it is reset even when the click
        ' is then rejected.
        strLastButton = ""
        
        ' Trim makes a name that holds only spaces count as empty. The rule name is the only field
        ' checked whatever the switch state.
        If Trim(TextBoxRuleName.Text) = "" Then
            DevComponents.DotNetBar.MessageBoxEx.Show(ReportStrings.sTextBoxShouldNotBeEmpty)
            TextBoxRuleName.Focus()
            Exit Sub
        End If
        
        ' The server and batch template are required only for an enabled rule, so a disabled rule
        ' can be saved with them blank.
        If SwitchButtonEnableDisable.Checked Then
            ' The server is checked before the template. If both are blank, only the server
            ' message appears, and the template is flagged on the next click.
            If Trim(TextBoxServer.Text) = "" Then
                DevComponents.DotNetBar.MessageBoxEx.Show("The mail server should not be empty.")
                TextBoxServer.Focus()
                Exit Sub
            End If
            If Trim(TextBoxBatchTemplate.Text) = "" Then
                DevComponents.DotNetBar.MessageBoxEx.Show("The batch template should not be empty.")
                TextBoxBatchTemplate.Focus()
                Exit Sub
            End If
        End If
        
        ' Only parse slots 1 to 3 require a numeric record number, and only when their part combo
        ' has text. Slots 4 to 10 are saved without this check. IsNumeric accepts values such as 2
        ' or 1.5 but rejects an empty box, so choosing a part forces a record number.
        If ComboBoxParse1MessageOrSubject.Text <> "" Then
            If Not IsNumeric(Trim(TextBox1RecordNumber.Text)) Then
                DevComponents.DotNetBar.MessageBoxEx.Show("Please enter a number.")
                TextBox1RecordNumber.Focus()
                Exit Sub
            End If
        End If
        If ComboBoxParse2MessageOrSubject.Text <> "" Then
            If Not IsNumeric(Trim(TextBox2RecordNumber.Text)) Then
                DevComponents.DotNetBar.MessageBoxEx.Show("Please enter a number.")
                TextBox2RecordNumber.Focus()
                Exit Sub
            End If
        End If
        If ComboBoxParse3MessageOrSubject.Text <> "" Then
            If Not IsNumeric(Trim(TextBox3RecordNumber.Text)) Then
                DevComponents.DotNetBar.MessageBoxEx.Show("Please enter a number.")
                TextBox3RecordNumber.Focus()
                Exit Sub
            End If
        End If
        
        ' Trim is applied to the result of EscapeSQL rather than to the raw text. The same order
        ' is used for every escaped field below.
        frmEventsListMail.strRuleName = Trim(DataFunctions.EscapeSQL(TextBoxRuleName.Text))
        frmEventsListMail.strMailServer = Trim(DataFunctions.EscapeSQL(TextBoxServer.Text))
        frmEventsListMail.strMailID = Trim(DataFunctions.EscapeSQL(TextBoxAuthenticationID.Text))
        frmEventsListMail.strMailPassword = Trim(DataFunctions.EscapeSQL(TextBoxAuthenticationPassword.Text))
        ' The SSL and search combo values are only trimmed and never escaped, as are the
        ' parse-part combos further down.
        frmEventsListMail.strMailSSL = Trim(ComboBoxUseSSL.Text)
        frmEventsListMail.strMailPort = Trim(DataFunctions.EscapeSQL(TextBoxPort.Text))
        frmEventsListMail.strMailSearchAndOr = Trim(ComboBoxSearchAndOr.Text)
        frmEventsListMail.strMailFromAddressContains = Trim(DataFunctions.EscapeSQL(TextBoxAddressContains.Text))
        frmEventsListMail.strMailMessageContains = Trim(DataFunctions.EscapeSQL(TextBoxMessageContains.Text))
        frmEventsListMail.strMailSubjectContains = Trim(DataFunctions.EscapeSQL(TextBoxSubjectContains.Text))
        ' The batch template is stored in strEditThisBatch.
        frmEventsListMail.strEditThisBatch = Trim(DataFunctions.EscapeSQL(TextBoxBatchTemplate.Text))
        
        ' Each of the ten parse slots writes the same five values: which part to parse, the text
        ' after and before, the record number and the field. A slot whose combo is empty still
        ' stores whatever its other boxes hold.
        frmEventsListMail.strMailParseThisPart1 = Trim(ComboBoxParse1MessageOrSubject.Text)
        frmEventsListMail.strMailParseAfterThisText1 = Trim(DataFunctions.EscapeSQL(TextBox1After.Text))
        frmEventsListMail.strMailParseBeforeThisText1 = Trim(DataFunctions.EscapeSQL(TextBox1Before.Text))
        ' The record number is stored as text, not converted to a number. It passed IsNumeric only
        ' if slot 1 had a part chosen.
        frmEventsListMail.strEditThisRecord1 = Trim(DataFunctions.EscapeSQL(TextBox1RecordNumber.Text))
        frmEventsListMail.strEditThisField1 = Trim(DataFunctions.EscapeSQL(TextBox1Field.Text))
        
        frmEventsListMail.strMailParseThisPart2 = Trim(ComboBoxParse2MessageOrSubject.Text)
        frmEventsListMail.strMailParseAfterThisText2 = Trim(DataFunctions.EscapeSQL(TextBox2After.Text))
        frmEventsListMail.strMailParseBeforeThisText2 = Trim(DataFunctions.EscapeSQL(TextBox2Before.Text))
        frmEventsListMail.strEditThisRecord2 = Trim(DataFunctions.EscapeSQL(TextBox2RecordNumber.Text))
        frmEventsListMail.strEditThisField2 = Trim(DataFunctions.EscapeSQL(TextBox2Field.Text))
        
        frmEventsListMail.strMailParseThisPart3 = Trim(ComboBoxParse3MessageOrSubject.Text)
        frmEventsListMail.strMailParseAfterThisText3 = Trim(DataFunctions.EscapeSQL(TextBox3After.Text))
        frmEventsListMail.strMailParseBeforeThisText3 = Trim(DataFunctions.EscapeSQL(TextBox3Before.Text))
        frmEventsListMail.strEditThisRecord3 = Trim(DataFunctions.EscapeSQL(TextBox3RecordNumber.Text))
        frmEventsListMail.strEditThisField3 = Trim(DataFunctions.EscapeSQL(TextBox3Field.Text))
        
        frmEventsListMail.strMailParseThisPart4 = Trim(ComboBoxParse4MessageOrSubject.Text)
        frmEventsListMail.strMailParseAfterThisText4 = Trim(DataFunctions.EscapeSQL(TextBox4After.Text))
        frmEventsListMail.strMailParseBeforeThisText4 = Trim(DataFunctions.EscapeSQL(TextBox4Before.Text))
        ' No numeric check covers slots 4 to 10, so any text typed here is stored as it is.
        frmEventsListMail.strEditThisRecord4 = Trim(DataFunctions.EscapeSQL(TextBox4RecordNumber.Text))
        frmEventsListMail.strEditThisField4 = Trim(DataFunctions.EscapeSQL(TextBox4Field.Text))
        
        frmEventsListMail.strMailParseThisPart5 = Trim(ComboBoxParse5MessageOrSubject.Text)
        frmEventsListMail.strMailParseAfterThisText5 = Trim(DataFunctions.EscapeSQL(TextBox5After.Text))
        frmEventsListMail.strMailParseBeforeThisText5 = Trim(DataFunctions.EscapeSQL(TextBox5Before.Text))
        frmEventsListMail.strEditThisRecord5 = Trim(DataFunctions.EscapeSQL(TextBox5RecordNumber.Text))
        frmEventsListMail.strEditThisField5 = Trim(DataFunctions.EscapeSQL(TextBox5Field.Text))
        
        frmEventsListMail.strMailParseThisPart6 = Trim(ComboBoxParse6MessageOrSubject.Text)
        frmEventsListMail.strMailParseAfterThisText6 = Trim(DataFunctions.EscapeSQL(TextBox6After.Text))
        frmEventsListMail.strMailParseBeforeThisText6 = Trim(DataFunctions.EscapeSQL(TextBox6Before.Text))
        frmEventsListMail.strEditThisRecord6 = Trim(DataFunctions.EscapeSQL(TextBox6RecordNumber.Text))
        frmEventsListMail.strEditThisField6 = Trim(DataFunctions.EscapeSQL(TextBox6Field.Text))
        
        frmEventsListMail.strMailParseThisPart7 = Trim(ComboBoxParse7MessageOrSubject.Text)
        frmEventsListMail.strMailParseAfterThisText7 = Trim(DataFunctions.EscapeSQL(TextBox7After.Text))
        frmEventsListMail.strMailParseBeforeThisText7 = Trim(DataFunctions.EscapeSQL(TextBox7Before.Text))
        frmEventsListMail.strEditThisRecord7 = Trim(DataFunctions.EscapeSQL(TextBox7RecordNumber.Text))
        frmEventsListMail.strEditThisField7 = Trim(DataFunctions.EscapeSQL(TextBox7Field.Text))
        
        frmEventsListMail.strMailParseThisPart8 = Trim(ComboBoxParse8MessageOrSubject.Text)
        frmEventsListMail.strMailParseAfterThisText8 = Trim(DataFunctions.EscapeSQL(TextBox8After.Text))
        frmEventsListMail.strMailParseBeforeThisText8 = Trim(DataFunctions.EscapeSQL(TextBox8Before.Text))
        frmEventsListMail.strEditThisRecord8 = Trim(DataFunctions.EscapeSQL(TextBox8RecordNumber.Text))
        frmEventsListMail.strEditThisField8 = Trim(DataFunctions.EscapeSQL(TextBox8Field.Text))
        
        frmEventsListMail.strMailParseThisPart9 = Trim(ComboBoxParse9MessageOrSubject.Text)
        frmEventsListMail.strMailParseAfterThisText9 = Trim(DataFunctions.EscapeSQL(TextBox9After.Text))
        frmEventsListMail.strMailParseBeforeThisText9 = Trim(DataFunctions.EscapeSQL(TextBox9Before.Text))
        frmEventsListMail.strEditThisRecord9 = Trim(DataFunctions.EscapeSQL(TextBox9RecordNumber.Text))
        frmEventsListMail.strEditThisField9 = Trim(DataFunctions.EscapeSQL(TextBox9Field.Text))
        
        frmEventsListMail.strMailParseThisPart10 = Trim(ComboBoxParse10MessageOrSubject.Text)
        frmEventsListMail.strMailParseAfterThisText10 = Trim(DataFunctions.EscapeSQL(TextBox10After.Text))
        frmEventsListMail.strMailParseBeforeThisText10 = Trim(DataFunctions.EscapeSQL(TextBox10Before.Text))
        frmEventsListMail.strEditThisRecord10 = Trim(DataFunctions.EscapeSQL(TextBox10RecordNumber.Text))
        frmEventsListMail.strEditThisField10 = Trim(DataFunctions.EscapeSQL(TextBox10Field.Text))
        
        ' An unchecked box is stored as "FALSE".
        If CheckBoxAutoReply.Checked Then
            frmEventsListMail.strAutoReplyToFromAddress = "TRUE"
        Else
            frmEventsListMail.strAutoReplyToFromAddress = "FALSE"
        End If
        
        ' This uses the same "TRUE"/"FALSE" strings as the auto-reply flag, so both flags are read
        ' the same way.
        If CheckBoxDeleteEmailAfterFetch.Checked Then
            frmEventsListMail.strDeleteEmailAfterProcessing = "TRUE"
        Else
            frmEventsListMail.strDeleteEmailAfterProcessing = "FALSE"
        End If
        
        ' The status comes from the same switch that gated the server and template checks. A rule
        ' saved as "Enabled" therefore always has a non-blank server and template.
        If SwitchButtonEnableDisable.Checked Then
            frmEventsListMail.strStatus = "Enabled"
        Else
            frmEventsListMail.strStatus = "Disabled"
        End If
        
        ' The date and the time come from two separate calls to Now and are joined by one space.
        ' Both parts follow the current culture's short date and long time formats.
        frmEventsListMail.strDateLastUpdated = Now.ToShortDateString() & " " & Now.ToLongTimeString()
        ' Close runs only after every field is set, so the list form's values are complete by the
        ' time this form closes.
        Me.Close()
        
    End Sub
    
End Class
