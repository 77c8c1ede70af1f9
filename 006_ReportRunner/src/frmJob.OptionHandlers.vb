' Event handlers for the job form's option controls. They refresh a preview of the archive file
' name and exchange suppression settings with the owning frmReport through a modal instance
' dialog. They also resize the bursting group box while the record-selection box has focus,
' refresh bursting parameters, and open the advanced FTP dialog. The suppression fields
' strInstanceDirectory, strInstanceNamingFormat and strInstanceRetainingCount are sent to the
' owner before the dialog opens and read back after it closes, so Owner must be a frmReport for
' those handlers to run.
#Region " Imports "

Imports System.IO

#End Region

Partial Public Class frmJob
    Inherits DevComponents.DotNetBar.Office2007Form

#Region " Properties "

#End Region

#Region " Methods - Options "

#Region " Combo Boxes "

    ''' <summary>
    ''' Changing either the selected value or the typed text rebuilds the same sample.
    ''' </summary>
    Private Sub ComboBoxArchiveFormat_SelectedValueChanged(ByVal sender As Object, ByVal e As EventArgs)
        UpdateArchiveSample()
    End Sub

#End Region

#Region " Text Boxes "

    ''' <summary>
    ''' Builds the preview label from the name format with its extension removed. For example,
    ''' "&lt;ReportName&gt;_&lt;TimeStamp&gt;.zip" with report name "Sales" becomes "Sales_"
    ''' followed by six digits of the current time.
    ''' </summary>
    Private Sub UpdateArchiveSample()

        Dim strProposedArchiveName As String = Path.GetFileNameWithoutExtension(TextBoxSchedulingArchiveNameFormat.Text)

        strProposedArchiveName = Replace(strProposedArchiveName, "<ReportName>", TextBoxReportName.Text)
        strProposedArchiveName = Replace(strProposedArchiveName, "<DataStamp>", Format(Date.Now, "yyyyMMdd"))
        strProposedArchiveName = Replace(strProposedArchiveName, "<TimeStamp>", Format(Date.Now, "HHmmss"))
        ' Folder and group names are removed, so the sample shows only the parts the form can fill
        ' in.
        strProposedArchiveName = Replace(strProposedArchiveName, "<FolderName>", "")
        strProposedArchiveName = Replace(strProposedArchiveName, "<GroupName>", "")

        ' InStr returns a position, and any nonzero position counts as True. The label is cleared
        ' when nothing is left, or when "<ReportName>" is still present because the report name
        ' text itself contains it.
        If strProposedArchiveName = "" OrElse InStr(strProposedArchiveName, "<ReportName>") Then

            LabelSampleArchiveName.Text = ""

        ElseIf InStr(strProposedArchiveName, "<DataStamp>") OrElse InStr(strProposedArchiveName, "<TimeStamp>") Then

            LabelSampleArchiveName.Text = strProposedArchiveName

        Else

            LabelSampleArchiveName.Text = strProposedArchiveName

        End If

    End Sub

    Private Sub ComboBoxArchiveFormat_TextChanged(ByVal sender As Object, ByVal e As EventArgs)
        UpdateArchiveSample()
    End Sub

#End Region

#Region " Listviews "

#Region " Suppress Report Instances "

    Private Sub JnButtonInstances_Click(sender As Object, e As EventArgs)

        ' The owner gets each control's text along with the stored value before the instance
        ' dialog opens.
        CType(Me.Owner, frmReport).SetSuppressRecordSelection(TextBoxSuppressRecordSelectionFormula.Text, strInstanceDirectory)
        CType(Me.Owner, frmReport).SetSuppressNamingFormat(TextBoxSuppressKeepFormula.Text, strInstanceNamingFormat)
        CType(Me.Owner, frmReport).SetSuppressRetaining(NumericUpDownSuppressKeep.Value, strInstanceRetainingCount)

        ' Only a Yes result changes anything here; every other result keeps the stored suppression
        ' values.
        Select Case frmInstance.showform(Me, CType(Me.Owner, frmReport).LabelReportID.Text)

            Case DialogResult.Yes

                ' Whether instance output is on depends only on whether the cancel-suppress button
                ' is showing.
                If ButtonCancelSuppress.Visible Then

                    bInstanceOutput = True

                Else

                    bInstanceOutput = False

                End If

                ' A closing action of "DOUBLE-CLICK" on the owner keeps the previously stored
                ' values instead of reading them back.
                If CType(Me.Owner, frmReport).strLastButton <> "DOUBLE-CLICK" Then

                    strInstanceDirectory = CType(Me.Owner, frmReport).GetSuppressRecordSelection(TextBoxSuppressRecordSelectionFormula.Text)
                    strInstanceNamingFormat = CType(Me.Owner, frmReport).GetSuppressNamingFormat(TextBoxSuppressKeepFormula.Text)
                    strInstanceRetainingCount = CType(Me.Owner, frmReport).GetSuppressRetaining(NumericUpDownSuppressKeep.Value)

                End If

                CType(Me.Owner, frmReport).UpdateListView(Me)

        End Select

    End Sub

