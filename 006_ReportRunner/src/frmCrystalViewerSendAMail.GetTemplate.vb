' Lets the user fill this mail form from a saved template file kept under the application settings
' folder. The first handler makes sure the template folder exists and lists its files. It shows
' the list in the shared frmActiveDirectoryGroups dialog, then reads the chosen file line by line
' into the form's fields. The second handler creates the folder and opens a path under it through
' ShellFileOpener.
Imports Singletons

Partial Class frmCrystalViewerSendAMail
    Inherits DevComponents.DotNetBar.Office2007Form

    Private Sub JnButtonGetTemplate_Click(sender As Object, e As EventArgs)

        ' The folder is created first so the file search below has a folder to read; an existing
        ' folder is left as it is.
        IO.Directory.CreateDirectory(My.Application.gAppSettingsFolder & StringResources.GetString(535444))

        ' If the folder is still missing, the same message goes to the user and to the log, and
        ' the handler returns before any dialog is shown.
        If Not IO.Directory.Exists(My.Application.gAppSettingsFolder & StringResources.GetString(535444)) Then
            jnFunctions.jnMsgBoxOKWarningExclamation(StringResources.GetString(535465) & My.Application.gAppSettingsFolder & StringResources.GetString(535560))
            ReportRunner.jnJNRRLogFileUpdate(StringResources.GetString(535465) & My.Application.gAppSettingsFolder & StringResources.GetString(535560))
            Return
        End If

        Dim fileNameList As ArrayList = New ArrayList()

        ' The same ArrayList is filled here, cut down to display names below, and later reused for
        ' the chosen file's lines.
        SelfHolder0514.FindFiles(My.Application.gAppSettingsFolder & StringResources.GetString(535444), StringResources.GetString(535926), fileNameList)

        For i As Integer = IntConstants.GetFlag(132756) To fileNameList.Count - IntConstants.GetFlag(132752) Step IntConstants.GetFlag(132760)
            fileNameList(i) = Replace(Convert.ToString(fileNameList(i)), My.Application.gAppSettingsFolder & StringResources.GetString(535786), "")
        Next

        ' The dialog height is derived from this form's height multiplied by a factor, so it
        ' scales with the mail form.
        My.Forms.frmActiveDirectoryGroups.Height = (Me.Height * IntConstants.GetIntFactor(132764))
        My.Forms.frmActiveDirectoryGroups.BindList(fileNameList)
        My.Forms.frmActiveDirectoryGroups.CheckedListBox1.SelectionMode = CType(IntConstants.GetFlag(132772), SelectionMode)
        My.Forms.frmActiveDirectoryGroups.CheckedListBox1.CheckOnClick = IntConstants.GetFlag(132776) <> 0

        My.Forms.frmActiveDirectoryGroups.ShowDialog(Me)

        ' A template is loaded only when the dialog's formatted selection differs from this
        ' resource string; otherwise no field is changed.
        If CompilerServices.Operators.CompareString(My.Forms.frmActiveDirectoryGroups.ListValuesFormatted, StringResources.GetString(573), IntConstants.GetFlag(132780) <> 0) <> 0 Then

            fileNameList.Clear()
            ' Trim removes surrounding spaces from the selection before it becomes part of the
            ' file path.
            TextFileLineReader.ReadLines(My.Application.gAppSettingsFolder & StringResources.GetString(535786) & Trim(My.Forms.frmActiveDirectoryGroups.ListValuesFormatted), fileNameList)

            If fileNameList.Count > IntConstants.GetFlag(132784) Then
                For ii As Integer = IntConstants.GetFlag(132792) To fileNameList.Count - IntConstants.GetFlag(132788) Step IntConstants.GetFlag(132860)
                    Select Case ii
                        Case 0
                            Me.TextBoxToAddress.Text = Convert.ToString(fileNameList(ii))
                        Case 1
                            Me.TextBoxCCAddress.Text = Convert.ToString(fileNameList(ii))
                        Case 2
                            Me.TextBoxBCCAddress.Text = Convert.ToString(fileNameList(ii))
                        Case 3
                            Me.TextBoxSubject.Text = Convert.ToString(fileNameList(ii))
                        Case 4
                            Me.TextBoxToName.Text = Convert.ToString(fileNameList(ii))
                        Case 5
                            Me.TextBoxFromAddress.Text = Convert.ToString(fileNameList(ii))
                        Case 6
                            Me.TextBoxFromName.Text = Convert.ToString(fileNameList(ii))
                        Case 7
                            Me.TextBoxAttachmentFileName.Text = Convert.ToString(fileNameList(ii))
                        Case 8
                            Dim tempVer As String = Convert.ToString(fileNameList(ii))

                            ' The format line must match one of these resource strings exactly; an
                            ' unmatched value leaves every radio button unchanged.
                            If CompilerServices.Operators.CompareString(tempVer, StringResources.GetString(214276), IntConstants.GetFlag(132796) <> 0) = 0 Then
                                Me.RadioButtonPDF.Checked = IntConstants.GetFlag(132800) <> 0
                            ElseIf CompilerServices.Operators.CompareString(tempVer, StringResources.GetString(532659), IntConstants.GetFlag(132804) <> 0) = 0 Then
                                Me.RadioButtonPDFBookmarks.Checked = IntConstants.GetFlag(132808) <> 0
                            ElseIf CompilerServices.Operators.CompareString(tempVer, StringResources.GetString(532497), IntConstants.GetFlag(132812) <> 0) = 0 Then
                                Me.RadioButtonExcel.Checked = IntConstants.GetFlag(132816) <> 0
                            ElseIf CompilerServices.Operators.CompareString(tempVer, StringResources.GetString(532421), IntConstants.GetFlag(132820) <> 0) = 0 Then
                                Me.RadioButtonExcelDataOnly.Checked = IntConstants.GetFlag(132824) <> 0
                            ElseIf CompilerServices.Operators.CompareString(tempVer, StringResources.GetString(532341), IntConstants.GetFlag(132828) <> 0) = 0 Then
                                Me.RadioButtonCSVWithQuotes.Checked = IntConstants.GetFlag(132832) <> 0
                            ElseIf CompilerServices.Operators.CompareString(tempVer, StringResources.GetString(532255), IntConstants.GetFlag(132836) <> 0) = 0 Then
                                Me.RadioButtonCSVNoQuotes.Checked = IntConstants.GetFlag(132840) <> 0
                            ElseIf CompilerServices.Operators.CompareString(tempVer, StringResources.GetString(532557), IntConstants.GetFlag(132844) <> 0) = 0 Then
                                Me.RadioButtonCRReports.Checked = IntConstants.GetFlag(132848) <> 0
                            ElseIf CompilerServices.Operators.CompareString(tempVer, StringResources.GetString(535659), IntConstants.GetFlag(132852) <> 0) = 0 Then
                                Me.RadioButtonMicrosoftDOC.Checked = IntConstants.GetFlag(132856) <> 0
                            End If

                        Case 9
                            Me.TextBoxMailMessage.Text = Convert.ToString(fileNameList(ii)) & StringResources.GetString(207922)
                        Case Else
                            Me.TextBoxMailMessage.Text = Me.TextBoxMailMessage.Text & Convert.ToString(fileNameList(ii)) & StringResources.GetString(207922)
                    End Select
                Next
            End If

        End If

        ' Disposing the default instance makes the next My.Forms access create a fresh dialog, so
        ' no list or selection carries over to the next run.
        My.Forms.frmActiveDirectoryGroups.Dispose()
    End Sub

    Private Sub ButtonItemOpenTemplateDirectory_Click(sender As Object, e As EventArgs)
        ' Creates the template folder before opening the path, so the call has something to open
        ' even on first use.
        IO.Directory.CreateDirectory(My.Application.gAppSettingsFolder & StringResources.GetString(535444))
        ShellFileOpener.OpenFile(My.Application.gAppSettingsFolder & StringResources.GetString(535786), IntConstants.GetFlag(132864) <> 0)
    End Sub

End Class
