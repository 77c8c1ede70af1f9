' Handles saving and closing for the text editor form. Save deletes the file named in lblFileName
' when the text is blank; otherwise it writes the text there, and for .SQL files it may add a
' marker line first. It then closes the form. After a successful write, six fixed INI settings in
' that same file are encrypted in place, each under a named mutex. The closing handler reads
' strLastButton and bNeedToSaveTextEditorFileAfterChanges to decide whether to offer to keep
' editing and whether to delete a new file.
Imports DevComponents.DotNetBar
Imports jnWindowsControlsLibrary46

Partial Public Class frmTextEditor
    Inherits Office2007Form

    ''' <summary>
    ''' Settings are saved on every close, including one the user then cancels.
    ''' </summary>
    Private Sub frmTextEditor_FormClosing(sender As Object, e As FormClosingEventArgs)

        SaveEditorWindowSettings()

        ' Save clears strLastButton before it closes, so closing after a save never reaches this
        ' prompt.
        If strLastButton = "Cancel" And bNeedToSaveTextEditorFileAfterChanges Then

            ' Answering Yes stops the close.
            If MessageBoxEx.Show("The changes have not been saved. Keep editing?", "", MessageBoxButtons.YesNo) = DialogResult.Yes Then
                e.Cancel = True
            End If

        End If

        ' This runs after the prompt because the prompt may set e.Cancel. If the user keeps
        ' editing, the new file must survive.
        If strLastButton = "Cancel" And bFileIsNewSoDeleteOnCancel And Not e.Cancel Then
            DeleteFileAnyway(lblFileName.Text)
        End If

    End Sub

    Private Sub JnButtonEditorSave_Click(sender As Object, e As EventArgs)
        strLastButton = ""

        ' Text of only spaces or line breaks counts as empty, because it is trimmed before the
        ' compare.
        If txtEditorScreenLoad.Text.Trim() = "" Then
            ShowInfoMessage("The file is empty and will be deleted.")
            DeleteFileAnyway(lblFileName.Text.Trim())
            bNeedToSaveTextEditorFileAfterChanges = True
            Close()
            Exit Sub
        End If

        ' The suffix compare is exact and case-sensitive, while the searches in the text below
        ' ignore case.
        If strFileNameSuffix = ".SQL" Then
            If txtEditorScreenLoad.Text.ToUpper().IndexOf(".SQLExpression".ToUpper()) < 0 And txtEditorScreenLoad.Text.ToUpper().IndexOf(".SQLDesigner".ToUpper()) < 0 Then
                ' The marker goes in only when neither .SQLExpression nor .SQLDesigner appears. A
                ' line break follows it, so it sits on its own first line.
                txtEditorScreenLoad.Text = "-- --EndOfFile" & Environment.NewLine & txtEditorScreenLoad.Text
            End If
            ' Each check shows its own message, so one text can raise several. For example, text
            ' holding .SQLPublished30DateSelect also contains .SQLPublished, which gives two
            ' messages.
            If txtEditorScreenLoad.Text.ToUpper().IndexOf(".SQLPublished".ToUpper()) > -1 Then
                MessageBox.Show("This file type cannot be saved with this editor.")
            End If
            If txtEditorScreenLoad.Text.ToUpper().IndexOf(".SQLExpressionDateSelect".ToUpper()) > -1 Then
                MessageBox.Show("This file type cannot be saved with this editor.")
            End If
            If txtEditorScreenLoad.Text.ToUpper().IndexOf(".SQLDesignerDateSelect".ToUpper()) > -1 Then
                MessageBox.Show("This file type cannot be saved with this editor.")
            End If
            If txtEditorScreenLoad.Text.ToUpper().IndexOf(".SQLPublished1DateSelect".ToUpper()) > -1 Then
                MessageBox.Show("This file type cannot be saved with this editor.")
            End If
            If txtEditorScreenLoad.Text.ToUpper().IndexOf(".SQLPublished2DateSelect".ToUpper()) > -1 Then
                MessageBox.Show("This file type cannot be saved with this editor.")
            End If
            If txtEditorScreenLoad.Text.ToUpper().IndexOf(".SQLPublished3DateSelect".ToUpper()) > -1 Then
                MessageBox.Show("This file type cannot be saved with this editor.")
            End If
            If txtEditorScreenLoad.Text.ToUpper().IndexOf(".SQLPublished30DateSelect".ToUpper()) > -1 Then
                MessageBox.Show("This file type cannot be saved with this editor.")
            End If
            If txtEditorScreenLoad.Text.ToUpper().IndexOf(".SQLPublished90DateSelect".ToUpper()) > -1 Then
                MessageBox.Show("This file type cannot be saved with this editor.")
            End If
            If txtEditorScreenLoad.Text.ToUpper().IndexOf(".SQLExpressionNDaysDateSelect".ToUpper()) > -1 Then
                MessageBox.Show("This file type cannot be saved with this editor.")
            End If
        End If

        ' The settings are encrypted and the form closed only after a successful write. On failure
        ' the form stays open.
        If WriteTextFile(lblFileName.Text, txtEditorScreenLoad.Text, False) Then
            jnCheckAndEncrypt("Section1", "Setting1")
            jnCheckAndEncrypt("Section1", "Setting2")
            jnCheckAndEncrypt("Section2", "Setting3")
            jnCheckAndEncrypt("Section2", "Setting4")
            jnCheckAndEncrypt("Section3", "Setting5")
            jnCheckAndEncrypt("Section3", "Setting6")
            bNeedToSaveTextEditorFileAfterChanges = True
            Close()
        End If

    End Sub

    ''' <summary>
    ''' The value is read back from the file just written and replaced by its encrypted form. A
    ''' named mutex with a five-second wait guards this. When ConfirmMutex returns False, the
    ''' setting stays as it is, and cleanup still runs.
    ''' </summary>
    Private Sub jnCheckAndEncrypt(strSection As String, strSetting As String)

        Dim oMutex = New jnClassMutex()

        oMutex._MutexName = "Decision_Tree_Schedules_Save"
        oMutex._WaitTimeInSeconds = 5

        If oMutex.ConfirmMutex() Then
            ' A missing or empty setting reads as "" and is left alone.
            If IniGetAstr(lblFileName.Text, strSection, strSetting, "") <> "" Then
                IniWriteAstr(lblFileName.Text, strSection, strSetting, EncryptString("ENC:" & IniGetAstr(lblFileName.Text, strSection, strSetting, ""), ""))
            End If
            oMutex.ReleaseMutex(False)
        End If

        oMutex.cleanup()
        oMutex = Nothing
    End Sub

End Class
