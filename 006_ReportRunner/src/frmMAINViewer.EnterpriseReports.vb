' Builds the enterprise report and report-type lists that this viewer form shows, and handles a
' few of its ribbon, timer and status-bar events. LoadEnterpriseReportsDataArrays fills a table
' either from an XML file or from the document records in the database. It then sorts and filters
' a view of that table and copies the visible rows into aArrayListReports and their type codes
' into aArrayListTypes. Both lists are sorted before the method returns. The remaining handlers
' mostly pass work on to the shared jnForms, jnREFRESH, jnUI, jnIO and jnDialogs helpers.
Imports System.Data.Odbc
Imports System.IO.File
Imports System.IO.Directory
Imports System.Management
Imports System.Data.SqlClient
Imports System.DirectoryServices
Imports Newtonsoft.Json
Imports System.ServiceProcess
Imports Microsoft.Win32.TaskScheduler
Imports DevComponents.DotNetBar
Imports DevComponents.DotNetBar.TabStrip
Imports DevComponents.DotNetBar.Controls
Imports DevComponents.DotNetBar.Metro
Imports DevComponents.Editors
Imports DevComponents.Schedule.Model
Imports System.Drawing.Printing

Partial Public Class frmMAINViewer
	Inherits DevComponents.DotNetBar.Office2007RibbonForm

	Private Sub LoadEnterpriseReportsDataArrays()

		Dim bDebug As Boolean
		Dim bReloadData As Boolean

		bDebug = (ReportRunner.XMLSettings.GetSetting("debug") = "true")

		' Start from an empty table, so that any path that skips a read still leaves the view
		' below a table to wrap.
		XMLReportsDataTable = jnDataTable.DataTable()

		' The file path is used only when a viewer file is configured and the source mode is not
		' "DB", in any letter case. Every other case falls through to the database.
		If Not jnUtil.isNothing(ReportRunner.gViewerEnterpriseReportsFile) = True And UCase(ReportRunner.gDBReportsORViewerFiles) <> "DB" Then

			'create info dataset

			XMLReportsDataFile = ReportRunner.gViewerEnterpriseReportsFile
			XMLReportsDataTable = ReportRunner.XMLDataFile.ReadXML(XMLReportsDataFile, False, (UCase(ReportRunner.XMLSettings.GetSetting("xml_to_usetablename")) = "TRUE"))

		Else
			' Clear the file name so that the database read starts without a file.
			XMLReportsDataFile = ""

			Dim jnReportRunnerEVToSQL As New jnClassReportRunnerEVToSQL

			jnReportRunnerEVToSQL._ConnectionString = ReportRunner.gEnterpriseViewerConnectionString
			jnReportRunnerEVToSQL._DatabaseOwner = ReportRunner.gEnterpriseViewerSchema
			ReportRunner.jnSQL.DBAccessStart(jnReportRunnerEVToSQL)

			' A connection that opens but returns a nonzero code is treated the same as a failed
			' connection.
			If jnReportRunnerEVToSQL._IsConnected And jnReportRunnerEVToSQL._LastReturnCode = 0 Then

				ReportRunner.gStatusBar = "SQL - Read Document Records"
				bReloadData = jnRR_SQL.PostgreSQL_Read_Document_Records(XMLReportsDataFile, jnReportRunnerEVToSQL, , (UCase(ReportRunner.XMLSettings.GetSetting("xml_to_usetablename")) = "TRUE"))

				If jnReportRunnerEVToSQL._LastReturnCode = 0 Then
					ReportRunner.gStatusBar = "SQL - Document Records Post"
				Else
					ReportRunner.LogText = jnUtil.AppendCRLF(ReportRunner.LogText, "Error loading data from SQL Server - " & jnReportRunnerEVToSQL._LastErrorMessage)
					ReportRunner.gLastAlertPostedPopup = "Error loading data from SQL Server - " & jnReportRunnerEVToSQL._LastErrorMessage
					bReloadData = True
				End If

				jnReportRunnerEVToSQL = Nothing

			Else
				ReportRunner.LogText = jnUtil.AppendCRLF(ReportRunner.LogText, "Error loading data from SQL Server - " & jnReportRunnerEVToSQL._LastErrorMessage)
				ReportRunner.gLastAlertPostedPopup = "Error loading data from SQL Server - " & jnReportRunnerEVToSQL._LastErrorMessage

				bReloadData = True

			End If
			jnReportRunnerEVToSQL = Nothing
		End If

		' On the file path bReloadData is never set, so the file is read a second time here. On
		' the database path the read happens only when PostgreSQL_Read_Document_Records returned
		' False and no error was reported.
		If Not bReloadData Then
			XMLReportsDataFile = XMLReportsDataFile
			XMLReportsDataTable = ReportRunner.XMLDataFile.ReadXML(XMLReportsDataFile, False, (UCase(ReportRunner.XMLSettings.GetSetting("xml_to_usetablename")) = "TRUE"))
		End If

		jnEnterpriseReportsDataView = jnDataView.DataView(XMLReportsDataTable)

		jnDataView.Sort(jnEnterpriseReportsDataView, "Title")
		' Rows whose Disable_Code is '-1' are hidden. Every remaining row is visited in Title
		' order.
		jnDataView.RowFilter(jnEnterpriseReportsDataView, "Disable_Code <> '-1'")

		Dim ArrayListColumnNames As New ArrayList
		jnDataView.ToArrayList(strEnterpriseUserReportTags, 15, ArrayListColumnNames)

		Dim currentProtectedValue As String = ""
		Dim i As Integer
		For i = 0 To (jnEnterpriseReportsDataView.Count - 1)

			' Unless the user's tags are exactly "protected", every visible row is listed. Nothing
			' (null) is first passed through NullFilter.
			If Not jnUtil.NullFilter(strEnterpriseUserReportTags, "protected") = "protected" Then
				jnArray.BinarySearch_List2(aArrayListTypes, CStr(jnDataView.RowItem(jnEnterpriseReportsDataView, i, "Type_Code")))
				' Each entry is a seven-element array that alternates field values with
				' gSeparator: Title, Code, Name, Type_Code.
				aArrayListReports.Add(New String() {jnDataView.RowItem(jnEnterpriseReportsDataView, i, "Title"), ReportRunner.gSeparator, jnDataView.RowItem(jnEnterpriseReportsDataView, i, "Code"), ReportRunner.gSeparator, jnDataView.RowItem(jnEnterpriseReportsDataView, i, "Name"), ReportRunner.gSeparator, jnDataView.RowItem(jnEnterpriseReportsDataView, i, "Type_Code")})
			Else
				' For tagged users, the row is added once for every column name that matches the
				' tags. So two matching names add the same row twice.
				For j As Integer = 0 To ArrayListColumnNames.Count - 1
					currentProtectedValue = ReportRunner.gSeparator & jnArray.VectorToString(ArrayListColumnNames, j).ToString

					If jnUtil.StringMatch(jnArray.VectorToString(ArrayListColumnNames, j), strEnterpriseUserReportTags) Then
						jnArray.BinarySearch_List2(aArrayListTypes, CStr(jnDataView.RowItem(jnEnterpriseReportsDataView, i, "Type_Code")))
						aArrayListReports.Add(New String() {jnDataView.RowItem(jnEnterpriseReportsDataView, i, "Title"), ReportRunner.gSeparator, jnDataView.RowItem(jnEnterpriseReportsDataView, i, "Code"), ReportRunner.gSeparator, jnDataView.RowItem(jnEnterpriseReportsDataView, i, "Name"), ReportRunner.gSeparator, jnDataView.RowItem(jnEnterpriseReportsDataView, i, "Type_Code")})
					End If
				Next
			End If

		Next i

		' Both lists are re-sorted after the loop, so their order does not depend on the order
		' rows were added.
		aArrayListTypes = jnArray.Sort(aArrayListTypes, True)
		aArrayListReports = jnArray.Sort(aArrayListReports, False)

	End Sub

	Private Sub Reset_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
		' The window is returned to normal before the data is refreshed for this form.
		jnForms.ReturnWindowToNormal()
		jnREFRESH.RefreshAllData(Me)
	End Sub

	Private Sub jnHideStyleAndColorCustomization()
		' Hides the Close, Refresh and Reset ribbon items by passing False for each.
		jnUI.Ribbon.ShowItems_Checked(Me.Closeit, False)
		jnUI.Ribbon.ShowItems_Checked(Me.Refreshit, False)
		jnUI.Ribbon.ShowItems_Checked(Me.Resetit, False)
	End Sub

	Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs)
		jnForms.FormTimer_Tick()
	End Sub

	Private Sub lblBarStatus_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
		Dim AlertText As String = jnUtil.NullFilter(jnUI.ListBox.SelectedItem(Me.lbAlerts))
		Dim LogText As String = jnUtil.NullFilter(jnUI.ListBox.SelectedItem(Me.lbAlerts))

		' Both texts come from the same selected alert. Nothing further happens when the part
		' after "//" matches "c:\".
		Dim sMarker As String = jnStrings.GetRightSide(LogText, "//", False)

		If Not jnUtil.StringMatch(sMarker, "c:\") = True Then
			' A selected directory with an enabled label is copied to the clipboard. Any other
			' case, such as a file path or a disabled label, opens Explorer with that item
			' selected.
			If Not (jnIO.DirectoryExists(AlertText) = True And jnUI.Control.Enabled(Me.lblBarStatus)) = True Then
				jnIO.OpenExplorerFileSelect(AlertText)
			Else
				If (jnIO.DirectoryExists(AlertText) = True) Then
					jnDialogs.Copy_To_Clipboard_Dialog(AlertText)
				End If
			End If
		End If
	End Sub

End Class
