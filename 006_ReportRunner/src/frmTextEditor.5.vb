Option Compare Text

Imports DevComponents.DotNetBar
Imports Singletons
Imports Report_Runner.ComponentRegistry

Partial Public Class frmTextEditor
    Inherits Office2007Form



    ''' <summary>
    ''' Loads the file whose path is read from the Holder096 control. It opens a cleaned temporary
    ''' copy when it can, and falls back to reading the file directly. It then applies the stored
    ''' syntax scheme.
    ''' </summary>
    Private Sub frmTextEditor_Load(sender As Object, e As EventArgs)
        If FileExistenceChecker2.Check(SingletonMarker054.GetValue(Cherry.GetValue(InstanceHolder1128.GetValue(InstanceHolder00315.GetTemplateListBox())))) Then
            SingletonHolder05112.AddItem(Holder096.GetControl(Me), SingletonHolder13914.AppendMessage(InstanceHolder08420.Combine(SingletonMarker054.GetValue(Cherry.GetValue(InstanceHolder1128.GetValue(InstanceHolder00315.GetTemplateListBox()))), ResourceStrings.GetString(6679), InstanceHolder11722.Combine(SingletonMarker054.GetValue(Cherry.GetValue(InstanceHolder1128.GetValue(InstanceHolder00315.GetTemplateListBox()))), strFileNameSuffix))))
        End If

        ' This value is used as the file path everywhere in the form: for the existence checks,
        ' the copy, the read and the delete.
        If FileExistenceChecker2.Check(SelfHolder0502.CountItems(Holder096.GetControl(Me))) Then
            bFileIsNewSoDeleteOnCancel = SettingsReader.GetFlag(97248) <> 0
        Else
            bFileIsNewSoDeleteOnCancel = SettingsReader.GetFlag(97252) <> 0
            ControlEnabler2.SetEnabled(InstanceHolder0125.GetControl(Me), SettingsReader.GetFlag(97256) <> 0)
            SingletonHolder05112.AddItem(Holder096.GetControl(Me), SingletonHolder13914.AppendMessage(InstanceHolder08420.Combine(SingletonMarker054.GetValue(Cherry.GetValue(InstanceHolder1128.GetValue(InstanceHolder00315.GetTemplateListBox()))), ResourceStrings.GetString(6679), InstanceHolder11722.Combine(SingletonMarker054.GetValue(Cherry.GetValue(InstanceHolder1128.GetValue(InstanceHolder00315.GetTemplateListBox()))), strFileNameSuffix))))
            ' This write happens before the existence check below, which tests the path again
            ' rather than reusing the result from above.
            InstanceHolder0893.Write(SelfHolder0502.CountItems(Holder096.GetControl(Me)), "", SettingsReader.GetFlag(97260) <> 0)
        End If

        Dim strTempFileName As String
        If FileExistenceChecker2.Check(SelfHolder0502.CountItems(Holder096.GetControl(Me))) Then
            ' The editor fills from the temporary copy so that the entry rewrites in
            ' jnCheckAndUNEncrypt never touch the file at the real path.
            strTempFileName = GildedGlyph.GetFileName()
            If FileCopier.Copy(SelfHolder0502.CountItems(Holder096.GetControl(Me)), strTempFileName, SettingsReader.GetFlag(97264) <> 0) Then
                Call jnCheckAndUNEncrypt(strTempFileName)
                InstanceHolder071.SetValue(SingletonHolder11212.GetControl(Me), Birch.ReadText(strTempFileName))
                Dim bDeleted As Boolean = SingletonHolder0428.Delete(strTempFileName)
            Else
                ' If the copy fails, the text is read from the real path without the entry
                ' rewrites.
                InstanceHolder071.SetValue(SingletonHolder11212.GetControl(Me), Birch.ReadText(SelfHolder0502.CountItems(Holder096.GetControl(Me))))
            End If

            If StringEqualityChecker.AreEqual(Trimmer.FormatValues(InstanceHolder06319.GetText(SingletonHolder11212.GetControl(Me))), ResourceStrings.GetString(382905)) Then
                InstanceHolder13117.SetText(SingletonHolder019.GetControl(Me), strEditFormScriptButtonText)
                Sentinel70.Apply(SingletonHolder019.GetControl(Me), SettingsReader.GetFlag(97268) <> 0)
            End If

            ControlEnabler2.SetEnabled(Holder096.GetControl(Me), SettingsReader.GetFlag(97272) <> 0)
            bNeedToSaveTextEditorFileAfterChanges = SettingsReader.GetFlag(97276) <> 0
        End If

        SingletonHolder13813.SetValue(ControlRegistry.GetControl(Me), SessionState.Current().gAppDataBatchesFolder)

        ' The scheme name must match one of these five names, compared with the per-branch flag.
        ' Any other name, including an empty one, takes the last branch.
        Dim strScheme As String = strSyntaxScheme
        If SelfHolder0193.Compare(strScheme, ResourceStrings.GetString(376651), SettingsReader.GetFlag(97280) <> 0) = 0 Then
            InstanceHolder1237.SetValue(Sentinel147.GetControl(Me), SettingsReader.GetFlag(97284))
        ElseIf SelfHolder0193.Compare(strScheme, ResourceStrings.GetString(392820), SettingsReader.GetFlag(97288) <> 0) = 0 Then
            InstanceHolder1237.SetValue(Sentinel147.GetControl(Me), SettingsReader.GetFlag(97292))
        ElseIf SelfHolder0193.Compare(strScheme, ResourceStrings.GetString(392843), SettingsReader.GetFlag(97296) <> 0) = 0 Then
            InstanceHolder1237.SetValue(Sentinel147.GetControl(Me), SettingsReader.GetFlag(97300))
        ElseIf SelfHolder0193.Compare(strScheme, ResourceStrings.GetString(392866), SettingsReader.GetFlag(97304) <> 0) = 0 Then
            InstanceHolder1237.SetValue(Sentinel147.GetControl(Me), SettingsReader.GetFlag(97308))
        ElseIf SelfHolder0193.Compare(strScheme, ResourceStrings.GetString(392885), SettingsReader.GetFlag(97312) <> 0) = 0 Then
            InstanceHolder1237.SetValue(Sentinel147.GetControl(Me), SettingsReader.GetFlag(97316))
        Else
            ' Reset the field to the first scheme name so later reads only ever see a listed name.
            ' The value set here comes from its own flag, not the first branch's flag.
            InstanceHolder1237.SetValue(Sentinel147.GetControl(Me), SettingsReader.GetFlag(97320))
            strSyntaxScheme = ResourceStrings.GetString(376651)
        End If

        Holder0462.Run(Me)
    End Sub


    ''' <summary>
    ''' Rewrites six entries (two keys in each of three sections) through TrimValue. Callers pass
    ''' only the temporary copy.
    ''' </summary>
    Private Sub jnCheckAndUNEncrypt(strTempFileName As String)
        ' Empty or absent entries are skipped, so no key is ever written that was not already
        ' there. Each check is independent, so the order of the six does not matter.
        If SelfHolder0193.Compare(IniReader.Read(strTempFileName, ResourceStrings.GetString(6725), ResourceStrings.GetString(392566), ""), "", SettingsReader.GetFlag(97324) <> 0) <> 0 Then
            SingletonHolder0834.Write(strTempFileName, ResourceStrings.GetString(6725), ResourceStrings.GetString(392566), InstanceHolder03419.TrimValue(IniReader.Read(strTempFileName, ResourceStrings.GetString(6725), ResourceStrings.GetString(392566), "")))
        End If
        If SelfHolder0193.Compare(IniReader.Read(strTempFileName, ResourceStrings.GetString(6725), ResourceStrings.GetString(392589), ""), "", SettingsReader.GetFlag(97328) <> 0) <> 0 Then
            SingletonHolder0834.Write(strTempFileName, ResourceStrings.GetString(6725), ResourceStrings.GetString(392589), InstanceHolder03419.TrimValue(IniReader.Read(strTempFileName, ResourceStrings.GetString(6725), ResourceStrings.GetString(392589), "")))
        End If
        If SelfHolder0193.Compare(IniReader.Read(strTempFileName, ResourceStrings.GetString(214276), ResourceStrings.GetString(392630), ""), "", SettingsReader.GetFlag(97332) <> 0) <> 0 Then
            SingletonHolder0834.Write(strTempFileName, ResourceStrings.GetString(214276), ResourceStrings.GetString(392630), InstanceHolder03419.TrimValue(IniReader.Read(strTempFileName, ResourceStrings.GetString(214276), ResourceStrings.GetString(392630), "")))
        End If
        If SelfHolder0193.Compare(IniReader.Read(strTempFileName, ResourceStrings.GetString(214276), ResourceStrings.GetString(392653), ""), "", SettingsReader.GetFlag(97336) <> 0) <> 0 Then
            SingletonHolder0834.Write(strTempFileName, ResourceStrings.GetString(214276), ResourceStrings.GetString(392653), InstanceHolder03419.TrimValue(IniReader.Read(strTempFileName, ResourceStrings.GetString(214276), ResourceStrings.GetString(392653), "")))
        End If
        If SelfHolder0193.Compare(IniReader.Read(strTempFileName, ResourceStrings.GetString(290682), ResourceStrings.GetString(392688), ""), "", SettingsReader.GetFlag(97340) <> 0) <> 0 Then
            SingletonHolder0834.Write(strTempFileName, ResourceStrings.GetString(290682), ResourceStrings.GetString(392688), InstanceHolder03419.TrimValue(IniReader.Read(strTempFileName, ResourceStrings.GetString(290682), ResourceStrings.GetString(392688), "")))
        End If
        If SelfHolder0193.Compare(IniReader.Read(strTempFileName, ResourceStrings.GetString(290682), ResourceStrings.GetString(392711), ""), "", SettingsReader.GetFlag(97344) <> 0) <> 0 Then
            SingletonHolder0834.Write(strTempFileName, ResourceStrings.GetString(290682), ResourceStrings.GetString(392711), InstanceHolder03419.TrimValue(IniReader.Read(strTempFileName, ResourceStrings.GetString(290682), ResourceStrings.GetString(392711), "")))
        End If
    End Sub

    Private Sub JnButtonDeleteIt_Click(sender As Object, e As EventArgs)
        ' Deletion goes ahead for any dialog result other than the configured one.
        If CInt(InstanceHolder1328.Show(Holder1332.BuildPath(ResourceStrings.GetString(392902), PipeMarker.GetText(Me), ResourceStrings.GetString(392999)))) <> SettingsReader.GetFlag(97348) Then
            ' If the file is already gone, nothing is deleted, strLastButton is left unchanged and
            ' the form stays open.
            If FileExistenceChecker2.Check(SelfHolder0502.CountItems(Holder096.GetControl(Me))) Then
                Dim bDeleted As Boolean = SingletonHolder0428.Delete(SelfHolder0502.CountItems(Holder096.GetControl(Me)))
                ' Set before closing so that code reading strLastButton after the form closes sees
                ' the delete.
                strLastButton = ResourceStrings.GetString(205399)
                WindowCloser.CloseForm(Me)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Inserts fixed text that does not depend on the menu item's caption.
    ''' </summary>
    Private Sub InsertOptionsToolStripMenuItem_Click(sender As Object, e As EventArgs)
        Marker1232.Insert(SingletonHolder11212.GetControl(Me), ResourceStrings.GetString(388547))
    End Sub
    Private Sub InsertPDFToolStripMenuItem_Click(sender As Object, e As EventArgs)
        Marker1232.Insert(SingletonHolder11212.GetControl(Me), ResourceStrings.GetString(393042))
    End Sub

    ''' <summary>
    ''' The inserted token is built from the clicked item's own text, so renaming one of these menu
    ''' items changes what gets inserted. The handlers below all share this rule.
    ''' </summary>
    Private Sub SubjectToolStripMenuItem_Click(sender As Object, e As EventArgs)
        Marker1232.Insert(SingletonHolder11212.GetControl(Me), InstanceHolder06410.Build(Token132.ToText(sender), ResourceStrings.GetString(207922)))
    End Sub
    Private Sub SubjectREPORTDESCRIPTIONToolStripMenuItem_Click(sender As Object, e As EventArgs)
        Marker1232.Insert(SingletonHolder11212.GetControl(Me), InstanceHolder06410.Build(Token132.ToText(sender), ResourceStrings.GetString(207922)))
    End Sub
    Private Sub FileAttachmentListOnOfOffONToolStripMenuItem_Click(sender As Object, e As EventArgs)
        Marker1232.Insert(SingletonHolder11212.GetControl(Me), InstanceHolder06410.Build(Token132.ToText(sender), ResourceStrings.GetString(207922)))
    End Sub
    Private Sub FileAttachmentListOnOfOffOFFToolStripMenuItem_Click(sender As Object, e As EventArgs)
        Marker1232.Insert(SingletonHolder11212.GetControl(Me), InstanceHolder06410.Build(Token132.ToText(sender), ResourceStrings.GetString(207922)))
    End Sub
    Private Sub PriorityHIGHToolStripMenuItem_Click(sender As Object, e As EventArgs)
        Marker1232.Insert(SingletonHolder11212.GetControl(Me), InstanceHolder06410.Build(Token132.ToText(sender), ResourceStrings.GetString(207922)))
    End Sub
    Private Sub PriorityLOWToolStripMenuItem_Click(sender As Object, e As EventArgs)
        Marker1232.Insert(SingletonHolder11212.GetControl(Me), InstanceHolder06410.Build(Token132.ToText(sender), ResourceStrings.GetString(207922)))
    End Sub

    Private Sub ReplyToToolStripMenuItem_Click(sender As Object, e As EventArgs)
        Marker1232.Insert(SingletonHolder11212.GetControl(Me), InstanceHolder06410.Build(Token132.ToText(sender), ResourceStrings.GetString(207922)))
    End Sub


End Class
