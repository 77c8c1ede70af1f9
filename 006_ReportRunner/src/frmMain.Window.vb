' Copies the job-detail form's fields into the current row of the job DataTable, then optionally
' clones that row a given number of times. Every write goes to XMLCurrentDataTable.DefaultView at
' bsJobs.Position, so it relies on the binding source and the default view indexing the same row.
' Per-connection fields come from the controls in the data-connections panel, and typed server and
' database names are added to history lists in My.Settings, which are saved once at the end.
' Cloning adds a new row, selects it, and runs the same copy again, so each clone gets the form's
' current values.
Imports DevComponents.DotNetBar.Controls

Partial Public Class frmMAINBatch
    Inherits DevComponents.DotNetBar.Office2007RibbonForm

#Region "Save the controls | Sort of manually updating the Datatable and saving it"
    ''' <summary>
    ''' Overwrites the selected row from the form and, when bCloneCopyCurrent is set, makes
    ''' intCloneCopies copies. The first pass uses the caller's bIsNew and every later pass treats
    ''' the row as new.
    ''' </summary>
    Public Sub SaveJobRecord(ByVal bIsNew As Boolean, ByVal bCloneCopyCurrent As Boolean, ByVal intCloneCopies As Integer)

        Dim iCloneCount As Integer = 0
        ' Captured once, before the loop, so each clone pass can put back the folder text read at
        ' entry.
        Dim strDestinationFolder As String = frmJobDetail.txtDestinationFolder.Text
        Dim txtBox As TextBoxX
        Dim cboBox As ComboBoxEx
        Dim ctrlConnection As ctrlDataConnectionInfo
        Dim grpBox As GroupBox
        Dim ctrlItem As Control
        Dim ctrlChild As Control

        ' Without cloning, this runs once and leaves at the Exit Do. With intCloneCopies = 2: pass
        ' 1 saves the original and adds clone A (count 1), pass 2 saves into A and adds clone B
        ' (count 2, flag cleared), and pass 3 saves into B and exits.
        Do
            XMLCurrentDataTable.DefaultView.Item(bsJobs.Position).Item("") = Trim(frmJobDetail.txtJobName.Text)
            ' The combo's SelectedIndex is used directly as an index into the code arrays, so the
            ' order of the combo items must match the array order.
            XMLCurrentDataTable.DefaultView.Item(bsJobs.Position).Item("") = ReportRunner.jnCrystalDestinationTypes(frmJobDetail.cboDestinationType.SelectedIndex).Code
            XMLCurrentDataTable.DefaultView.Item(bsJobs.Position).Item("") = ReportRunner.jnCrystalFormatTypes(frmJobDetail.cboOutputFormat.SelectedIndex).Code

            If Trim(frmJobDetail.cboDestinationType.Text) = "" Or Trim(frmJobDetail.cboDestinationType.Text) = "" Or Trim(frmJobDetail.cboDestinationType.Text) = "" Or Trim(frmJobDetail.cboDestinationType.Text) = "" Then
                frmJobDetail.txtDestinationFolder.Text = strDestinationFolder
                frmJobDetail.txtDestinationFolder.Text = mojoUtils.cNz(Trim(frmJobDetail.txtDestinationFolder.Text), "")
            End If

            XMLCurrentDataTable.DefaultView.Item(bsJobs.Position).Item("") = Trim(frmJobDetail.txtDestinationFolder.Text)
            XMLCurrentDataTable.DefaultView.Item(bsJobs.Position).Item("") = Trim(frmJobDetail.txtReportPath.Text)
            XMLCurrentDataTable.DefaultView.Item(bsJobs.Position).Item("") = Trim(frmJobDetail.txtOutputFileName.Text)
            XMLCurrentDataTable.DefaultView.Item(bsJobs.Position).Item("") = Trim(frmJobDetail.txtDescription.Text)

            ' Each checked option writes its own value. If no option is checked, the stored value
            ' stays as it was.
            If frmJobDetail.rbEXTRS.Checked Then
                XMLCurrentDataTable.DefaultView.Item(bsJobs.Position).Item("") = ""
            End If
            If frmJobDetail.rbEXTEXCELXLS.Checked Then
                XMLCurrentDataTable.DefaultView.Item(bsJobs.Position).Item("") = ""
            End If
            If frmJobDetail.rbEXTEXCELXLSX.Checked Then
                XMLCurrentDataTable.DefaultView.Item(bsJobs.Position).Item("") = ""
            End If
            If frmJobDetail.rbEXTMSACCESS.Checked Then
                XMLCurrentDataTable.DefaultView.Item(bsJobs.Position).Item("") = ""
            End If

            Dim intConnection As Integer = 0
            Dim bFound As Boolean = False
            intConnection = 0
            bFound = False

            Dim strTypeName As String, strCtrlName As String

            ' intConnection numbers the panel's controls from 1 and becomes the column-name suffix
            ' for that connection. Str(3) gives " 3", and Trim strips the leading space to leave
            ' "3". Every control in the panel is cast to ctrlDataConnectionInfo.
            For Each ctrlPanel As Control In frmJobDetail.pnlDataConnections.Controls
                intConnection += 1
                ctrlConnection = CType(ctrlPanel, ctrlDataConnectionInfo)

                For Each ctrlChild In ctrlConnection.Controls
                    ' Only the child whose type name passes this test is cast to GroupBox and
                    ' read. Other children are skipped.
                    If ctrlChild.GetType.Name.ToUpper = "" Then
                        grpBox = CType(ctrlChild, GroupBox)
                        XMLCurrentDataTable.DefaultView.Item(bsJobs.Position).Item("" & Trim(Str(intConnection))) = Trim(grpBox.Text)
                        XMLCurrentDataTable.DefaultView.Item(bsJobs.Position).Item("" & Trim(Str(intConnection))) = Trim(CStr(grpBox.Tag))

                        For Each ctrlItem In grpBox.Controls
                            strTypeName = ctrlItem.GetType.Name.ToUpper
                            If strTypeName = "" Then
                                txtBox = CType(ctrlItem, TextBoxX)
                                strCtrlName = txtBox.Name.ToUpper
                                If strCtrlName = "" Then
                                    XMLCurrentDataTable.DefaultView.Item(bsJobs.Position).Item("" & Trim(Str(intConnection))) = mojoUtils.cNz(Trim(txtBox.Text), "")
                                    bFound = False
                                    ' The name is added to the history only if no trimmed entry
                                    ' matches it exactly, which keeps the list free of repeats.
                                    ' The comparison is case-sensitive.
                                    For Each objItem As Object In My.Settings.ServerNameHistory
                                        If Trim(CStr(objItem)) = Trim(txtBox.Text) Then
                                            bFound = True
                                            Exit For
                                        End If
                                    Next
                                    If Not bFound Then
                                        My.Settings.ServerNameHistory.Add(Trim(txtBox.Text))
                                    End If
                                ElseIf strCtrlName = "" Then
                                    XMLCurrentDataTable.DefaultView.Item(bsJobs.Position).Item("" & Trim(Str(intConnection))) = mojoUtils.cNz(Trim(txtBox.Text), "")
                                ElseIf strCtrlName = "" Then
                                    XMLCurrentDataTable.DefaultView.Item(bsJobs.Position).Item("" & Trim(Str(intConnection))) = Trim(txtBox.Text)
                                    bFound = False
                                    For Each objItem As Object In My.Settings.DatabaseNameHistory
                                        If Trim(CStr(objItem)) = Trim(txtBox.Text) Then
                                            bFound = True
                                            Exit For
                                        End If
                                    Next
                                    If Not bFound Then
                                        My.Settings.DatabaseNameHistory.Add(Trim(txtBox.Text))
                                    End If
                                End If
                            ElseIf strTypeName = "" Then
                                cboBox = CType(ctrlItem, ComboBoxEx)
                                If cboBox.Name.ToUpper = "" Then
                                    XMLCurrentDataTable.DefaultView.Item(bsJobs.Position).Item("" & Trim(Str(intConnection))) = Trim(cboBox.Text)
                                End If
                            End If
                        Next
                    End If
                Next
            Next

            Try
                txtBox = Nothing
                cboBox = Nothing
                ctrlConnection = Nothing
                grpBox = Nothing
                ctrlItem = Nothing
            Catch ex As Exception
            End Try

            ' Edit mode is switched off only when the last menu button pressed matches this value.
            If frmMainMenu.strLastButton = "" Then
                SetEditMode(False)
            End If

            ' For a new row, the status value is always written. For an existing row whose value
            ' starts with a given three-character prefix, the user is asked first, and any answer
            ' but Yes overwrites it. Any other existing row is overwritten without asking.
            If bIsNew = True Then
                XMLCurrentDataTable.DefaultView.Item(bsJobs.Position).Item("") = ""
            ElseIf Strings.Left(CStr(XMLCurrentDataTable.DefaultView.Item(bsJobs.Position).Item("")), 3) = "" Then
                If MessageBox.Show("", Me.Text, MessageBoxButtons.YesNo) <> DialogResult.Yes Then
                    XMLCurrentDataTable.DefaultView.Item(bsJobs.Position).Item("") = ""
                End If
            Else
                XMLCurrentDataTable.DefaultView.Item(bsJobs.Position).Item("") = ""
            End If

            ' Only CheckState.Checked stores 1, so an indeterminate box stores 0.
            If frmJobDetail.chkJobEnabled.CheckState = CheckState.Checked Then
                XMLCurrentDataTable.DefaultView.Item(bsJobs.Position).Item("") = 1
            Else
                XMLCurrentDataTable.DefaultView.Item(bsJobs.Position).Item("") = 0
            End If

            If frmJobDetail.chkOverwriteOutput.CheckState = CheckState.Checked Then
                XMLCurrentDataTable.DefaultView.Item(bsJobs.Position).Item("") = 1
            Else
                XMLCurrentDataTable.DefaultView.Item(bsJobs.Position).Item("") = 0
            End If

            If frmJobDetail.chkAppendDateStamp.CheckState = CheckState.Checked Then
                XMLCurrentDataTable.DefaultView.Item(bsJobs.Position).Item("") = 1
            Else
                XMLCurrentDataTable.DefaultView.Item(bsJobs.Position).Item("") = 0
            End If

            ' Holding the job also writes a second column. Releasing the hold writes only the flag
            ' and leaves that column unchanged.
            If frmJobDetail.chkHoldJob.CheckState = CheckState.Checked Then
                XMLCurrentDataTable.DefaultView.Item(bsJobs.Position).Item("") = 1
                XMLCurrentDataTable.DefaultView.Item(bsJobs.Position).Item("") = ""
            Else
                XMLCurrentDataTable.DefaultView.Item(bsJobs.Position).Item("") = 0
            End If

            XMLCurrentDataTable.DefaultView.Item(bsJobs.Position).Item("") = frmJobDetail.strBurstRSFile
            XMLCurrentDataTable.DefaultView.Item(bsJobs.Position).Item("") = mojoUtils.cNz(Trim(frmJobDetail.txtBurstFieldName.Text), "")
            XMLCurrentDataTable.DefaultView.Item(bsJobs.Position).Item("") = mojoUtils.cNz(Trim(frmJobDetail.txtBurstFilter.Text), "")
            XMLCurrentDataTable.DefaultView.Item(bsJobs.Position).Item("") = Trim(frmJobDetail.txtEmailSubject.Text)
            XMLCurrentDataTable.DefaultView.Item(bsJobs.Position).Item("") = Trim(frmJobDetail.txtEmailTo.Text)

            If frmJobDetail.chkEmailAttachment.CheckState = CheckState.Checked Then
                XMLCurrentDataTable.DefaultView.Item(bsJobs.Position).Item("") = 1
            Else
                XMLCurrentDataTable.DefaultView.Item(bsJobs.Position).Item("") = 0
            End If

            XMLCurrentDataTable.DefaultView.Item(bsJobs.Position).Item("") = Trim(frmJobDetail.cboEmailFormat.Text)

            If frmJobDetail.bInstanceOutput Then
                XMLCurrentDataTable.DefaultView.Item(bsJobs.Position).Item("") = 1
            Else
                XMLCurrentDataTable.DefaultView.Item(bsJobs.Position).Item("") = 0
            End If

            XMLCurrentDataTable.DefaultView.Item(bsJobs.Position).Item("") = frmJobDetail.strInstanceDirectory
            XMLCurrentDataTable.DefaultView.Item(bsJobs.Position).Item("") = frmJobDetail.strInstanceNamingFormat
            XMLCurrentDataTable.DefaultView.Item(bsJobs.Position).Item("") = frmJobDetail.strInstanceRetainingCount

            ' A blank or non-numeric timeout leaves the stored value as it was. CInt("2.5") gives
            ' 2 because it rounds halves to even.
            If Trim(frmJobDetail.txtTimeout.Text) <> "" AndAlso IsNumeric(Trim(frmJobDetail.txtTimeout.Text)) Then
                XMLCurrentDataTable.DefaultView.Item(bsJobs.Position).Item("") = CInt(Trim(frmJobDetail.txtTimeout.Text))
            End If

            ' Commits every pending change in the table, including the rows added by earlier clone
            ' passes, so none of them stay marked as added or modified.
            XMLCurrentDataTable.AcceptChanges()

            If Not bCloneCopyCurrent Then
                Exit Do
            End If

            ' The progress form is shown only on the first clone pass. DoEvents on each pass lets
            ' it repaint while the copies are made.
            If iCloneCount = 0 Then
                frmProgress.lblStatus.Text = ""
                frmProgress.Show(Me)
            End If

            My.Application.DoEvents()

            ' The new GUID goes into the shared strCurrentRecordGUID before AddNew. AddNew moves
            ' bsJobs.Position to the new row, and EndEdit commits it so the view index can be
            ' written. The row stores its view index, and SelectJobRecord then makes it the
            ' current record for the next pass.
            strCurrentRecordGUID = Guid.NewGuid().ToString()
            Dim objNewRow As Object = bsJobs.AddNew()
            Dim intNewIndex As Integer = bsJobs.Position
            bsJobs.EndEdit()
            XMLCurrentDataTable.DefaultView.Item(intNewIndex).Item("") = strCurrentRecordGUID
            XMLCurrentDataTable.DefaultView.Item(intNewIndex).Item("") = intNewIndex
            SelectJobRecord(strCurrentRecordGUID)

            ' Forces the later passes into the new-row branch of the status logic.
            bIsNew = True
            iCloneCount += 1

            ' After the last copy, the progress form is closed and the flag is cleared. The loop
            ' then makes one more pass so the last clone also gets the form's values.
            If iCloneCount = intCloneCopies Then
                bCloneCopyCurrent = False
                frmProgress.Close()
                frmProgress.Dispose()
            End If
        Loop

        ' Saves the history lists once for all passes. A failure to save is swallowed, so the rows
        ' already written stay changed.
        Try
            My.Settings.Save()
        Catch ex As Exception
        End Try
    End Sub

#End Region

End Class
