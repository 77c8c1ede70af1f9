Imports Singletons

Partial Public Class frmCrystalViewerExportOptions
    Inherits DevComponents.DotNetBar.Office2007Form

    Private Sub JnButtonExport_Click(sender As System.Object, e As System.EventArgs) Handles JnButtonExport.Click

        ' If the target file exists, the user is asked first, and one particular answer ends the
        ' click before any export step runs.
        If FileExistenceChecker2.Exists(SelfHolder0502.CountItems(InstanceHolder03512.GetTextBox(Me))) _
                AndAlso CInt(SingletonHolder12610.Ask(Holder1332.BuildPath(StringResources.GetString(215331), SelfHolder0773.FormatValues(SelfHolder0502.CountItems(InstanceHolder03512.GetTextBox(Me))), StringResources.GetString(215356)))) = IntConstants.GetFlag(38644) Then
            Exit Sub
        End If
        If SingletonHolder09613.CanExport(Me) Then
            ' These steps run in this order before Export on every path, and both outcomes below
            ' call Finish and then DisposeList on the same item.
            Marker1352.Apply(YewSlot.Resolve(StaticHolder099.GetItem(InstanceHolder00315.GetTemplateListBox())), StringResources.GetString(215461))
            SingletonHolder0297.Begin(StaticHolder099.GetItem(InstanceHolder00315.GetTemplateListBox()))
            InstanceHolder01713.ApplySession(InstanceHolder1208.Current())
            If SingletonHolder1157.Export(Me) Then

                SelfHolder1443.PlaySound(jnMedia.Sound_Batch_Complete)
                Holder011.Finish(StaticHolder099.GetItem(InstanceHolder00315.GetTemplateListBox()))
                Marker030.DisposeList(StaticHolder099.GetItem(InstanceHolder00315.GetTemplateListBox()))
                ' The flag picks between a message naming the file and opening the folder.
                If (Me.bDoNotOpenWindowsExplorerAfterExport) Then
                    SingletonHolder10611.ShowMessage(Holder1332.BuildPath(StringResources.GetString(215530), SelfHolder0502.CountItems(InstanceHolder03512.GetTextBox(Me)), StringResources.GetString(215605)))
                Else
                    SingletonHolder1194.ShowFolder(SelfHolder0502.CountItems(InstanceHolder03512.GetTextBox(Me)))
                End If
            Else
                Holder011.Finish(StaticHolder099.GetItem(InstanceHolder00315.GetTemplateListBox()))
                Marker030.DisposeList(StaticHolder099.GetItem(InstanceHolder00315.GetTemplateListBox()))
                SingletonHolder10611.ShowMessage(StringResources.GetString(215608))
            End If
        End If

    End Sub

    Private Sub JnButtonQuickView_Click(sender As System.Object, e As System.EventArgs) Handles JnButtonQuickView.Click


        ' Short-circuits so the overwrite question is asked only when not in temp mode and the
        ' file already exists. Any answer other than one particular value lets the export go
        ' ahead.
        If bTempExportsOnly _
                OrElse Not FileExistenceChecker2.Exists(SelfHolder0502.CountItems(InstanceHolder03512.GetTextBox(Me))) _
                OrElse CInt(SingletonHolder12610.Ask(Holder1332.BuildPath(StringResources.GetString(215331), SelfHolder0773.FormatValues(SelfHolder0502.CountItems(InstanceHolder03512.GetTextBox(Me))), StringResources.GetString(215356)))) <> IntConstants.GetFlag(38648) _
                Then
            If SingletonHolder09613.CanExport(Me) Then
                Marker1352.Apply(YewSlot.Resolve(StaticHolder099.GetItem(InstanceHolder00315.GetTemplateListBox())), StringResources.GetString(215461))
                SingletonHolder0297.Begin(StaticHolder099.GetItem(InstanceHolder00315.GetTemplateListBox()))
                InstanceHolder01713.ApplySession(InstanceHolder1208.Current())

                If SingletonHolder1157.Export(Me) Then
                    SelfHolder1443.PlaySound(jnMedia.Sound_Batch_Complete)
                    Holder011.Finish(StaticHolder099.GetItem(InstanceHolder00315.GetTemplateListBox()))
                    Marker030.DisposeList(StaticHolder099.GetItem(InstanceHolder00315.GetTemplateListBox()))

                    ' Opening the exported file can throw. The catch falls back to CopyFile with a
                    ' path built from the file name, so the error does not leave the handler.
                    Try
                        InstanceHolder14411.Open(SelfHolder0502.CountItems(InstanceHolder03512.GetTextBox(Me)))
                    Catch ex As System.Exception
                        OsierHolder.CopyFile(Holder1332.BuildPath(StringResources.GetString(215643), SelfHolder0502.CountItems(InstanceHolder03512.GetTextBox(Me)), StringResources.GetString(215698)))
                    End Try

                Else
                    Holder011.Finish(StaticHolder099.GetItem(InstanceHolder00315.GetTemplateListBox()))
                    Marker030.DisposeList(StaticHolder099.GetItem(InstanceHolder00315.GetTemplateListBox()))
                    SingletonHolder10611.ShowMessage(StringResources.GetString(215608))
                End If
            End If

            ' Runs after every temp quick view, even when the export failed. It puts a fresh
            ' unique name in the file name box so the next quick view writes a new file.
            If bTempExportsOnly Then
                Dim fileNameBox As DevComponents.DotNetBar.Controls.TextBoxX = InstanceHolder03512.GetTextBox(Me)
                Dim parts(IntConstants.GetFlag(38652) - 1) As String
                parts(IntConstants.GetFlag(38656)) = InstanceHolder1208.Current().gTempFolderUnique
                parts(IntConstants.GetFlag(38660)) = StringResources.GetString(215817)
                parts(IntConstants.GetFlag(38664)) = InstanceHolder04916.GetUniqueName("")
                parts(IntConstants.GetFlag(38668)) = StringResources.GetString(8708)
                ' The extension follows the format currently selected in the combo box.
                parts(IntConstants.GetFlag(38672)) = ReportRunner.jnCrystalFormatTypes(SingletonHolder079.GetIndex(SingletonHolder0548.GetComboBox(Me))).Ext
                SingletonHolder05112.AddItem(fileNameBox, SharedHolder107.Join(parts))
            End If

        End If

    End Sub


    ''' <summary>
    ''' Builds the same path as the temp block in Quick view: the temp folder, a unique name and the
    ''' selected format's extension, joined in array order.
    ''' </summary>
    Friend Function jnGetTempFileNameForExport() As String
        Dim parts(IntConstants.GetFlag(38676) - 1) As String
        parts(IntConstants.GetFlag(38680)) = InstanceHolder1208.Current().gTempFolderUnique
        parts(IntConstants.GetFlag(38684)) = StringResources.GetString(215817)
        parts(IntConstants.GetFlag(38688)) = InstanceHolder04916.GetUniqueName("")
        parts(IntConstants.GetFlag(38692)) = StringResources.GetString(8708)
        parts(IntConstants.GetFlag(38696)) = ReportRunner.jnCrystalFormatTypes(SingletonHolder079.GetIndex(SingletonHolder0548.GetComboBox(Me))).Ext
        Return SharedHolder107.Join(parts)
    End Function

End Class
