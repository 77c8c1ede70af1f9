' Fills the export options form when it loads. It builds the output-format list from the
' ReportRunner.jnCrystalFormatTypes table, giving each entry an icon picked by its normalized
' format code. It then sets button and destination controls from the form fields bTempExportsOnly,
' bHideExportBrowseButton, bHideExportButtonInExport, bHideExportAndOpenButton and
' pstrExportFileName, which must hold their values before Load fires. Next it turns a stored
' export-format setting into the first selected format and calls LoadDefaultExportSettings. Last,
' it picks an entry in the previous-folders list and logs, rather than raises, any failure there.
Imports Singletons

Partial Public Class frmCrystalViewerExportOptions
    Inherits DevComponents.DotNetBar.Office2007Form

#Region "Form Load"
    Private Sub frmCrystalViewerExportOptions_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load

        Dim strExportFormat As String
        Dim ilngMatch As Integer

        Dim i As Integer
        ' Each entry of the format table, taken in table order, yields at most one combo item, so
        ' the list order follows the table order.
        For i = IntConstants.GetFlag(38252) To ReportRunner.jnCrystalFormatTypes.GetUpperBound(IntConstants.GetFlag(38248)) Step IntConstants.GetFlag(38400)
            Dim oComboItem As DevComponents.Editors.ComboItem = New DevComponents.Editors.ComboItem()

            oComboItem.Text = ReportRunner.jnCrystalFormatTypes(i).Name

            ' A fixed string is appended to the code, the result is cut to a fixed length, then
            ' lowercased and trimmed, so every comparison below runs against the same normalized
            ' form of the code.
            Dim strCode As String = Trim(LCase(Strings.Left(ReportRunner.jnCrystalFormatTypes(i).Code & StringResources.GetString(214256), IntConstants.GetFlag(38256))))

            ' The first branch whose code matches sets the image. Several branches join codes with
            ' OrElse, and different branches reuse the same image holder, so many codes can share
            ' one icon.
            If CompilerServices.Operators.CompareString(strCode, StringResources.GetString(212287), IntConstants.GetFlag(38260) <> 0) = 0 OrElse CompilerServices.Operators.CompareString(strCode, StringResources.GetString(214267), IntConstants.GetFlag(38264) <> 0) = 0 Then
                oComboItem.Image = ThemeContext.GetValue()
            ElseIf CompilerServices.Operators.CompareString(strCode, StringResources.GetString(214276), IntConstants.GetFlag(38268) <> 0) = 0 Then
                oComboItem.Image = JasperHolder.GetValue()
            ElseIf CompilerServices.Operators.CompareString(strCode, StringResources.GetString(214283), IntConstants.GetFlag(38272) <> 0) = 0 Then
                oComboItem.Image = InstanceHolder03215.GetValue()
            ElseIf CompilerServices.Operators.CompareString(strCode, StringResources.GetString(214292), IntConstants.GetFlag(38276) <> 0) = 0 Then
                oComboItem.Image = DocExportFormatKey.GetValue()
            ElseIf CompilerServices.Operators.CompareString(strCode, StringResources.GetString(214301), IntConstants.GetFlag(38280) <> 0) = 0 Then
                oComboItem.Image = DocExportFormatKey.GetValue()
            ElseIf CompilerServices.Operators.CompareString(strCode, StringResources.GetString(214310), IntConstants.GetFlag(38284) <> 0) = 0 Then
                oComboItem.Image = SharedHolder022.GetValue()
            ElseIf CompilerServices.Operators.CompareString(strCode, StringResources.GetString(214319), IntConstants.GetFlag(38288) <> 0) = 0 Then
                oComboItem.Image = DocExportFormatKey.GetValue()
            ElseIf CompilerServices.Operators.CompareString(strCode, StringResources.GetString(214326), IntConstants.GetFlag(38292) <> 0) = 0 Then
                oComboItem.Image = TimerWheel.GetValue()
            ElseIf CompilerServices.Operators.CompareString(strCode, StringResources.GetString(214333), IntConstants.GetFlag(38296) <> 0) = 0 Then
                oComboItem.Image = InstanceHolder1304.GetValue()
            ElseIf CompilerServices.Operators.CompareString(strCode, StringResources.GetString(214340), IntConstants.GetFlag(38300) <> 0) = 0 Then
                oComboItem.Image = InstanceHolder05915.GetValue()
            ElseIf CompilerServices.Operators.CompareString(strCode, StringResources.GetString(214349), IntConstants.GetFlag(38304) <> 0) = 0 OrElse CompilerServices.Operators.CompareString(strCode, StringResources.GetString(214358), IntConstants.GetFlag(38308) <> 0) = 0 Then
                oComboItem.Image = InstanceHolder05915.GetValue()
            ElseIf CompilerServices.Operators.CompareString(strCode, StringResources.GetString(214369), IntConstants.GetFlag(38312) <> 0) = 0 OrElse CompilerServices.Operators.CompareString(strCode, StringResources.GetString(214378), IntConstants.GetFlag(38316) <> 0) = 0 Then
                oComboItem.Image = InstanceHolder08218.GetValue()
            ElseIf CompilerServices.Operators.CompareString(strCode, StringResources.GetString(214389), IntConstants.GetFlag(38320) <> 0) = 0 Then
                oComboItem.Image = DocExportFormatKey.GetValue()
            ElseIf CompilerServices.Operators.CompareString(strCode, StringResources.GetString(214398), IntConstants.GetFlag(38324) <> 0) = 0 Then
                oComboItem.Image = DocExportFormatKey.GetValue()
            ElseIf CompilerServices.Operators.CompareString(strCode, StringResources.GetString(214407), IntConstants.GetFlag(38328) <> 0) = 0 Then
                oComboItem.Image = VineSlot.GetValue()
            ElseIf CompilerServices.Operators.CompareString(strCode, StringResources.GetString(214416), IntConstants.GetFlag(38332) <> 0) = 0 Then
                oComboItem.Image = VineSlot.GetValue()
            ElseIf CompilerServices.Operators.CompareString(strCode, StringResources.GetString(214425), IntConstants.GetFlag(38336) <> 0) = 0 Then
                oComboItem.Image = VineSlot.GetValue()
            ElseIf CompilerServices.Operators.CompareString(strCode, StringResources.GetString(214434), IntConstants.GetFlag(38340) <> 0) = 0 Then
                oComboItem.Image = VineSlot.GetValue()
            ElseIf CompilerServices.Operators.CompareString(strCode, StringResources.GetString(214443), IntConstants.GetFlag(38344) <> 0) = 0 Then
                oComboItem.Image = VineSlot.GetValue()
            ElseIf CompilerServices.Operators.CompareString(strCode, StringResources.GetString(214452), IntConstants.GetFlag(38348) <> 0) = 0 Then
                oComboItem.Image = VineSlot.GetValue()
            ElseIf CompilerServices.Operators.CompareString(strCode, StringResources.GetString(214461), IntConstants.GetFlag(38352) <> 0) = 0 Then
                oComboItem.Image = VineSlot.GetValue()
            ElseIf CompilerServices.Operators.CompareString(strCode, StringResources.GetString(214470), IntConstants.GetFlag(38356) <> 0) = 0 Then
                oComboItem.Image = InstanceHolder1304.GetValue()
            ElseIf CompilerServices.Operators.CompareString(strCode, StringResources.GetString(214479), IntConstants.GetFlag(38360) <> 0) = 0 Then
                oComboItem.Image = InstanceHolder1304.GetValue()
            ElseIf CompilerServices.Operators.CompareString(strCode, StringResources.GetString(214488), IntConstants.GetFlag(38364) <> 0) = 0 Then
                oComboItem.Image = Holder0734.GetValue()
            ElseIf CompilerServices.Operators.CompareString(strCode, StringResources.GetString(213200), IntConstants.GetFlag(38368) <> 0) = 0 OrElse CompilerServices.Operators.CompareString(strCode, StringResources.GetString(214497), IntConstants.GetFlag(38372) <> 0) = 0 OrElse CompilerServices.Operators.CompareString(strCode, StringResources.GetString(213220), IntConstants.GetFlag(38376) <> 0) = 0 OrElse CompilerServices.Operators.CompareString(strCode, StringResources.GetString(213229), IntConstants.GetFlag(38380) <> 0) = 0 OrElse CompilerServices.Operators.CompareString(strCode, StringResources.GetString(213238), IntConstants.GetFlag(38384) <> 0) = 0 OrElse CompilerServices.Operators.CompareString(strCode, StringResources.GetString(213247), IntConstants.GetFlag(38388) <> 0) = 0 OrElse CompilerServices.Operators.CompareString(strCode, StringResources.GetString(214506), IntConstants.GetFlag(38392) <> 0) = 0 Then
                oComboItem.Image = InstanceHolder0269.GetValue()
            Else
                ' A code that matches no branch above gets the fallback image only if it equals
                ' this last code. Any other code runs Exit For, so that entry and every entry
                ' after it are left out of the list.
                If CompilerServices.Operators.CompareString(strCode, StringResources.GetString(213278), IntConstants.GetFlag(38396) <> 0) <> 0 Then
                    Exit For
                End If
                oComboItem.Image = StaticHolder0592.GetValue()
            End If

            ' The item is added only after its image is set, so each listed format carries the
            ' icon chosen above.
            Me.ComboBoxOutputFormat.Items.Add(oComboItem)
            oComboItem.Dispose()
        Next i

        ' In temp-exports mode the export button, previous-folders list, browse button and
        ' destination box are set from fixed flags, and the quick-view button is moved to the
        ' export button's position.
        If bTempExportsOnly Then
            Me.JnButtonExport.Visible = IntConstants.GetFlag(38404) <> 0
            Me.JnButtonQuickView.Location = Me.JnButtonExport.Location
            Me.ComboBoxPreviousOutputFolders.Visible = IntConstants.GetFlag(38408) <> 0
            Me.JnButtonBrowseDest.Visible = IntConstants.GetFlag(38412) <> 0
            Me.TextBoxDestinationWhere.Enabled = IntConstants.GetFlag(38416) <> 0
        Else
            ' Outside temp-exports mode the destination box starts with the current export file
            ' name.
            Me.TextBoxDestinationWhere.Text = pstrExportFileName
        End If

        ' These three checks run after the block above, so when one is set it overrides the
        ' visibility that block gave the same button.
        If bHideExportBrowseButton Then
            Me.JnButtonBrowseDest.Visible = IntConstants.GetFlag(38420) <> 0
        End If

        If bHideExportButtonInExport Then
            Me.JnButtonExport.Visible = IntConstants.GetFlag(38424) <> 0
        End If

        If bHideExportAndOpenButton Then
            Me.JnButtonQuickView.Visible = IntConstants.GetFlag(38428) <> 0
        End If

        ' Reads the stored export format from the ReportRunner settings, passing a key and a
        ' default string.
        strExportFormat = ReportRunner.jnGetJNRRSetting(StringResources.GetString(6725), StringResources.GetString(214515))
        ' This starting index stays in place when the stored value is not numeric.
        ilngMatch = IntConstants.GetFlag(38432)

        If IsNumeric(strExportFormat) Then
            ' IsNumeric also accepts decimal strings, and CInt rounds them half to even before the
            ' Select, so 2.5 becomes 2 and 3.5 becomes 4.
            Select Case CInt(strExportFormat)
                Case 0
                    ilngMatch = IntConstants.GetFlag(38436)
                ' A stored value inside this range is shifted down by a fixed offset to become the
                ' combo index, so the range has to match the number of formats listed above.
                Case IntConstants.GetFlag(38440) To IntConstants.GetFlag(38444)
                    ilngMatch = CInt(strExportFormat) - IntConstants.GetFlag(38448)
                Case Else
                    ilngMatch = IntConstants.GetFlag(38452)
            End Select
        End If

        Me.ComboBoxOutputFormat.SelectedIndex = ilngMatch
        ' Called only after a format is selected, so it runs with the chosen format already in
        ' place.
        Me.LoadDefaultExportSettings()

        ' The Try covers only the previous-folders selection, so a failure there is logged and the
        ' rest of the form still loads.
        Try
            If CheckedStateReader.Check(PreviousOutputFoldersCombo.Resolve(Me)) Then
                ' The list's item count decides which of two fixed indexes is selected.
                If Me.ComboBoxPreviousOutputFolders.Items.Count > IntConstants.GetFlag(38456) Then
                    Me.ComboBoxPreviousOutputFolders.SelectedIndex = IntConstants.GetFlag(38460)
                Else
                    Me.ComboBoxPreviousOutputFolders.SelectedIndex = IntConstants.GetFlag(38464)
                End If
            End If
        Catch ex As Exception
            ' The log entry is a fixed prefix followed by the exception message. The logger's
            ' Boolean result is kept in bLogged.
            Dim bLogged As Boolean = ReportRunner.jnJNRRLogFileUpdate(StringResources.GetString(214560) & ex.Message)
        End Try
    End Sub
#End Region

End Class
