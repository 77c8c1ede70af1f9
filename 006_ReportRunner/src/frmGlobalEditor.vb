Imports Report_Runner.ComponentRegistry

Partial Public Class frmGlobalEditor
    ''' <summary>
    ''' Records which button started the close. Cancel stores a resource marker here, and OK resets
    ''' it to empty. FormClosing prompts only while the marker is present, so after a Cancel whose
    ''' close was vetoed, closing by any other means prompts too, until OK clears it.
    ''' </summary>
    Dim strLastButton As String = ""

    Private Sub JnButtonCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles JnButtonCancel.Click
        ' This is set before Me.Close because FormClosing runs inside Close and must see the
        ' Cancel marker.
        strLastButton = ResourceStrings.GetString(139511)

        ' The name is cleared before FormClosing can veto the close. A vetoed Cancel therefore
        ' still leaves frmDDE.strMacroName empty until OK writes it again.
        frmDDE.strMacroName = ""
        Me.Close()
    End Sub
    ''' <summary>
    ''' Maps the value-type key stored in ComboBoxValueType.Tag to the display text in the combo
    ''' box. ComboBoxValueType_SelectedIndexChanged holds the reverse of the same five pairs, so the
    ''' two lists must change together. A Tag matching no case leaves the text unchanged.
    ''' </summary>
    Private Sub SetComboBoxValueType()
        Try
            Dim strValueType As String = ComboBoxValueType.Tag.ToString

            Select Case strValueType
                Case (ResourceStrings.GetString(407162))
                    ComboBoxValueType.Text = ResourceStrings.GetString(305806)
                Case (ResourceStrings.GetString(111181))
                    ComboBoxValueType.Text = ResourceStrings.GetString(305759)
                Case (ResourceStrings.GetString(410785))
                    ComboBoxValueType.Text = ResourceStrings.GetString(305768)
                Case (ResourceStrings.GetString(2042))
                    ComboBoxValueType.Text = ResourceStrings.GetString(305744)
                Case (ResourceStrings.GetString(258278))
                    ComboBoxValueType.Text = ResourceStrings.GetString(305791)
            End Select
        Catch ex As Exception
            ' This is reached when Tag is Nothing, because ToString then throws. It falls back to
            ' the first case's text.
            ComboBoxValueType.Text = ResourceStrings.GetString(305806)
        End Try


    End Sub
    Private Sub frmGlobalEditor_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        ' Runs each time the form becomes active and returns focus to the name box. The Boolean
        ' from Focus is discarded.
        Dim boo As Boolean = TextBoxMacroName.Focus()
    End Sub

    Private Sub frmGlobalEditor_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        If strLastButton = ResourceStrings.GetString(139511) Then
            ' The dialog result is compared with one flag, and only on a match is e.Cancel set
            ' from a second flag. Whether the form stays open therefore depends on both the answer
            ' and the settings.
            If uftDialog(ResourceStrings.GetString(230209)) = SettingsReader.GetFlag(102004) Then
                e.Cancel = SettingsReader.GetFlag(102008) <> 0
            End If

        End If


    End Sub
    Private Sub frmGlobalEditor_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The 407162 macro type skips this mapping because JnButtonOK_Click gives it a fixed value
        ' type.
        If frmDDE.strMacroType <> (ResourceStrings.GetString(407162)) Then SetComboBoxValueType()
        Dim boo As Boolean = TextBoxMacroName.Focus()

        ' Only the first matching branch applies, and the expression test comes before both
        ' macro-type tests. A long enough expression equal to resource 407506 therefore decides
        ' visibility whatever the macro type. The equality is turned into 1 or 0 so it can be
        ' compared with an integer flag.
        If TextBoxExpression.Text.Trim.Length > SettingsReader.GetFlag(102016) And If(String.Equals(TextBoxExpression.Text.ToString.Trim, ResourceStrings.GetString(407506)), 1, 0) = SettingsReader.GetFlag(102020) Then
            ButtonPasteODBCConnection1.Visible = SettingsReader.GetFlag(102024) <> 0
            ButtonPasteSQLConnection1.Visible = SettingsReader.GetFlag(102028) <> 0
            LabelAnyDatabase.Visible = SettingsReader.GetFlag(102032) <> 0
            LabelParameterBurstNote.Visible = SettingsReader.GetFlag(102036) <> 0
            LabelWarningSQL.Visible = SettingsReader.GetFlag(102040) <> 0
        ElseIf frmDDE.strMacroType = (ResourceStrings.GetString(258212)) Then
            ButtonPasteODBCConnection1.Visible = SettingsReader.GetFlag(102048) <> 0
            ButtonPasteSQLConnection1.Visible = SettingsReader.GetFlag(102052) <> 0
            LabelAnyDatabase.Visible = SettingsReader.GetFlag(102056) <> 0
            LabelParameterBurstNote.Visible = SettingsReader.GetFlag(102060) <> 0
            LabelWarningSQL.Visible = SettingsReader.GetFlag(102064) <> 0
        ElseIf frmDDE.strMacroType = (ResourceStrings.GetString(407162)) Then
            ButtonPasteODBCConnection1.Visible = SettingsReader.GetFlag(102072) <> 0
            ButtonPasteSQLConnection1.Visible = SettingsReader.GetFlag(102076) <> 0
            LabelAnyDatabase.Visible = SettingsReader.GetFlag(102080) <> 0
            LabelParameterBurstNote.Visible = SettingsReader.GetFlag(102084) <> 0
            LabelWarningSQL.Visible = SettingsReader.GetFlag(102088) <> 0
            ' Only this branch relabels the Test button and resets its colour.
            JnButtonTest.Text = ResourceStrings.GetString(228637)
            JnButtonTest.TextColor = System.Drawing.Color.Black
        End If


    End Sub
    Private Sub JnButtonOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles JnButtonOK.Click


        ' A trimmed name equal to resource 8566 is rejected with a status message chosen by macro
        ' type. Exit Sub keeps the form open and leaves strLastButton unchanged.
        If String.Equals(TextBoxMacroName.Text.Trim, ResourceStrings.GetString(8566)) Then
            If frmDDE.strMacroType <> (ResourceStrings.GetString(407162)) Then
                fspStatusPublic(ResourceStrings.GetString(410788))
                Exit Sub
            Else
                fspStatusPublic(ResourceStrings.GetString(411022))
                Exit Sub
            End If
        End If

        'If they made it through checks - the GE is okay
        strLastButton = ""
        ' Results go back through frmDDE's shared fields, and each one is written before Me.Close.
        frmDDE.strMacroName = TextBoxMacroName.Text.ToString.Trim


        If frmDDE.strMacroType = (ResourceStrings.GetString(407162)) Then
            frmDDE.strValueType = ResourceStrings.GetString(7613)
        Else
            ' Tag must already hold a key from setup or SelectedIndexChanged, otherwise ToString
            ' throws here.
            frmDDE.strValueType = ComboBoxValueType.Tag.ToString.Trim
        End If

        If String.Equals(TextBoxExpression.Text.ToString.Trim, ResourceStrings.GetString(407506)) Then
            frmDDE.strExpression = TextBoxExpression.Text.ToString.Trim & ""
        Else
            frmDDE.strExpression = TextBoxExpression.Text.ToString.Trim
        End If

        Me.Close()

    End Sub

    ''' <summary>
    ''' For the 407162 type, a matching confirmation answer aborts the test with a status message.
    ''' Otherwise the button states are set from one group of flags, the expression is evaluated
    ''' into the status area, and the states are then set from a second group. No exception from
    ''' fisTest or fisRemoveValueType is caught, so that second group is skipped when evaluation
    ''' throws.
    ''' </summary>
    Private Sub JnButtonTest_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles JnButtonTest.Click
        If frmDDE.strMacroType = (ResourceStrings.GetString(407162)) Then
            If fbitMsgBox(ResourceStrings.GetString(411536)) = SettingsReader.GetFlag(102104) Then
                fspStatusPublic(ResourceStrings.GetString(231384))
                Exit Sub
            End If
        End If

        JnButtonTest.Text = ResourceStrings.GetString(231415)

        JnButtonVBScriptHelp.Enabled = SettingsReader.GetFlag(102108) <> 0
        JnButtonTest.Enabled = SettingsReader.GetFlag(102112) <> 0
        JnButtonOK.Enabled = SettingsReader.GetFlag(102116) <> 0
        JnButtonCancel.Enabled = SettingsReader.GetFlag(102120) <> 0

        If frmDDE.strMacroType = (ResourceStrings.GetString(407162)) Then
            ' The 407162 type is evaluated by fisTest on the raw text. Other types go through
            ' fisRemoveValueType with the Tag key and the macro name.
            fspStatusPublic(fisTest(TextBoxExpression.Text.ToString & "").ToString)
            JnButtonTest.Text = ResourceStrings.GetString(228637)
        Else
            If String.Equals(TextBoxExpression.Text.ToString.Trim, ResourceStrings.GetString(407506)) Then
                Dim ssql As String = fisRemoveValueType(ComboBoxValueType.Tag.ToString, TextBoxExpression.Text.ToString & "", TextBoxMacroName.Text).ToString
                ' The single character whose code comes from a flag is stripped from both ends of
                ' the result.
                Dim trimChars As Char() = New Char() {ChrW(SettingsReader.GetFlag(102136))}
                fspStatusPublic(ssql.Trim(trimChars))
            Else
                fspStatusPublic(fisRemoveValueType(ComboBoxValueType.Tag.ToString, TextBoxExpression.Text.ToString, TextBoxMacroName.Text).ToString)
            End If
            JnButtonTest.Text = ResourceStrings.GetString(148402)
        End If

        JnButtonTest.Text = ResourceStrings.GetString(148402)
        JnButtonVBScriptHelp.Enabled = SettingsReader.GetFlag(102140) <> 0
        JnButtonTest.Enabled = SettingsReader.GetFlag(102144) <> 0
        JnButtonOK.Enabled = SettingsReader.GetFlag(102148) <> 0
        JnButtonCancel.Enabled = SettingsReader.GetFlag(102152) <> 0

    End Sub


    ''' <summary>
    ''' Stores in Tag the key for the chosen display text, which OK and Test read. When KeyPress
    ''' sets the index to -1, SelectedItem is Nothing and ToString throws. The catch then shows a
    ''' status message, and Tag keeps its previous key.
    ''' </summary>
    Private Sub ComboBoxValueType_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles ComboBoxValueType.SelectedIndexChanged
        Try
            Dim strValueType As String = ComboBoxValueType.SelectedItem.ToString

            Select Case strValueType
                Case (ResourceStrings.GetString(305806))
                    ComboBoxValueType.Tag = ResourceStrings.GetString(407162)
                Case (ResourceStrings.GetString(305759))
                    ComboBoxValueType.Tag = ResourceStrings.GetString(111181)
                Case (ResourceStrings.GetString(305768))
                    ComboBoxValueType.Tag = ResourceStrings.GetString(410785)
                Case (ResourceStrings.GetString(305744))
                    ComboBoxValueType.Tag = ResourceStrings.GetString(2042)
                Case (ResourceStrings.GetString(305791))
                    ComboBoxValueType.Tag = ResourceStrings.GetString(258278)
            End Select

        Catch ex As Exception
            fspStatusPublic(ResourceStrings.GetString(412018))
        End Try
    End Sub

    Private Sub ComboBoxValueType_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles ComboBoxValueType.KeyPress
        Dim keyInput As String = String.Empty

        ' Only letters and digits move the selection. FindString returns the index of the first
        ' item starting with the typed character, or -1, and -1 clears the selection.
        If Char.IsLetterOrDigit(CStr(e.KeyChar), SettingsReader.GetFlag(102176)) Then
            keyInput = CStr(e.KeyChar)

            Me.ComboBoxValueType.SelectedIndex = Me.ComboBoxValueType.FindString(keyInput)

            ' When the found index is above the flag value, e.Handled is set from another flag.
            ' That decides whether the combo box's default key handling also runs on the
            ' character.
            If Me.ComboBoxValueType.SelectedIndex > SettingsReader.GetFlag(102180) Then
                e.Handled = SettingsReader.GetFlag(102184) <> 0
            End If

        End If
    End Sub


    Private Sub JnButtonVBScriptHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles JnButtonVBScriptHelp.Click
        ' Opens the address held in resource 412101, with the second argument taken from a flag.
        fspOpenURL(ResourceStrings.GetString(412101), SettingsReader.GetFlag(102188) <> 0)
    End Sub

    Private Sub ButtonPasteSQLConnection1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonPasteSQLConnection1.Click
        ' Paste replaces the expression box's current selection with this resource text, or
        ' inserts it at the caret. Load decides whether this button and its ODBC counterpart are
        ' visible.
        TextBoxExpression.Paste(ResourceStrings.GetString(231481))
    End Sub

    Private Sub ButtonPasteODBCConnection1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonPasteODBCConnection1.Click
        TextBoxExpression.Paste(ResourceStrings.GetString(231979))
    End Sub
End Class
