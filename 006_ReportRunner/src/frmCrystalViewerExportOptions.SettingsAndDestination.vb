' Keeps the export dialog's destination path in step with the chosen format, the remembered output
' folders and the browse dialogs, and stores used folders in numbered settings entries.
' LoadDefaultExportSettings fills ComboBoxPreviousOutputFolders from those entries, and
' SaveDefaultExportSettings writes the destination's folder into the first empty entry when the
' combo box does not already list it. Each settings key is one resource string followed by a slot
' number, and both methods treat a slot as empty in the same way, so they agree on which slots are
' free. When bTempExportsOnly is set, loading, saving and the folder combo handler leave folders
' alone, and the format handler takes the path from jnGetTempFileNameForExport.
Imports Singletons

Partial Public Class frmCrystalViewerExportOptions
    Inherits DevComponents.DotNetBar.Office2007Form

    ''' <summary>
    ''' Outside temp-only mode, the result comes from a flag and changes only when the trimmed
    ''' destination is blank, where the user is prompted and a second flag is returned. Errors while
    ''' recording the folder are logged and do not change the result.
    ''' </summary>
    Friend Function SaveDefaultExportSettings() As Boolean
        Dim result As Boolean
        If bTempExportsOnly Then
            result = IntConstants.GetFlag(38468) <> 0
        Else
            Dim saved As Boolean = IntConstants.GetFlag(38472) <> 0
            If CompilerServices.Operators.CompareString(Trim(Me.TextBoxDestinationWhere.Text), "", IntConstants.GetFlag(38476) <> 0) = 0 Then
                MessageBoxPrompt.Invoke(StringResources.GetString(214675), CType(IntConstants.GetFlag(38480), MsgBoxStyle), Nothing)
                saved = IntConstants.GetFlag(38484) <> 0
            Else
                Try
                    ' A folder is recorded only when CheckedStateReader reports true for what
                    ' PreviousOutputFoldersCombo returns for this form.
                    If CheckedStateReader.Invoke(PreviousOutputFoldersCombo.Invoke(Me)) Then
                        Dim found As Boolean = IntConstants.GetFlag(38488) <> 0
                        If Me.ComboBoxPreviousOutputFolders.Items.Count > IntConstants.GetFlag(38492) Then
                            ' Matching is case-insensitive because both sides are lowercased. For
                            ' example, the entry "c:\out" matches destination "C:\Out\Sales.pdf",
                            ' whose folder is "C:\Out". The loop does not stop at a match, and
                            ' found simply stays set.
                            For index As Integer = IntConstants.GetFlag(38500) To Me.ComboBoxPreviousOutputFolders.Items.Count - IntConstants.GetFlag(38496) Step IntConstants.GetFlag(38512)
                                If CompilerServices.Operators.CompareString(LCase(Trim(Convert.ToString(Me.ComboBoxPreviousOutputFolders.Items(index)))), LCase(IO.Path.GetDirectoryName(Trim(Me.TextBoxDestinationWhere.Text))), IntConstants.GetFlag(38504) <> 0) = 0 Then
                                    found = IntConstants.GetFlag(38508) <> 0
                                End If
                            Next
                        End If
                        If Not found Then
                            Dim slot As Integer = IntConstants.GetFlag(38516)
                            Do
                                ' A slot counts as free when its stored value is empty after the
                                ' resource-573 text is removed. The folder goes into the first
                                ' free slot, and if every slot up to the upper bound is used,
                                ' nothing is stored.
                                If CompilerServices.Operators.CompareString(Replace(ExportOptionsSettingReader.Invoke(StringResources.GetString(214732) & CStr(slot), IntConstants.GetFlag(38520) <> 0), StringResources.GetString(573), ""), "", IntConstants.GetFlag(38524) <> 0) = 0 Then
                                    ExportFolderSettingWriter.Invoke(StringResources.GetString(214732) & CStr(slot), IO.Path.GetDirectoryName(Trim(Me.TextBoxDestinationWhere.Text)), IntConstants.GetFlag(38528) <> 0)
                                    Exit Do
                                End If
                                slot += IntConstants.GetFlag(38532)
                            Loop While slot <= IntConstants.GetFlag(38536)
                        End If
                    End If
                Catch ex As Exception
                    ' The log line is the resource text followed by the exception message.
                    ReportRunner.jnJNRRLogFileUpdate(StringResources.GetString(214777) & ex.Message)
                End Try
            End If
            result = saved
        End If
        Return result
    End Function

    ''' <summary>
    ''' Every slot in the range is read in order. Non-empty values are appended to the combo box,
    ''' and empty ones are written back as an empty string. The list is not cleared first, so each
    ''' call appends the whole set again.
    ''' </summary>
    Friend Sub LoadDefaultExportSettings()
        If Not bTempExportsOnly Then
            Dim folder As String = ""
            Try
                Dim slot As Integer = IntConstants.GetFlag(38540)
                Do
                    ' This removes the same resource-573 text that SaveDefaultExportSettings
                    ' removes before its emptiness check.
                    folder = Replace(ExportOptionsSettingReader.Invoke(StringResources.GetString(214732) & CStr(slot), IntConstants.GetFlag(38544) <> 0), StringResources.GetString(573), "")
                    If CompilerServices.Operators.CompareString(folder, "", IntConstants.GetFlag(38548) <> 0) <> 0 Then
                        Me.ComboBoxPreviousOutputFolders.Items.Add(folder)
                    Else
                        ExportFolderSettingWriter.Invoke(StringResources.GetString(214732) & CStr(slot), "", IntConstants.GetFlag(38552) <> 0)
                    End If
                    slot += IntConstants.GetFlag(38556)
                Loop While slot <= IntConstants.GetFlag(38560)
            Catch ex As Exception
                ReportRunner.jnJNRRLogFileUpdate(StringResources.GetString(214890) & ex.Message)
            End Try
        End If
    End Sub

    Private Sub JnButtonCancel_Click(sender As Object, e As EventArgs) Handles JnButtonCancel.Click
        ' The flag is set before Me.Hide(), so anything that runs during that call sees the
        ' new value.
        bCancelFormClosing = IntConstants.GetFlag(38564) <> 0
        ' Hide, unlike Close, keeps the form instance and its fields available for the caller to
        ' read.
        Me.Hide()
    End Sub

    Private Sub ComboBoxOutputFormat_SelectedValueChanged(sender As Object, e As EventArgs) Handles ComboBoxOutputFormat.SelectedValueChanged
        ' Temporary-only exports take the destination from jnGetTempFileNameForExport. No extension is applied.
        If bTempExportsOnly Then
            Me.TextBoxDestinationWhere.Text = Me.jnGetTempFileNameForExport()
        ElseIf CompilerServices.Operators.CompareString(LCase(ReportRunner.jnCrystalFormatTypes(Me.ComboBoxOutputFormat.SelectedIndex).Ext), StringResources.GetString(215028), IntConstants.GetFlag(38568) <> 0) <> 0 Then
            Me.TextBoxDestinationWhere.Text = StringResources.GetString(215037) & IO.Path.GetFileNameWithoutExtension(Me.TextBoxDestinationWhere.Text) & StringResources.GetString(8708) & ReportRunner.jnCrystalFormatTypes(Me.ComboBoxOutputFormat.SelectedIndex).Ext
            Me.SaveFileDialog1.DefaultExt = ReportRunner.jnCrystalFormatTypes(Me.ComboBoxOutputFormat.SelectedIndex).Ext
        Else
            ' That extension is not accepted here: the user is told, and the destination is
            ' cleared.
            jnFunctions.jnMsgBoxOKInformation(StringResources.GetString(215054))
            Me.TextBoxDestinationWhere.Text = ""
        End If
        ' The four delimiter controls are switched together by whether the format code starts with
        ' resource 214292. The Return stops the second block from overriding the first.
        If CompilerServices.Operators.CompareString(Strings.Left(ReportRunner.jnCrystalFormatTypes(Me.ComboBoxOutputFormat.SelectedIndex).Code, IntConstants.GetFlag(38572)), StringResources.GetString(214292), IntConstants.GetFlag(38576) <> 0) = 0 Then
            Me.TextBoxCharDelimiter.Enabled = IntConstants.GetFlag(38580) <> 0
            Me.TextBoxFieldDelimiter.Enabled = IntConstants.GetFlag(38584) <> 0
            Me.JnLabelCharDelimiter.Enabled = IntConstants.GetFlag(38588) <> 0
            Me.JnLabelFieldDelimit.Enabled = IntConstants.GetFlag(38592) <> 0
            Return
        End If
        Me.TextBoxCharDelimiter.Enabled = IntConstants.GetFlag(38596) <> 0
        Me.TextBoxFieldDelimiter.Enabled = IntConstants.GetFlag(38600) <> 0
        Me.JnLabelCharDelimiter.Enabled = IntConstants.GetFlag(38604) <> 0
        Me.JnLabelFieldDelimit.Enabled = IntConstants.GetFlag(38608) <> 0
    End Sub

    Private Sub ComboBoxPreviousOutputFolders_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBoxPreviousOutputFolders.SelectedIndexChanged
        If Not bTempExportsOnly Then
            ' Index 0 never changes the path. For any other entry, the folder part of the
            ' destination is replaced with the chosen folder and the file name is kept. For
            ' example, "C:\Out\Sales.pdf" with "D:\Archive" chosen becomes "D:\Archive\Sales.pdf".
            If Me.ComboBoxPreviousOutputFolders.SelectedIndex <> 0 Then
                Dim fileName As String = IO.Path.GetDirectoryName(Me.TextBoxDestinationWhere.Text)
                If CompilerServices.Operators.CompareString(fileName, Me.ComboBoxPreviousOutputFolders.Text, IntConstants.GetFlag(38612) <> 0) <> 0 Then
                    ' Replace swaps every occurrence of the old folder text anywhere in the path,
                    ' not only the leading one.
                    Me.TextBoxDestinationWhere.Text = Replace(Me.TextBoxDestinationWhere.Text, fileName, Me.ComboBoxPreviousOutputFolders.Text)
                End If
            End If
        End If
    End Sub

    Private Sub JnButtonBrowseDest_Click(sender As Object, e As EventArgs) Handles JnButtonBrowseDest.Click
        Try
            Dim selectedPath As String = ""
            ' The dialogs open in the destination's folder when it exists, and otherwise in
            ' gOutputFolder with no file name.
            If IO.Directory.Exists(IO.Path.GetDirectoryName(Me.TextBoxDestinationWhere.Text)) Then
                Me.SaveFileDialog1.InitialDirectory = IO.Path.GetDirectoryName(Me.TextBoxDestinationWhere.Text)
                Me.SaveFileDialog1.FileName = Me.TextBoxDestinationWhere.Text
            Else
                Me.SaveFileDialog1.InitialDirectory = My.Application.gOutputFolder
                Me.SaveFileDialog1.FileName = ""
            End If
            ' The extension resource 215028, the same one the format handler turns away, makes
            ' this method pick a folder instead of a file.
            If CompilerServices.Operators.CompareString(ReportRunner.jnCrystalFormatTypes(Me.ComboBoxOutputFormat.SelectedIndex).Ext, StringResources.GetString(215028), IntConstants.GetFlag(38616) <> 0) = 0 Then
                Me.FolderBrowseDialog1.RootFolder = CType(IntConstants.GetFlag(38620), Environment.SpecialFolder)
                ' This depends on InitialDirectory having been set just above, so the folder
                ' picker opens at the same place.
                Me.FolderBrowseDialog1.SelectedPath = Me.SaveFileDialog1.InitialDirectory
                Me.FolderBrowseDialog1.ShowNewFolderButton = IntConstants.GetFlag(38624) <> 0
                Me.FolderBrowseDialog1.Description = StringResources.GetString(215184)
                Me.FolderBrowseDialog1.ShowDialog()
                selectedPath = Me.FolderBrowseDialog1.SelectedPath
            Else
                Me.SaveFileDialog1.Filter = StringResources.GetString(215235)
                Me.SaveFileDialog1.CheckFileExists = IntConstants.GetFlag(38628) <> 0
                Me.SaveFileDialog1.CheckPathExists = IntConstants.GetFlag(38632) <> 0
                Me.SaveFileDialog1.OverwritePrompt = IntConstants.GetFlag(38636) <> 0
                Me.SaveFileDialog1.Title = StringResources.GetString(215274)
                Me.SaveFileDialog1.ShowDialog()
                selectedPath = Me.SaveFileDialog1.FileName
            End If
            ' The ShowDialog result is not checked: the path read afterwards is used whenever it
            ' is not empty.
            If CompilerServices.Operators.CompareString(selectedPath, "", IntConstants.GetFlag(38640) <> 0) = 0 Then
                Return
            End If
            Me.TextBoxDestinationWhere.Text = selectedPath
        Catch ex As Exception
            ' Any error while browsing clears the destination instead of leaving a partial value.
            Me.TextBoxDestinationWhere.Text = ""
        End Try
    End Sub

End Class
