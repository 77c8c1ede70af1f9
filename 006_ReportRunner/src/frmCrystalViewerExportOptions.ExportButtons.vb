' Runs a report export from the options form, then shows the result: a message, the destination
' folder, or the exported file itself. Both click handlers follow the same order. First comes an
' overwrite prompt if the destination file already exists. Then ExportReadyCheck.CanExport must
' pass. Next the progress form is shown, and DoTheExport runs. The progress form is closed and
' disposed whether the export succeeds or fails. The shared state is the path in
' TextBoxDestinationWhere, which the quick-view handler replaces in temp-only mode using the same
' path recipe as jnGetTempFileNameForExport.
Imports Singletons

Partial Public Class frmCrystalViewerExportOptions
    Inherits DevComponents.DotNetBar.Office2007Form

    Private Sub JnButtonExport_Click(sender As System.Object, e As System.EventArgs) Handles JnButtonExport.Click

        ' The prompt appears only when the destination file exists. An answer equal to the
        ' compared flag ends the handler before any readiness check or export.
        If IO.File.Exists(Me.TextBoxDestinationWhere.Text) _
                AndAlso CInt(jnFunctions.jnMsgBoxYesOrNoWarningExclamation(StringResources.GetString(215331) & Trim(Me.TextBoxDestinationWhere.Text) & StringResources.GetString(215356))) = IntConstants.GetFlag(38644) Then
            Exit Sub
        End If
        If ExportReadyCheck.CanExport(Me) Then
            My.Forms.frmProgress.LabelXProgress.Text = StringResources.GetString(215461)
            My.Forms.frmProgress.Show()
            ' DoEvents lets the progress form paint before DoTheExport runs on this same thread
            ' and holds the UI until it returns.
            My.Application.DoEvents()
            If Me.DoTheExport() Then

                jnMedia.jnPlayWAV(jnMedia.Sound_Batch_Complete)
                My.Forms.frmProgress.Close()
                My.Forms.frmProgress.Dispose()
                ' This flag chooses between a message naming the exported file and opening that
                ' file's directory through the shell.
                If (Me.bDoNotOpenWindowsExplorerAfterExport) Then
                    jnFunctions.jnMsgBoxOKInformation(StringResources.GetString(215530) & Me.TextBoxDestinationWhere.Text & StringResources.GetString(215605))
                Else
                    ' UseShellExecute is required here because a directory path has to be opened
                    ' by the shell rather than started as a program.
                    Process.Start(New ProcessStartInfo(IO.Path.GetDirectoryName(Me.TextBoxDestinationWhere.Text)) With {.UseShellExecute = True})
                End If
            Else
                My.Forms.frmProgress.Close()
                My.Forms.frmProgress.Dispose()
                jnFunctions.jnMsgBoxOKInformation(StringResources.GetString(215608))
            End If
        End If

    End Sub

    Private Sub JnButtonQuickView_Click(sender As System.Object, e As System.EventArgs) Handles JnButtonQuickView.Click


        ' The export runs in temp-only mode, when no file is at the destination, or when the
        ' prompt's answer differs from the compared flag.
        If bTempExportsOnly _
                OrElse Not IO.File.Exists(Me.TextBoxDestinationWhere.Text) _
                OrElse CInt(jnFunctions.jnMsgBoxYesOrNoWarningExclamation(StringResources.GetString(215331) & Trim(Me.TextBoxDestinationWhere.Text) & StringResources.GetString(215356))) <> IntConstants.GetFlag(38648) _
                Then
            If ExportReadyCheck.CanExport(Me) Then
                My.Forms.frmProgress.LabelXProgress.Text = StringResources.GetString(215461)
                My.Forms.frmProgress.Show()
                My.Application.DoEvents()

                If Me.DoTheExport() Then
                    jnMedia.jnPlayWAV(jnMedia.Sound_Batch_Complete)
                    My.Forms.frmProgress.Close()
                    My.Forms.frmProgress.Dispose()

                    ' Opening the file through the shell can fail, for example when no program is
                    ' associated with its extension. The failure is caught and reported rather
                    ' than propagated.
                    Try
                        Process.Start(New ProcessStartInfo(Me.TextBoxDestinationWhere.Text) With {.UseShellExecute = True})
                    Catch ex As System.Exception
                        jnFunctions.jnMsgBoxOKWarningExclamation(StringResources.GetString(215643) & Me.TextBoxDestinationWhere.Text & StringResources.GetString(215698))
                    End Try

                Else
                    My.Forms.frmProgress.Close()
                    My.Forms.frmProgress.Dispose()
                    jnFunctions.jnMsgBoxOKInformation(StringResources.GetString(215608))
                End If
            End If

            ' In temp-only mode the destination is rebuilt after every quick view, even when
            ' CanExport refused. The next click therefore targets a new path instead of the file
            ' just opened.
            If bTempExportsOnly Then
                Dim fileNameBox As DevComponents.DotNetBar.Controls.TextBoxX = Me.TextBoxDestinationWhere
                ' VB array bounds are inclusive, so subtracting one gives exactly the flag's count
                ' of slots.
                Dim parts(IntConstants.GetFlag(38652) - 1) As String
                parts(IntConstants.GetFlag(38656)) = My.Application.gTempFolderUnique
                parts(IntConstants.GetFlag(38660)) = StringResources.GetString(215817)
                parts(IntConstants.GetFlag(38664)) = jnFunctions.jnGetDTStamp("")
                parts(IntConstants.GetFlag(38668)) = StringResources.GetString(8708)
                parts(IntConstants.GetFlag(38672)) = ReportRunner.jnCrystalFormatTypes(Me.ComboBoxOutputFormat.SelectedIndex).Ext
                fileNameBox.Text = PartsJoiner.Join(parts)
            End If

        End If

    End Sub


    ''' <summary>
    ''' Builds the same path as the temp-only branch above, from the unique temp folder, the stamp
    ''' and the extension of the selected output format, without changing TextBoxDestinationWhere.
    ''' </summary>
    Friend Function jnGetTempFileNameForExport() As String
        Dim parts(IntConstants.GetFlag(38676) - 1) As String
        parts(IntConstants.GetFlag(38680)) = My.Application.gTempFolderUnique
        parts(IntConstants.GetFlag(38684)) = StringResources.GetString(215817)
        parts(IntConstants.GetFlag(38688)) = jnFunctions.jnGetDTStamp("")
        parts(IntConstants.GetFlag(38692)) = StringResources.GetString(8708)
        parts(IntConstants.GetFlag(38696)) = ReportRunner.jnCrystalFormatTypes(Me.ComboBoxOutputFormat.SelectedIndex).Ext
        Return PartsJoiner.Join(parts)
    End Function

End Class
