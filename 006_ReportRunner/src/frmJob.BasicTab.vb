' Handles the Basic tab of the job form. Two combo box key handlers filter typed characters and
' drive autocomplete, and a reset routine returns the tab's burst controls to their defaults.
' Label click handlers open the support page, show Crystal login messages or copy a label's text
' to the clipboard; they share nothing beyond the form's controls.
Imports Microsoft.Win32
Imports Newtonsoft.Json
Imports DevComponents.DotNetBar.Controls
Imports Twilio
Imports CrystalDecisions.Shared
Imports System.Speech
Imports Twilio.Jwt.AccessToken

''' <summary>
''' Define job task that will define what will be run.
''' </summary>
''' <remarks></remarks>
Partial Public Class frmJob
    Inherits DevComponents.DotNetBar.Office2007Form

#Region " Basic Tab Stuff "


#Region " Combo Boxes "

    Private Sub ComboBoxDestination_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
        Dim strKeyPressed As String = String.Empty
        ' Only characters that pass the Alpha plus BackSpace mode after conversion reach
        ' autocomplete; other keys get the combo box's normal handling.
        If jnKeysStuff.IsAllowed(jnTextHelper.ConvertToEnglishChar(e.KeyChar), jnKeysMode.Alpha + jnKeysMode.BackSpace) Then
            strKeyPressed = jnTextHelper.ConvertToEnglishChar(e.KeyChar)
            ' The converted character is appended to the current text, so autocomplete matches
            ' what the text would become after this key.
            jnComboBoxStuff.ComboBoxAutoComplete(ComboBoxDestination, ComboBoxDestination.Text & strKeyPressed)
            ' Once SelectionStart is past 1, the default insertion is suppressed and the
            ' autocompleted text is left as it is.
            If ComboBoxDestination.SelectionStart > 1 Then e.Handled = True
        End If
    End Sub

    Private Sub ComboBoxOutputFormat_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
        Dim strKeyPressed As String = String.Empty
        If jnKeysStuff.IsAllowed(jnTextHelper.ConvertToEnglishChar(e.KeyChar), jnKeysMode.Alpha + jnKeysMode.BackSpace) Then
            strKeyPressed = jnTextHelper.ConvertToEnglishChar(e.KeyChar)
            jnComboBoxStuff.ComboBoxAutoComplete(ComboBoxOutputFormat, ComboBoxOutputFormat.Text & strKeyPressed)
            If ComboBoxOutputFormat.SelectionStart > 1 Then e.Handled = True
        End If
    End Sub

#End Region

    ''' <summary>
    ''' Clears burst setup: the field list is shown again, its import help emptied and bursting
    ''' unchecked.
    ''' </summary>
    Private Sub ResetButtonsAndSettingsForTab1()
        Me.TreeViewBurstFieldList.Visible = True
        Me.jnLabelBurstImportHelp.Text = ""

        Me.CheckBoxBurst.Checked = False
        Me.LabelXChooseReport.Visible = True
    End Sub

    Private Sub TabItemBasic_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Each click on the Basic tab makes the mode selection panel the front panel.
        Me.PanelModeSelect.BringToFront()
    End Sub

#End Region

#Region " Basic CMD Stuff "

    Private Sub LabelXHelpURL_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        jnWebBrowser.OpenInIE(strReportRunnerNetSupportURL, True)
    End Sub

    Private Sub JnLabelViewerMessage_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs)
        jnMessageBox.Show(jnCrystal.strjnLoginMessages)
    End Sub

    Private Sub JnLabelDestinationWhere_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs)
        jnWindowsForms.LabelTextInClipboard(Me.jnLabelDestinationWhere)
    End Sub

#End Region

End Class
