' Saves the groups-and-users grid when its close button is clicked. It rewrites each data cell of
' the view's table as a trimmed string, encrypted unless in SQL viewer mode, then writes
' XMLGroupsAndUsersDataTable to a working XML file and copies that file over
' XMLGroupsAndUsersDataFile. In SQL viewer mode the saved file is read back, stored in the
' database as the GroupsAndUsers configuration through jnClassReportRunnerEVToSQL, and then
' deleted. Outside that mode, progress shows on frmMain's progress bar, and DoEvents calls keep
' frmMain repainting throughout. Option Compare Text makes the = and <> string tests here
' case-insensitive.
Option Compare Text

Partial Public Class frmMireNiaAdminGroupsAndUsersList

    Inherits DevComponents.DotNetBar.Office2007Form

#Region "     Form Global Variables               "

#End Region

#Region "     Form Control Events                 "

    Private Sub JnButtonCloseGroupsAndUsers_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

        ' Only the SQL upload step sets this flag, and the flag decides at the end whether the
        ' form closes.
        Dim bHasErrorOrWarning As Boolean = False
        If (bIsSQLViewer = 0) Then
            WriteToLog("" & XMLGroupsAndUsersDataFile)
        End If
        Me.Hide()
        Me.Enabled = False
        ' Unbinding the grid detaches it from the data before the rows are rewritten and the view
        ' is disposed.
        JnDataGridViewGroupsAndUsers.DataSource = Nothing
        If (bIsSQLViewer = 0) Then
            frmMain.JnProgressBarUpdatePercent.Visible = True
            frmMain.JnProgressBarUpdatePercent.Text = ""
            frmMain.JnProgressBarUpdatePercent.Minimum = 0
            frmMain.JnProgressBarUpdatePercent.Value = 0
        End If
        frmMain.JnLabelReportRunnerStartup.Text = ""
        frmMain.Refresh()
        My.Application.DoEvents()

        Dim CurrentResultsColumnsRow As DataRow = Nothing
        Dim sCheckBoxValue As String = ""
        Dim iRow As Integer = 0
        If (bIsSQLViewer = 0) Then
            ' The maximum equals the row count, so the bar fills exactly on the last row; for
            ' example, 40 rows give values 1 through 40.
            frmMain.JnProgressBarUpdatePercent.Maximum = jnDataView.Table.Rows.Count
        End If
        For Each CurrentResultsColumnsRow In jnDataView.Table.Rows
            iRow = iRow + 1
            If (bIsSQLViewer = 0) Then
                frmMain.JnProgressBarUpdatePercent.Text = "" & iRow.ToString & "" & frmMain.JnProgressBarUpdatePercent.Maximum.ToString
                frmMain.JnProgressBarUpdatePercent.Value = iRow
                frmMain.Update()
                My.Application.DoEvents()
            End If

            ' The loop starts at index 1, so column 0 is never rewritten.
            For iCol As Integer = 1 To CurrentResultsColumnsRow.Table.Columns.Count - 1  'Skip Main Node Column
                sCheckBoxValue = CurrentResultsColumnsRow.Table.Columns(iCol).ColumnName
                ' The CAUSIONHEADING and CAUSIONDATA columns are left as they are.
                If (sCheckBoxValue.ToUpper <> "CAUSIONHEADING") And (sCheckBoxValue.ToUpper <> "CAUSIONDATA") Then
                    ' Cells that are empty or only whitespace keep their current value.
                    If Trim(CStr(CurrentResultsColumnsRow.Item(sCheckBoxValue))) <> "" Then
                        ' A type-name test picks the branch: matching cells are trimmed, and also
                        ' encrypted outside SQL viewer mode, while other cells are replaced by
                        ' their ToString text.
                        If CurrentResultsColumnsRow.Item(sCheckBoxValue).GetType.Name = "" Then
                            If (Trim(sCheckBoxValue) <> "") And (Trim(sCheckBoxValue) <> "") Then
                                ' bIsSQLViewer is used here as a Boolean and elsewhere compared
                                ' with 0; in VB, False equals 0, so both forms test the same flag.
                                If bIsSQLViewer Then
                                    CurrentResultsColumnsRow.Item(sCheckBoxValue) = Trim(CStr(CurrentResultsColumnsRow.Item(sCheckBoxValue)))
                                Else
                                    CurrentResultsColumnsRow.Item(sCheckBoxValue) = EncryptString(Trim(CStr(CurrentResultsColumnsRow.Item(sCheckBoxValue))), "")
                                End If
                            Else
                                CurrentResultsColumnsRow.Item(sCheckBoxValue) = Trim(CStr(CurrentResultsColumnsRow.Item(sCheckBoxValue)))
                            End If
                        Else
                            CurrentResultsColumnsRow.Item(sCheckBoxValue) = CurrentResultsColumnsRow.Item(sCheckBoxValue).ToString
                        End If
                    End If
                End If
            Next
        Next

        jnDataView.Dispose()

        If (bIsSQLViewer = 0) Then
            WriteToLog("" & XMLGroupsAndUsersDataFile & "")
        End If

        ' The only exit is a successful replace and copy. A write, delete or copy failure waits one
        ' second before retrying.
        Do While True
            WriteToLog("")
            ' Any leftover working file is cleared before a fresh one is written.
            jnDeleteFile(XMLGroupsAndUsersDataFile & "")
            Try
                Using jnXmlWriter As New System.Xml.XmlTextWriter(XMLGroupsAndUsersDataFile & "", System.Text.Encoding.UTF8)
                    jnXmlWriter.Formatting = System.Xml.Formatting.Indented
                    ' This writes a UTF-8, indented document whose XML declaration carries
                    ' standalone="yes".
                    jnXmlWriter.WriteStartDocument(True)
                    XMLGroupsAndUsersDataTable.WriteXml(jnXmlWriter)
                End Using
            Catch axmlex As Exception
                WriteToLog("" & XMLGroupsAndUsersDataFile & "" & axmlex.Message)
                WaitSeconds(1)
                Continue Do
            End Try
            WriteToLog("")
            WriteToLog("" & XMLGroupsAndUsersDataFile)
            ' The target is replaced by deleting it and then copying the working file with
            ' overwrite on; if either step fails, the loop waits and repeats the whole write.
            If jnDeleteFile(XMLGroupsAndUsersDataFile) Then
                If jnCopyFile(XMLGroupsAndUsersDataFile & "", XMLGroupsAndUsersDataFile, True) Then
                    Exit Do
                End If
            End If
            WaitSeconds(1)
        Loop
        ' The working file is removed only after a successful copy.
        jnDeleteFile(XMLGroupsAndUsersDataFile & "")
        WriteToLog("" & XMLGroupsAndUsersDataFile & "")

        XMLGroupsAndUsersDataTable.Dispose()

        If (bIsSQLViewer) Then
            WriteToLog("")
            frmMain.JnLabelReportRunnerStartup.Text = ""
            My.Application.DoEvents()
            ' The file is read back from disk so the database receives exactly the text that was
            ' saved.
            Dim GroupsAndUsersTest As String = System.IO.File.ReadAllText(XMLGroupsAndUsersDataFile)
            Dim jrAz As jnClassReportRunnerEVToSQL = New jnClassReportRunnerEVToSQL
            jrAz._ConnectionString = My.Application.gEnterpriseViewerConnectionString
            jrAz._DatabaseOwner = My.Application.gEnterpriseViewerSchema
            jrAz.CheckIfMireNiaConfigFileExistsInSQL()
            ' The upload runs only when the check connected and left _LastReturnCode at 2; any
            ' other result is reported as an error.
            If jrAz._IsConnected And jrAz._LastReturnCode = 2 Then
                WriteToLog("")
                jrAz.oXMLFile.XMLUserID = jrAz.jnCurrentUserID
                jrAz.oXMLFile.XMLData = GroupsAndUsersTest
                jrAz.oXMLFile.XMLDateTimeUpdated = Date.Now.ToString(My.Application.gGlobalMonitoringDateTimeFormat)
                jrAz.UpdateJnConfigureToSQL("GroupsAndUsers")
                ' A return code of 0 counts as success; anything else is shown to the user and
                ' keeps this form from closing.
                If jrAz._LastReturnCode = 0 Then
                    WriteToLog("")
                Else
                    WriteToLog("" & jrAz._LastErrorMessage)
                    ShowErrorMessageBox("" & jrAz._LastErrorMessage)
                    bHasErrorOrWarning = True
                End If
                WriteToLog("")
                jrAz.CloseConnection()
            Else
                WriteToLog("" & jrAz._LastErrorMessage)
                ShowErrorMessageBox("" & jrAz._LastErrorMessage)
                bHasErrorOrWarning = True
                ' On the failure path, the connection is closed only if the check managed to open
                ' it.
                If jrAz._IsConnected Then
                    jrAz.CloseConnection()
                End If
            End If
            jrAz = Nothing
            ' In SQL viewer mode the local file is deleted after the upload attempt, whether or
            ' not the attempt succeeded.
            jnDeleteFile(XMLGroupsAndUsersDataFile)
        End If

        frmMain.Show()
        frmMain.Activate()

        ' When an upload error occurred, the form is not closed; it stays hidden and disabled
        ' while frmMain is shown.
        If (bHasErrorOrWarning = 0) Then
            Me.Close()
        End If

    End Sub

#End Region


End Class