#End Region

#End Region

#Region " Labels "

#Region " Bursting - Record Selection "

    ''' <summary>
    ''' The group box grows to height 218 only when a report name is entered and the list has more
    ''' than five items.
    ''' </summary>
    Private Sub TextBoxRecordSelection_GotFocus(ByVal sender As Object, ByVal e As EventArgs)

        If Trim(TextBoxReportName.Text) <> "" Then

            If LabelBurstingRecordSelectionList.Items.Count() > 5 Then

                JnButtonBurstingRecordSelectionListShow.Visible = True

                GroupBoxBurstingMain.Size = New Drawing.Size(GroupBoxBurstingMain.Size.Width, 218)

                LabelBurstingRecordSelectionList.BringToFront()

            End If

        End If

    End Sub

    ''' <summary>
    ''' Undoes the GotFocus expansion and puts the list back behind the other controls.
    ''' </summary>
    Private Sub TextBoxRecordSelection_LostFocus(ByVal sender As Object, ByVal e As EventArgs)

        ' Height 174 is always restored; the show button is hidden as well when it was visible.
        If Not JnButtonBurstingRecordSelectionListShow.Visible Then

            GroupBoxBurstingMain.Size = New Drawing.Size(GroupBoxBurstingMain.Size.Width, 174)

        Else

            JnButtonBurstingRecordSelectionListShow.Visible = False

            GroupBoxBurstingMain.Size = New Drawing.Size(GroupBoxBurstingMain.Size.Width, 174)

        End If

        LabelBurstingRecordSelectionList.SendToBack()

    End Sub


    Private Sub LabelNetworkWarning_Click(sender As Object, e As EventArgs)
        ShowNetworkWarningMessage()
    End Sub

#End Region


    ''' <summary>
    ''' Each clone button passes its own fixed count to UpdateTimeSelector.
    ''' </summary>
    Private Sub ButtonItemClone1_Click(sender As Object, e As EventArgs)
        UpdateTimeSelector(Me, 1)
    End Sub

    Private Sub ButtonItemClone5_Click(sender As Object, e As EventArgs)
        UpdateTimeSelector(Me, 5)
    End Sub

    Private Sub ButtonItemClone10_Click(sender As Object, e As EventArgs)
        UpdateTimeSelector(Me, 10)
    End Sub

    Private Sub ButtonItemClone25_Click(sender As Object, e As EventArgs)
        UpdateTimeSelector(Me, 25)
    End Sub

    Private Sub ButtonItemClone50_Click(sender As Object, e As EventArgs)
        UpdateTimeSelector(Me, 50)
    End Sub


#End Region

#End Region

#Region " Methods - Bursting Parameters "

    Private Sub JnButtonBurstingParametersRefreshDefault_Click(sender As Object, e As EventArgs)

        LabelBurstingParametersStatus.Text = "Ready"

        ' Reloads the parameters into this form; the status label reads "Ready" both before and
        ' after the call.
        Common.GetBurstingParameters(Me, Me, Nothing)

        LabelBurstingParametersStatus.Text = "Ready"

    End Sub

    Private Sub JnButtonBurstingParametersRefresh_Click(sender As Object, e As EventArgs)

        WriteLog("Refreshing bursting parameters.")

        ' The status stays "Refreshing..." if GetBurstingParameters throws, because the reset
        ' below is skipped.
        LabelBurstingParametersStatus.Text = "Refreshing..."

        Common.GetBurstingParameters(Me, Me, Nothing)

        LabelBurstingParametersStatus.Text = "Ready"

    End Sub

#End Region

#Region " Methods - Advanced FTP "

    Private Sub JnButtonMoreFTPSettings_Click(sender As Object, e As EventArgs)

        ' A tag that resolves to a non-empty value means the connection details were entered
        ' directly, and only then can they be edited here.
        If Common.Tags.GetTagByKey(Trim(TextBoxFTPLogon.Tag)) <> "" Then

            Common.SetConnectionStringFromXML(frmFTPAdvanced, TextBoxFTPLogon.Tag)

            Select Case frmFTPAdvanced.ShowForm(Me)

                Case DialogResult.OK

                    ' Only an OK result writes the dialog's logon text back to this form.
                    Common.SetFTPAdvancedLogon(Me, frmFTPAdvanced.LabelLogon.Text)

            End Select

        Else

            ShowErrorMessage(gc_strAppNameShort, "You can only modify this option when passing connection details directly to the FTP server.  Use the 'Change' option to modify stored credentials.")

        End If

    End Sub

#End Region

End Class
