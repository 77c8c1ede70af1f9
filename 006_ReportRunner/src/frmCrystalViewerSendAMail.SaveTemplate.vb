' Saves the current email form as a named template. It first checks that a Constants folder exists
' under the settings folder; if not, it logs an error to History.txt, warns the user and stops.
' Otherwise it collects the subject, body, To/CC/BCC fields and a priority digit from the radio
' buttons, loads a list through GetPrintersList and adds an entry for the template name. It finds
' each field's column by header name and writes the values there. The list is then serialised and
' written to Constants\EmailTemplates.dat only when the text differs from the file's current
' contents.
Partial Class frmCrystalViewerSendAMail
    Inherits DevComponents.DotNetBar.Office2007Form

    Private Sub JnButtonSaveTemplate_Click(sender As Object, e As EventArgs)

        Dim lConstantsFolder As String = goMod.gcFso.BuildPath(goMod.gAppSettingsFolder, "Constants")
        ' Checking the folder first means the later write to Constants\EmailTemplates.dat is never
        ' tried against a missing folder, and the reason is recorded in History.txt before the
        ' user sees the message.
        If Not goMod.gcFso.FolderExists(goMod.gcFso.BuildPath(goMod.gAppSettingsFolder, "Constants")) Then
            goMod.gcsw.WriteToFile(goMod.gcFso.BuildPath(goMod.gAppSettingsFolder, "History.txt"), goMod.gcConst.gcLoglevelError, "User has folder access but the Constants folder is missing." & gcSwControl.gCrLf & _
                                      "User should contact their System Administrator to ensure the folder is shared to the user and exists on the network.")
            MsgBox("You have access to Settings folder but the Constants folder is missing." & gcSwControl.gCrLf & _
                                      "You should contact your System Administrator to ensure the folder is shared to you and exists on the network.", vbCritical + vbOKOnly, goMod.gcConst.cAppTitle)
            Exit Sub
        End If
        Dim lMessage As String = ""
        Dim lTemplatesArr As ArrayList = GetPrintersList()
        Dim lBodyText As String = RichTxtBoxMessage.Text
        Dim lSubject As String = JnTextBoxSubject.Text
        Dim lAddTo As String = JnTextBoxAddTo.Text
        Dim lAddCc As String = JnTextBoxAddCC.Text
        Dim lAddBcc As String = JnTextBoxAddBCC.Text
        Dim Priority As String = ""
        Dim lEmailItem As String = goMod.bbs(goMod.bbs(RichTxtBoxMessage.Text, goMod.csRTFEmptyLines), vbTab)


        ' Priority stays an empty string if no radio button is checked. The checks run in order 0
        ' to 5 and each overwrites the last, so if Mm2 and Mm4 were both checked the result would
        ' be "4".
        If (JnRadioButtonMm0.Checked = True) Then
            Priority = "0"
        End If
        If (JnRadioButtonMm1.Checked = True) Then
            Priority = "1"
        End If
        If (JnRadioButtonMm2.Checked = True) Then
            Priority = "2"
        End If
        If (JnRadioButtonMm3.Checked = True) Then
            Priority = "3"
        End If
        If (JnRadioButtonMm4.Checked = True) Then
            Priority = "4"
        End If
        If (JnRadioButtonMm5.Checked = True) Then
            Priority = "5"
        End If
        ' The entry added here is keyed by the template name, and its fields are filled by the
        ' InsertArrayItem calls below.
        Dim li As Integer = goMod.gcArr.AddNew(lTemplatesArr, goMod.bbs(RichTxtBoxTempName.Text))
        ' Each Search call finds a column position by its header text in the loaded list. Those
        ' positions decide where each InsertArrayItem call below writes its value.
        Dim lnColTotal As Integer = goMod.gcArr.Search(lTemplatesArr, "Template")
        Dim lnColSubject As Integer = goMod.gcArr.Search(lTemplatesArr, "Subject")
        Dim lnColBodyText As Integer = goMod.gcArr.Search(lTemplatesArr, "BodyText")
        Dim lnColAddTo As Integer = goMod.gcArr.Search(lTemplatesArr, "Add_To")
        Dim lnColAddCc As Integer = goMod.gcArr.Search(lTemplatesArr, "Add_CC")
        Dim lnColAddBcc As Integer = goMod.gcArr.Search(lTemplatesArr, "Add_BCC")
        Dim lnColPriority As Integer = goMod.gcArr.Search(lTemplatesArr, "Priority")
        Dim lnEmailItem As Integer = goMod.gcArr.Search(lTemplatesArr, "EmailItem")
        Dim lnSignature As Integer = goMod.gcArr.Search(lTemplatesArr, goMod.gcConst.cEmailSignature)

        ' The template name is written twice: once at the caption position and once under the
        ' Template column.
        goMod.gcArr.InsertArrayItem(lTemplatesArr, goMod.gcArr.CaptionPos, goMod.bbs(RichTxtBoxTempName.Text))
        goMod.gcArr.InsertArrayItem(lTemplatesArr, lnColTotal, goMod.bbs(RichTxtBoxTempName.Text))
        goMod.gcArr.InsertArrayItem(lTemplatesArr, lnColSubject, lSubject)
        goMod.gcArr.InsertArrayItem(lTemplatesArr, lnColBodyText, lBodyText)
        goMod.gcArr.InsertArrayItem(lTemplatesArr, lnColAddTo, lAddTo)
        goMod.gcArr.InsertArrayItem(lTemplatesArr, lnColAddCc, lAddCc)
        goMod.gcArr.InsertArrayItem(lTemplatesArr, lnColAddBcc, lAddBcc)
        goMod.gcArr.InsertArrayItem(lTemplatesArr, lnColPriority, Priority)
        goMod.gcArr.InsertArrayItem(lTemplatesArr, lnEmailItem, lEmailItem)
        ' lMessage is still empty at this point, so the signature column receives an empty string.
        goMod.gcArr.InsertArrayItem(lTemplatesArr, lnSignature, lMessage)

        ' The whole list, including the entries already loaded, is serialised into one string,
        ' which is then passed through bbs with the signature and RTF empty-line constants.
        lMessage = goMod.gcArr.ArrayToString(lTemplatesArr)
        lMessage = goMod.bbs(lMessage, goMod.gcConst.cEmailSignature, goMod.csRTFEmptyLines)

        ' CBool raises an error if the stored user-signature value cannot be converted to a
        ' Boolean.
        Dim lbUse As Boolean = CBool(goMod.gcArr.GetArrayItem(lTemplatesArr, goMod.gcConst.cbUserEmailSigature))
        lMessage = goMod.bbs(lMessage, goMod.gcConst.cbUserEmailSigature, lbUse)

        Dim lPrinterFile As String = goMod.gcFso.BuildPath(goMod.gAppSettingsFolder, "Constants\EmailTemplates.dat")
        ' Comparing against the file's current text skips the write when nothing has changed.
        If Not goMod.gcStr.StringsEqual(goMod.gcIo.ReadTextFile(lPrinterFile), lMessage) Then
            ' If the write fails, the handler logs the file path, shows a warning and exits. If it
            ' succeeds, the handler ends without any message.
            If Not goMod.gcIo.WriteTextFileEx(lPrinterFile, lMessage) Then
                goMod.gcSw.WriteToFile(goMod.bbs(goMod.gAppSettingsFolder, "\History.txt"), goMod.gcConst.gcLoglevelError, "Error Saving File - File: " & lPrinterFile)
                Dim lResponse As MsgBoxResult = MsgBox(goMod.bbs("Error saving template.  " & lMessage, gcSwControl.gCrLf, _
                                         "You will be unable to save this template ", _
                                         "for later use until the file access issue", _
                                         "has been resolved."), MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly)
                Exit Sub
            End If
        End If
    End Sub
End Class
