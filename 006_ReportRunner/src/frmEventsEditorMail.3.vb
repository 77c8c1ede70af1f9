Option Compare Text

Imports Microsoft.Win32.TaskScheduler
Imports CodeFluent.Runtime
Imports CodeFluent.Runtime.Utilities
Imports Report_Runner.Utility
Imports System.Windows.Forms

Partial Public Class frmEventsEditorMail
    Inherits DevComponents.DotNetBar.Office2007Form
    
    ''' <summary>
    ''' Validates the entries, copies every setting into shared fields on frmEventsListMail, then
    ''' closes. Each failed check focuses the offending control and exits before any field is
    ''' written, so an invalid entry leaves the list form's values unchanged.
    ''' </summary>
    Private Sub JnButtonOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) 
        
        ' Cleared before validation, so it is reset even when a check below fails and the form
        ' stays open.
        strLastButton = ""
        
        If Trim(JnTextBoxRuleName.Text) = "" Then
            DevComponents.DotNetBar.MessageBoxEx.Show(ReportStrings.sTextBoxShouldNotBeEmpty)
            JnTextBoxRuleName.Focus()
            Exit Sub
        End If
        
        ' The server and security lock are required only for an enabled rule, so a disabled rule
        ' can be saved with them blank.
        If chkEnable.Checked Then
            If Trim(JnTextBoxMailServer.Text) = "" Then
                DevComponents.DotNetBar.MessageBoxEx.Show("The mail server should not be empty.")
                JnTextBoxMailServer.Focus()
                Exit Sub
            End If
            If Trim(JnComboBoxSecurityLock.Text) = "" Then
                DevComponents.DotNetBar.MessageBoxEx.Show("The security lock should not be empty.")
                JnComboBoxSecurityLock.Focus()
                Exit Sub
            End If
        End If
        
        ' Only extraction slots 1 to 3 get this numeric check; slots 4 to 10 are passed on without
        ' it.
        If chkParseName.Text <> "" Then
            If Not IsNumeric(Trim(TextBoxExtractMailNameVariableName1.Text)) Then
                DevComponents.DotNetBar.MessageBoxEx.Show("Please enter a number.")
                TextBoxExtractMailNameVariableName1.Focus()
                Exit Sub
            End If
        End If
        If chkParseExtract2.Text <> "" Then
            If Not IsNumeric(Trim(TextBoxExtractMailNameVariableName2.Text)) Then
                DevComponents.DotNetBar.MessageBoxEx.Show("Please enter a number.")
                TextBoxExtractMailNameVariableName2.Focus()
                Exit Sub
            End If
        End If
        If chkParseExtract3.Text <> "" Then
            If Not IsNumeric(Trim(TextBoxExtractMailNameVariableName3.Text)) Then
                DevComponents.DotNetBar.MessageBoxEx.Show("Please enter a number.")
                TextBoxExtractMailNameVariableName3.Focus()
                Exit Sub
            End If
        End If
        
        ' Text values reach frmEventsListMail already run through EscapeSQL and trimmed.
        frmEventsListMail.strRuleName = Trim(DataFunctions.EscapeSQL(JnTextBoxRuleName.Text))
        frmEventsListMail.strMailServer = Trim(DataFunctions.EscapeSQL(JnTextBoxMailServer.Text))
        frmEventsListMail.strMailID = Trim(DataFunctions.EscapeSQL(JnTextBoxMailID.Text))
        frmEventsListMail.strMailPassword = Trim(DataFunctions.EscapeSQL(JnTextBoxMailPassword.Text))
        ' CStr of a Boolean gives "True" or "False", unlike the "TRUE"/"FALSE" stored for
        ' auto-reply and delete. Under Option Compare Text, "=" comparisons in this file ignore
        ' that case difference.
        frmEventsListMail.strMailSSL = Trim(CStr(chkSSL.Checked))
        frmEventsListMail.strMailPort = Trim(DataFunctions.EscapeSQL(JnTextBoxMailPort.Text))
        frmEventsListMail.strMailSearchAndOr = Trim(CStr(chkAndSearch.Checked))
        frmEventsListMail.strMailFromAddressContains = Trim(DataFunctions.EscapeSQL(JnTextBoxMailFromAddress.Text))
        frmEventsListMail.strMailMessageContains = Trim(DataFunctions.EscapeSQL(JnTextBoxMailMessage.Text))
        frmEventsListMail.strMailSubjectContains = Trim(DataFunctions.EscapeSQL(JnTextBoxMailSubject.Text))
        ' The security lock selection is stored in strEditThisBatch.
        frmEventsListMail.strEditThisBatch = Trim(DataFunctions.EscapeSQL(JnComboBoxSecurityLock.Text))
        
        ' Each of the ten slots writes the same five fields. The VariableName box goes to
        ' strEditThisRecord, and the FieldName box goes to strEditThisField.
        frmEventsListMail.strMailParseThisPart1 = Trim(CStr(chkParseName.Checked))
        frmEventsListMail.strMailParseAfterThisText1 = Trim(DataFunctions.EscapeSQL(TextBoxExtractMailNameParseAfterThisText1.Text))
        frmEventsListMail.strMailParseBeforeThisText1 = Trim(DataFunctions.EscapeSQL(TextBoxExtractMailNameParseBeforeThisText1.Text))
        ' For slots 1 to 3 this value has passed the IsNumeric check above. Because the check ran
        ' on the trimmed text, surrounding spaces did not affect it.
        frmEventsListMail.strEditThisRecord1 = Trim(DataFunctions.EscapeSQL(TextBoxExtractMailNameVariableName1.Text))
        frmEventsListMail.strEditThisField1 = Trim(DataFunctions.EscapeSQL(TextBoxExtractMailNameFieldName1.Text))
        
        frmEventsListMail.strMailParseThisPart2 = Trim(CStr(chkParseExtract2.Checked))
        frmEventsListMail.strMailParseAfterThisText2 = Trim(DataFunctions.EscapeSQL(TextBoxExtractMailNameParseAfterThisText2.Text))
        frmEventsListMail.strMailParseBeforeThisText2 = Trim(DataFunctions.EscapeSQL(TextBoxExtractMailNameParseBeforeThisText2.Text))
        frmEventsListMail.strEditThisRecord2 = Trim(DataFunctions.EscapeSQL(TextBoxExtractMailNameVariableName2.Text))
        frmEventsListMail.strEditThisField2 = Trim(DataFunctions.EscapeSQL(TextBoxExtractMailNameFieldName2.Text))
        
        frmEventsListMail.strMailParseThisPart3 = Trim(CStr(chkParseExtract3.Checked))
        frmEventsListMail.strMailParseAfterThisText3 = Trim(DataFunctions.EscapeSQL(TextBoxExtractMailNameParseAfterThisText3.Text))
        frmEventsListMail.strMailParseBeforeThisText3 = Trim(DataFunctions.EscapeSQL(TextBoxExtractMailNameParseBeforeThisText3.Text))
        frmEventsListMail.strEditThisRecord3 = Trim(DataFunctions.EscapeSQL(TextBoxExtractMailNameVariableName3.Text))
        frmEventsListMail.strEditThisField3 = Trim(DataFunctions.EscapeSQL(TextBoxExtractMailNameFieldName3.Text))
        
        frmEventsListMail.strMailParseThisPart4 = Trim(CStr(chkParseExtract4.Checked))
        frmEventsListMail.strMailParseAfterThisText4 = Trim(DataFunctions.EscapeSQL(TextBoxExtractMailNameParseAfterThisText4.Text))
        frmEventsListMail.strMailParseBeforeThisText4 = Trim(DataFunctions.EscapeSQL(TextBoxExtractMailNameParseBeforeThisText4.Text))
        frmEventsListMail.strEditThisRecord4 = Trim(DataFunctions.EscapeSQL(TextBoxExtractMailNameVariableName4.Text))
        frmEventsListMail.strEditThisField4 = Trim(DataFunctions.EscapeSQL(TextBoxExtractMailNameFieldName4.Text))
        
        frmEventsListMail.strMailParseThisPart5 = Trim(CStr(chkParseExtract5.Checked))
        frmEventsListMail.strMailParseAfterThisText5 = Trim(DataFunctions.EscapeSQL(TextBoxExtractMailNameParseAfterThisText5.Text))
        frmEventsListMail.strMailParseBeforeThisText5 = Trim(DataFunctions.EscapeSQL(TextBoxExtractMailNameParseBeforeThisText5.Text))
        frmEventsListMail.strEditThisRecord5 = Trim(DataFunctions.EscapeSQL(TextBoxExtractMailNameVariableName5.Text))
        frmEventsListMail.strEditThisField5 = Trim(DataFunctions.EscapeSQL(TextBoxExtractMailNameFieldName5.Text))
        
        frmEventsListMail.strMailParseThisPart6 = Trim(CStr(chkParseExtract6.Checked))
        frmEventsListMail.strMailParseAfterThisText6 = Trim(DataFunctions.EscapeSQL(TextBoxExtractMailNameParseAfterThisText6.Text))
        frmEventsListMail.strMailParseBeforeThisText6 = Trim(DataFunctions.EscapeSQL(TextBoxExtractMailNameParseBeforeThisText6.Text))
        frmEventsListMail.strEditThisRecord6 = Trim(DataFunctions.EscapeSQL(TextBoxExtractMailNameVariableName6.Text))
        frmEventsListMail.strEditThisField6 = Trim(DataFunctions.EscapeSQL(TextBoxExtractMailNameFieldName6.Text))
        
        frmEventsListMail.strMailParseThisPart7 = Trim(CStr(chkParseExtract7.Checked))
        frmEventsListMail.strMailParseAfterThisText7 = Trim(DataFunctions.EscapeSQL(TextBoxExtractMailNameParseAfterThisText7.Text))
        frmEventsListMail.strMailParseBeforeThisText7 = Trim(DataFunctions.EscapeSQL(TextBoxExtractMailNameParseBeforeThisText7.Text))
        frmEventsListMail.strEditThisRecord7 = Trim(DataFunctions.EscapeSQL(TextBoxExtractMailNameVariableName7.Text))
        frmEventsListMail.strEditThisField7 = Trim(DataFunctions.EscapeSQL(TextBoxExtractMailNameFieldName7.Text))
        
        frmEventsListMail.strMailParseThisPart8 = Trim(CStr(chkParseExtract8.Checked))
        frmEventsListMail.strMailParseAfterThisText8 = Trim(DataFunctions.EscapeSQL(TextBoxExtractMailNameParseAfterThisText8.Text))
        frmEventsListMail.strMailParseBeforeThisText8 = Trim(DataFunctions.EscapeSQL(TextBoxExtractMailNameParseBeforeThisText8.Text))
        frmEventsListMail.strEditThisRecord8 = Trim(DataFunctions.EscapeSQL(TextBoxExtractMailNameVariableName8.Text))
        frmEventsListMail.strEditThisField8 = Trim(DataFunctions.EscapeSQL(TextBoxExtractMailNameFieldName8.Text))
        
        frmEventsListMail.strMailParseThisPart9 = Trim(CStr(chkParseExtract9.Checked))
        frmEventsListMail.strMailParseAfterThisText9 = Trim(DataFunctions.EscapeSQL(TextBoxExtractMailNameParseAfterThisText9.Text))
        frmEventsListMail.strMailParseBeforeThisText9 = Trim(DataFunctions.EscapeSQL(TextBoxExtractMailNameParseBeforeThisText9.Text))
        frmEventsListMail.strEditThisRecord9 = Trim(DataFunctions.EscapeSQL(TextBoxExtractMailNameVariableName9.Text))
        frmEventsListMail.strEditThisField9 = Trim(DataFunctions.EscapeSQL(TextBoxExtractMailNameFieldName9.Text))
        
        frmEventsListMail.strMailParseThisPart10 = Trim(CStr(chkParseExtract10.Checked))
        frmEventsListMail.strMailParseAfterThisText10 = Trim(DataFunctions.EscapeSQL(TextBoxExtractMailNameParseAfterThisText10.Text))
        frmEventsListMail.strMailParseBeforeThisText10 = Trim(DataFunctions.EscapeSQL(TextBoxExtractMailNameParseBeforeThisText10.Text))
        frmEventsListMail.strEditThisRecord10 = Trim(DataFunctions.EscapeSQL(TextBoxExtractMailNameVariableName10.Text))
        frmEventsListMail.strEditThisField10 = Trim(DataFunctions.EscapeSQL(TextBoxExtractMailNameFieldName10.Text))
        
        ' Any selection other than Options.Yes, including no selection, is stored as "FALSE".
        If JnComboBoxAutoReply.SelectedValue = Options.Yes Then
            frmEventsListMail.strAutoReplyToFromAddress = "TRUE"
        Else
            frmEventsListMail.strAutoReplyToFromAddress = "FALSE"
        End If
        
        If JnComboBoxDeleteEmailAfterProcess.SelectedValue = Options.Yes Then
            frmEventsListMail.strDeleteEmailAfterProcessing = "TRUE"
        Else
            frmEventsListMail.strDeleteEmailAfterProcessing = "FALSE"
        End If
        
        ' The status is saved as the words "Enabled" or "Disabled", not a Boolean.
        If chkEnable.Checked Then
            frmEventsListMail.strStatus = "Enabled"
        Else
            frmEventsListMail.strStatus = "Disabled"
        End If
        
        ' The short date and long time formats follow the current culture, so this text is for
        ' display. It may not sort or parse the same way on another machine.
        frmEventsListMail.strDateLastUpdated = Now.ToShortDateString() & " " & Now.ToLongTimeString()
        ' Close runs only after every field has been written. Each early exit above leaves the
        ' editor open for correction.
        Me.Close()
        
    End Sub
    
End Class
