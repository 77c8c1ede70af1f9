' Closes the reports list form: it normalises cell values in the bound data view, saves the
' reports data table to its XML file through a temporary copy and, in SQL viewer mode, uploads the
' saved XML to a database. The bIsSQLViewer flag decides whether progress and logging on frmMain
' run, whether text cells are formatted or only trimmed, and whether the upload happens. Cancelled
' is shared by the save and upload steps, and the form closes only when neither step set it.
Imports System.Xml
Imports Singletons

Partial Public Class frmMireNiaAdminReportsList
	Inherits DevComponents.DotNetBar.Office2007Form

	Private Sub JnButtonCloseReports_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
		' Set when the user cancels a save retry, or when the connection or upload fails; it keeps
		' the form open.
		Dim Cancelled As Boolean = False
		If bIsSQLViewer = False Then
			Dim r = LogMessage(StringResources.GetString(309954) & XMLReportsDataFile)
		End If
		XMLReportsCloseForm()
		SetActiveSchedulingFormsOpen(Me, False)
		' Unbinds the grid before its rows are rewritten and the view is disposed.
		JnDataGridViewControlListOfReports.DataSource = Nothing
		If bIsSQLViewer = False Then
			frmMain.JnProgressBarXReportsListLoader.Visible = True
			frmMain.JnProgressBarXReportsListLoader.Text = StringResources.GetString(141204)
			frmMain.JnProgressBarXReportsListLoader.Minimum = 0
			frmMain.JnProgressBarXReportsListLoader.Value = 0
		End If
		frmMain.LabelStatus.Text = StringResources.GetString(231415)
		frmMain.Refresh()
		' Lets the status label repaint before the long row loop starts.
		My.Application.DoEvents()
		Dim rowNum As DataRow
		Dim ColumnName As String = ""
		Dim RowCounter As Integer = 0
		If bIsSQLViewer = False Then
			frmMain.JnProgressBarXReportsListLoader.Maximum = jnDataView.Table.Rows.Count
		End If
		For Each rowNum In jnDataView.Table.Rows
			RowCounter += 1
			If bIsSQLViewer = False Then
				' With 10 rows, the third pass shows "3 of 10" and sets the bar value to 3.
				frmMain.JnProgressBarXReportsListLoader.Text = gProgressBarLoadText & " " & RowCounter.ToString & " of " & frmMain.JnProgressBarXReportsListLoader.Maximum.ToString
				frmMain.JnProgressBarXReportsListLoader.Value = RowCounter
				frmMain.Refresh()
				My.Application.DoEvents()
			End If
			' Starts at 1, so column 0 is never rewritten.
			For columnNum As Integer = 1 To rowNum.Table.Columns.Count - 1
				ColumnName = rowNum.Table.Columns(columnNum).ColumnName
				' Two column names are skipped, compared in upper case; blank or whitespace-only
				' cells are left as they are.
				If (UCase(ColumnName) <> StringResources.GetString(309992)) And (UCase(ColumnName) <> StringResources.GetString(310011)) Then
					If Trim(rowNum.Item(ColumnName).ToString) <> "" Then
						' Cells whose type name matches the resource are trimmed. Outside the two
						' named columns, non-SQL mode also passes the value through Format. Other
						' types are written back through CStr.
						If rowNum.Item(ColumnName).GetType.Name = StringResources.GetString(310030) Then
							If (Trim(ColumnName) <> StringResources.GetString(111163)) And (Trim(ColumnName) <> StringResources.GetString(233949)) Then
								If bIsSQLViewer Then
									rowNum.Item(ColumnName) = Trim(rowNum.Item(ColumnName).ToString)
								Else
									rowNum.Item(ColumnName) = Format(Trim(rowNum.Item(ColumnName).ToString))
								End If
							Else
								rowNum.Item(ColumnName) = Trim(rowNum.Item(ColumnName).ToString)
							End If
						Else
							rowNum.Item(ColumnName) = CStr(rowNum.Item(ColumnName))
						End If
					End If
				End If
			Next
		Next
		jnDataView.Dispose()
		If bIsSQLViewer = False Then
			Dim r = LogMessage(StringResources.GetString(309954) & XMLReportsDataFile & StringResources.GetString(10752))
		End If
		' Each pass rewrites the temporary copy, deletes the XML file and copies the temporary
		' copy over it. The loop ends when that delete and copy both succeed, or when the user
		' chooses not to retry after a failed step. A retried step starts the whole pass again.
		Do
			Dim r = LogMessage(StringResources.GetString(310057))
			' Removes any leftover temporary copy so each pass writes it from scratch.
			DeleteFile(XMLReportsDataFile & StringResources.GetString(17040))
			Try
				Using writer As XmlTextWriter = New XmlTextWriter(XMLReportsDataFile & StringResources.GetString(17040), System.Text.Encoding.UTF8)
					writer.Formatting = Formatting.Indented
					' The standalone flag puts standalone="yes" in the XML declaration.
					writer.WriteStartDocument(True)
					XMLReportsDataTable.WriteXml(writer)
				End Using
			Catch ex As Exception
				Dim bLogged = LogMessage("XML Reports Data Table has an error code: " & XMLReportsDataFile & StringResources.GetString(310090) & ex.Message)
				' Waits one second and forces a collection before asking; Retry restarts the pass,
				' and Cancel ends the loop with Cancelled set.
				System.Threading.Thread.Sleep(1000)
				GC.Collect()
				If MsgBox("The List of Reports could not be saved to " & XMLReportsDataFile & ". " & ex.Message, MsgBoxStyle.RetryCancel Or MsgBoxStyle.Exclamation) = MsgBoxResult.Cancel Then
					Cancelled = True
					Exit Do
				End If
				Continue Do
			End Try
			Dim r1 = LogMessage(StringResources.GetString(310119))
			LogMessage(gProgressBarLoadText & " " & XMLReportsDataFile)
			' The original file is deleted only after the temporary copy was fully written; the
			' copy then overwrites the target.
			If DeleteFile(XMLReportsDataFile) Then
				If CopyFile(XMLReportsDataFile & StringResources.GetString(17040), XMLReportsDataFile, True) Then
					Exit Do
				End If
			End If
			If MsgBox("The List of Reports could not be saved to " & XMLReportsDataFile & ".", MsgBoxStyle.RetryCancel Or MsgBoxStyle.Exclamation) = MsgBoxResult.Cancel Then
				Cancelled = True
				Exit Do
			End If
		Loop
		' When the user cancelled, the temporary copy is left on disk.
		If Cancelled = False Then
			DeleteFile(XMLReportsDataFile & StringResources.GetString(17040))
		End If
		LogMessage(gProgressBarLoadText & " " & XMLReportsDataFile & StringResources.GetString(10752))
		XMLReportsDataTable.Dispose()
		If bIsSQLViewer = True And Cancelled = False Then
			Dim r = LogMessage(StringResources.GetString(145269))
			frmMain.LabelStatus.Text = StringResources.GetString(145310)
			My.Application.DoEvents()
			' Reads the saved XML into a string, because the local file is deleted further down.
			Dim oXMLFileString As String = WriteXMLReportsToString(XMLReportsDataFile)
			Dim oEVToSQL As jnClassReportRunnerEVToSQL = New jnClassReportRunnerEVToSQL
			With oEVToSQL
				._ConnectionString = My.Application.gEnterpriseViewerConnectionString
				._DatabaseOwner = My.Application.gEnterpriseViewerSchema
				Dim bIsConnected = SetupSQLConnection(oEVToSQL)
				' Uploads only when connected and the return code equals the success code;
				' otherwise Cancelled keeps the form open.
				If ._IsConnected And ._LastReturnCode = gSuccessfulReturnCode Then
					LogMessage("Updating the SQL table from the XML List of Reports. ")
					.oXMLFile.XMLUserID = .jnCurrentUserID
					.oXMLFile.XMLData = oXMLFileString
					.oXMLFile.XMLDateTimeUpdated = Now().ToString(My.Application.gGlobalMonitoringDateTimeFormat)
					Dim bSaved = EnterprisetoSQLInsertUpdateXMLFile(oEVToSQL, StringResources.GetString(145478))
					' Success is judged by _LastReturnCode being 0, not by the value the insert
					' call returned.
					If ._LastReturnCode = 0 Then
						Dim bUploaded = LogMessage("List of Reports Data updated to the SQL Database.")
					Else
						LogMessage("ERROR uploading the List of Reports Data to the SQL Database. " & ._LastErrorMessage)
						LogError("ERROR uploading the List of Reports Data to the SQL Database. " & ._LastErrorMessage)
						Cancelled = True
					End If
					LogMessage("Finished uploading the List of SQL Report and associated information.")
					Dim bDisconnected = DisconnectFromSQL(oEVToSQL)
				Else
					LogMessage("ERROR connecting to the SQL Database. Error message: " & ._LastErrorMessage)
					LogError("ERROR connecting to the SQL Database. Error message: " & ._LastErrorMessage)
					Cancelled = True
				End If
			End With
			oEVToSQL = Nothing
			' In SQL viewer mode the local XML file is deleted after the upload attempt, whether
			' or not it succeeded.
			Dim bDeleted = DeleteFile(XMLReportsDataFile)
		End If
		frmMain.Refresh()
		frmMain.Update()
		' The form closes only when no save or upload step set Cancelled.
		If Cancelled = False Then
			Me.Close()
		End If
	End Sub

End Class
