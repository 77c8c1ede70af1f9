Imports CrystalDecisions.CrystalReports.Engine
Imports System.IO
Imports System.Text
Imports System.Data.SqlClient
Imports DevComponents.DotNetBar
Imports DevComponents.DotNetBar.SuperGrid
Imports DevComponents.Tree
Imports jnWindowsControlsLibrary
Imports CrystalDecisions.Shared
Imports Microsoft.Win32
Imports System.Collections.Generic

Partial Public Class frmBatchDocumentor
    Inherits DevComponents.DotNetBar.Office2007Form

#Region "Methods"
    Private Sub jnLoadBatchDocumentorData(ByVal strDirectory As String, ByVal strExtensionToScanFirst As String)
        Dim alFilesList As New ArrayList
        Dim oDataTable As System.Data.DataTable

        ' Delete existing documentation.cs file if one exist from prior run. No need to wait
        ' for this file to delete.
        System.IO.File.Delete(My.Computer.FileSystem.SpecialDirectories.Temp & "\documentation.cs")
        ' When the CSV file is missing, nothing is loaded and the user only gets a message.
        ' The annotation block and the Me.Close at the end still run either way.
        If (System.IO.File.Exists(txtCSVFileLocation.Text) = True) Then
            ' Load existing results from CSV file
            If (General_Functions.ConvertStringToBoolean(GetRegistryValue(REG_VALID_1, REG_KEY_BATCH_DOCUMENTOR, "False")) = False AndAlso General_Functions.ConvertStringToBoolean(GetRegistryValue(REG_VALID_2, REG_KEY_BATCH_DOCUMENTOR, "False")) = False AndAlso General_Functions.ConvertStringToBoolean(GetRegistryValue(REG_VALID_3, REG_KEY_BATCH_DOCUMENTOR, "False")) = False AndAlso General_Functions.ConvertStringToBoolean(GetRegistryValue(REG_VALID_4, REG_KEY_BATCH_DOCUMENTOR, "False")) = False) Then
                ' With none of the four registry flags set, the array holds only the four
                ' source checkboxes. Indexes start at 1, so column 0 stays unused and the
                ' upper bound is 4.
                ReDim garrBatchDocumentorCheckBoxSelectionsArray(1, 4)
                garrBatchDocumentorCheckBoxSelectionsArray(1, 1) = chkRepRecordSource.Checked
                garrBatchDocumentorCheckBoxSelectionsArray(1, 2) = chkRepCustomSQLSource.Checked
                garrBatchDocumentorCheckBoxSelectionsArray(1, 3) = chkRepGraphSourceSQL.Checked
                garrBatchDocumentorCheckBoxSelectionsArray(1, 4) = chkRepOleObjectSourceSQL.Checked
            Else
                ' If any one flag is set, the array widens to eight entries for the connection
                ' string, table alias, detail and page header/footer choices. Code reading
                ' indexes 5 to 8 must check the upper bound first, because the narrow shape
                ' stops at 4.
                ReDim garrBatchDocumentorCheckBoxSelectionsArray(1, 8)
                garrBatchDocumentorCheckBoxSelectionsArray(1, 1) = chkRepRecordSource.Checked
                garrBatchDocumentorCheckBoxSelectionsArray(1, 2) = chkRepCustomSQLSource.Checked
                garrBatchDocumentorCheckBoxSelectionsArray(1, 3) = chkRepGraphSourceSQL.Checked
                garrBatchDocumentorCheckBoxSelectionsArray(1, 4) = chkRepOleObjectSourceSQL.Checked
                garrBatchDocumentorCheckBoxSelectionsArray(1, 5) = chkRepConnectionString.Checked
                garrBatchDocumentorCheckBoxSelectionsArray(1, 6) = chkRepTableAliasRecordSource.Checked
                garrBatchDocumentorCheckBoxSelectionsArray(1, 7) = chkLookInDetailSection.Checked
                garrBatchDocumentorCheckBoxSelectionsArray(1, 8) = chkLookInPageHeaderAndFooter.Checked
            End If

            '        "Condition";"Source";"Name";"CR Version";"Field Formula Text";"Report Source";"Field Formula";"Parameters";"Report Options";
            clsMarsUI.BatchDocumentorWriteCSVFile(txtCSVFileLocation.Text, "Condition", 0, "Source", 1, "Name", 2, "Cr Version", 3, _
            "Field Formula Text", 4, "Report Source", 5, "Field Formula", 6, "Parameters", 7, "Report Options", 8, 8915)

            ' Unlike CM which counts from 0, BD in v2030.4.3.949 and later count from 1.
            frmMain.Cursor = System.Windows.Forms.Cursors.WaitCursor
            ' Pass offset as 1 to let function load_csvFile() know that this source is from Documentor and not Cortex Manager
            Call load_CSVFile(1, strDirectory, 1)
            ' The wait cursor is set only around load_CSVFile. The DataTable and grid steps
            ' that follow run with the default cursor.
            frmMain.Cursor = System.Windows.Forms.Cursors.Default

            ' Produce DataTable because maxID is equal to total number of docs in the existing CSV files.
            Call frmRdDataFormula.doDocumentation(maxID, strDirectory)

            ' documentation.cs was deleted at the start of this Sub, so finding it here means
            ' doDocumentation wrote it during this run. File.Delete does not throw when the
            ' file is already absent.
            If (System.IO.File.Exists(My.Computer.FileSystem.SpecialDirectories.Temp & "\documentation.cs") = True) Then
                ' Load data from existing CortexmanagerData.csv file and put it into datarecord_tbl
                ' add any missing docs to existing CSV file.
                Call add_MissingDocs(My.Computer.FileSystem.SpecialDirectories.Temp & "\documentation.cs", txtFiles.Text)
            End If

            ' Load data from CSV file to Datagrid Now
            Call loadFormulaDocumentor()
        Else
            ' The directory name is placed between two localized strings, so any spacing must
            ' come from those resource texts.
            MessageBox.Show(Language.GetString(KEY_0016) & " " & strDirectory & Language.GetString(KEY_0177), _
            Application_Name, MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If

        ' Add Details formulas and group name formulas if selected
        If (General_Functions.ConvertStringToBoolean(GetRegistryValue(REG_VALID_5, REG_KEY_BATCH_DOCUMENTOR, "False")) = True) Then
            Dim intTotalReportsRead As Integer = alFilesList.Count

            Dim sTempCustomizeFormulaText As String
            Dim strTempCustomizeFormula As New StringBuilder
            Dim bTempDetail As Boolean

            ' This flag and strOutputFileName go to all four formula loaders below, so they
            ' all share one header state and one annotation file.
            Dim bHeader As Boolean = True
            Dim strOutputFileName As String = My.Computer.FileSystem.SpecialDirectories.Temp & "\ReportDesignAnnotation.csv"
            Dim oDocument As ReportDocument
            Dim bLoadSQLCommand As Boolean
            Dim bTableAliasAndRecordSource As Boolean = False

            If (General_Functions.ConvertStringToBoolean(GetRegistryValue(REG_VALID_14, REG_KEY_BATCH_DOCUMENTOR, "False")) = True) Then
                bTableAliasAndRecordSource = True
            End If

            ' Delete file so that if it exist from a prior run it doesn't just keep adding to it.
            System.IO.File.Delete(My.Computer.FileSystem.SpecialDirectories.Temp & "\Documentor_ReportDesignAnnotation.txt")

            ' Build a single CSV row: the record source annotation, a second copy when
            ' REG_VALID_6 is set, the report path, a literal "1", the Crystal version and a
            ' trailing label.
            bTempDetail = True
            sTempCustomizeFormulaText = "Record Source"
            strTempCustomizeFormula.Append(General_Functions.FormatCSV(Replace_Semicolon(InsertReportDesignComment(bTempDetail, frmMain.cmbReports.Text, sTempCustomizeFormulaText, True)), strDelimiter:=","))
            If (General_Functions.ConvertStringToBoolean(GetRegistryValue(REG_VALID_6, REG_KEY_BATCH_DOCUMENTOR, "False")) = True) Then
                strTempCustomizeFormula.Append(General_Functions.FormatCSV(Replace_Semicolon(InsertReportDesignComment(bTempDetail, frmMain.cmbReports.Text, sTempCustomizeFormulaText, True)), strDelimiter:=","))
            End If
            ' This strips the CrystalReportsNewVersion folder prefix. For example, that folder
            ' followed by "\Sales.rpt" becomes "Sales.rpt".
            strTempCustomizeFormula.Append(General_Functions.FormatCSV(frmMain.cmbReports.Text.Replace(CrystalReportsNewVersion & "\", ""), strDelimiter:=","))
            strTempCustomizeFormula.Append(General_Functions.FormatCSV("1", strDelimiter:=","))
            strTempCustomizeFormula.Append(General_Functions.FormatCSV(frmMain.oDataFormula.sCrystalVersion, strDelimiter:=","))
            ' The label goes in raw, without FormatCSV, unlike every field before it.
            strTempCustomizeFormula.Append(">Additional Fields Not Used In Formulas")

            ' Load report and log in to its database
            Call load_report(frmMain.cmbReports.Text, True)
            ' The report must be loaded and logged in to its database before load_report_sql
            ' reads its SQL, so keep these three calls in this order.
            Call load_database_login(frmMain.cmbReports.Text)

            Call frmRdDataFormula.load_report_sql(True)

            ' Do everything in this Sub Procedure.
            Call frmMain.loadBatchDocumentorFieldsNoRepository(SharedVariables.INSERT_BATCHDOC_FIELDS_INTO_DATATABLE_BATCHDOC_CSV_RECORD_SOURCE_SPECIAL_FIELDS, frmMain.cmbReports.Text, strTempCustomizeFormula.ToString, lblCurrentActivity, True, bTableAliasAndRecordSource)

            Call frmRdDataFormula.loadDataReportSource()

            Call frmRdDataFormula.loadDataCreateReport(Report_Definition_Language, False, frmMain.cmbReports.Text)

            ' DoEvents lets lblCurrentActivity repaint during this long run on the UI thread.
            ' It also lets other form events run in the middle of processing.
            Application.DoEvents()

            ' populate table with all images with source which have paths. These will be used later in this sub to set
            ' the replace path dialog as well as adding the path changes later on.
            Call frmRdDataFormula.Get_images()
            ' load images with empty path in List class to control the replace path dialog
            Call frmRdDataFormula.Get_images_empty_path()
            ' load from selections made in image replacement dialog (full path, external resource, crystal resource)
            Call frmRdDataFormula.load_images_replacement_dialog_selection()


            ' Return Database tables used in report.
            ' Since a report only needs to be solved no matter how many members it has put all member's databases
            ' into Parameters field in ReportOptions.mdb table "reportoptions_tbl" datacolumn Parameters.
            Call frmRdDataFormula.load_Tables(strTempCustomizeFormula, frmMain.cmbReports.Text)

            ' The four loaders share bHeader and strOutputFileName, so their order decides the
            ' order of sections in the annotation output.
            Call frmRdDataFormula.loadDataFormulas(intTotalReportsRead, Report_Definition_Language, False, frmMain.cmbReports.Text, lblCurrentActivity, bHeader, strOutputFileName)
            Call frmRdDataFormula.loadDataGroupNamesFormulas(intTotalReportsRead, frmMain.cmbReports.Text, lblCurrentActivity, bHeader, strOutputFileName)
            Call frmRdDataFormula.loadDataRepFileFormulas(intTotalReportsRead, Report_Definition_Language, False, frmMain.cmbReports.Text, lblCurrentActivity, bHeader, strOutputFileName)
            Call frmRdDataFormula.loadDataSelectionFormulas(intTotalReportsRead, Report_Definition_Language, False, frmMain.cmbReports.Text, lblCurrentActivity, bHeader, strOutputFileName)

            ' With no group name formulas, the option is fixed as checked and greyed out,
            ' since there is nothing for it to act on.
            If (frmMain.oDataGroupNames.intGroupNameTotal = 0) Then
                chkGroupNameFormulas.Checked = True
                chkGroupNameFormulas.Enabled = False
            End If

            ' Cleared before the report loop so chart definitions from an earlier run don't
            ' mix with this one.
            dtChartFieldDefinitions.Clear()

            ' A single ReportDocument is created here and reused for every member in the loop
            ' below.
            oDocument = New CrystalDecisions.CrystalReports.Engine.ReportDocument
            Call OLE_pds_Paths(strReportFileLocation)

            Dim tempCSVDataTable As System.Data.DataTable = Nothing
            Dim sDataDefinitionDataSourceLocationTail As String

            ' The fields are looked up in the OLE PDS set up above until the loop ends.
            Dim strDataSourceLocation As String = "OLE PDS"

            ' Set up Microsoft Access Record Selection Formula.
            ' This field is stored in a binary table within Access so there is no need to open crystal reports
            Dim strReportRecordSelectionFormula As String = frmMain.SQL_answer

            '********************************************************************************
            '* IMPORTANT NOTE: We cannot open more than one input stream or input and
            '* output streams to the same csv file inside one loadBatchDocumentorFieldsSQLCommand()
            '* Sub procedure at one time without an error saying file is locked by another process.
            '* Therefore set up all output for one report to be put in strOutputFileName then output
            '* strOutputFileName to frmMain.strCSVFileURL file.
            '********************************************************************************

            Dim lstBatchMembers As New List(Of String)
            For Each oBatchMember As Object In frmMain.iReportCount
                lstBatchMembers.Add(CStr(oBatchMember))
            Next
            For intEachReport As Integer = 0 To lstBatchMembers.Count - 1
                ' Set up variables that change each report
                Dim strCurrentMember As String
                ' A VB For loop evaluates its upper bound once, on entry, so the pass count is
                ' fixed by the Count at that moment.
                strCurrentMember = lstBatchMembers.Item(intEachReport)

                ' An error in one member shows a message box that closes after three seconds,
                ' and the loop then carries on with the next member. One failing report does
                ' not stop the batch.
                Try
                    ' Open same report multiple times
                    If (frmMain.oData.oRow("ReportType").ToString.LastIndexOf("Erwin") < 0) Then

                        ' Need to see if report uses OLE PDS or CRD field names to choose correct field in dsCurrentPDS.
                        If (frmMain.oData.oRow("ReportType").ToString.ToLower = "ado.net (xml)") OrElse (frmMain.oData.oRow("ReportType").ToString.ToLower = "ole db (ado)") Then
                            ' Log-in and designer data source setup run only for the "ado.net
                            ' (xml)" and "ole db (ado)" report types. Both sides are
                            ' lower-cased, so the stored type's case doesn't matter.
                            Call login_database()

                            ' This is called when a field is not found in OLE PDS to check if in DDS PDS instead.
                            sDataDefinitionDataSourceLocationTail = Initialize_OleDB_CrystalDesignerDataSource(oDocument)

                            ' Read again after login_database and the designer data source
                            ' setup, replacing the value taken before the loop.
                            strReportRecordSelectionFormula = frmMain.SQL_answer
                            tempCSVDataTable = Nothing

                            ' This is called when a field is not found in OLE PDS to check if in DDS PDS instead.
                            If (strDataSourceLocation = "OLE PDS") Then
                                ' Find password in ole_pass in records table and strP_sword in logon table
                                Call ole_database_login(sDataDefinitionDataSourceLocationTail, oDocument)

                                ' Now add ole_password to connection_string.
                                strData = conString & ";User ID=Admin;Password=" & ole_password
                            End If

                        End If

                        ' Load tables so fields can be found in them
                        Call frmRdDataFormula.loadDataTables(strData)

                        ' Now write root node of report name
                        frmRdDataFormula.writeData("     ", 1,
                                        99, Split_String_Before(frmMain.cmbReports.Text))

                        ' The shared log-on and report/subreport source state on frmMain is
                        ' reset so report_connection_string refills it for strCurrentMember.
                        ' The subreport test right below reads strSubReportSource straight
                        ' after that call.
                        frmMain.crLogOnInfo = New CrystalDecisions.Shared.TableLogOnInfos
                        frmMain.crLogOnInfo.Clear()
                        frmMain.crTableLogOnInfo = Nothing
                        frmMain.iReportCount = Nothing
                        frmMain.iTotalSubReportCount = Nothing
                        frmMain.strMainReportSource = Nothing
                        frmMain.strSubReportSource = Nothing
                        Call frmRdDataFormula.report_connection_string(strCurrentMember, strPassword)

                        ' Loop through first tables in report section and search for fields in each record in Declarations data table
                        If (frmMain.strSubReportSource IsNot Nothing AndAlso frmMain.strSubReportSource.Length > 0) Then
                            ' Don't add SQL Command Fields to Datatable
                            bLoadSQLCommand = False

                            ' Process sub reports only
                            Call loadBatchDocumentorFields(INSERT_BATCHDOC_FIELDS_INTO_DATATABLE_BATCHDOC_SUBREPORTS_RECORD_SOURCE, strCurrentMember, strReportRecordSelectionFormula, lblCurrentActivity, bLoadSQLCommand)

                            ' Add custom SQL command fields before loading fields in database for each sub report
                            ' since maybe the custom SQL command could affect the record source in sub report.
                            Call frmRdDataFormula.sub_create_tmp_report()
                            Call frmRdDataFormula.LoadCustomSQLForSubReport(strSubReportSource)
                            ' remove_tmp_report pairs with sub_create_tmp_report. The same
                            ' create/load/remove sequence wraps the custom SQL load at the end
                            ' of the Try.
                            Call frmRdDataFormula.remove_tmp_report()

                            ' Now load fields for each sub report record sources.
                            For intSubReports As Integer = 0 To frmMain.strSubReportSource.Count - 1
                                ' This test does not depend on intSubReports, so every pass
                                ' takes the same branch unless a loader changes strOLETables.
                                If (frmRdDataFormula.strOLETables IsNot Nothing AndAlso frmRdDataFormula.strOLETables.Count > 0) Then

                                    ' Add SQL Command Fields to Datatable
                                    bLoadSQLCommand = True

                                    ' Data Metadata fields not loaded for OLE PDS for subreports because frmRdDataFormula.OLEDBDataReader was set to Nothing
                                    ' and passed to Insert_Non_SQL_ServerFields()
                                    ' Load fields and get available sub reports of OLE PDS
                                    Call loadBatchDocumentorFields(INSERT_BATCHDOC_FIELDS_INTO_DATATABLE_BATCHDOC_SUBREPORTS_RECORD_SOURCE_OLE, strCurrentMember, strReportRecordSelectionFormula, lblCurrentActivity, bLoadSQLCommand)
                                Else
                                    ' Don't add SQL Command Fields to Datatable
                                    bLoadSQLCommand = False

                                    ' Data Metadata fields loaded for CRD PDS for subreports because frmRdDataFormula.OLEDBDataReader is set * NOT * to Nothing
                                    ' and passed to Insert_Non_SQL_ServerFields(). Therefore value from OLE PDS fields are carried
                                    ' to CRD PDS fields.
                                    ' Just return CRD PDS tables, don't return tables_with_no_fields, and return tables_with_fields into strSQLTables
                                    ' Load fields and get available sub reports of not OLE PDS
                                    Call loadBatchDocumentorFields(INSERT_BATCHDOC_FIELDS_INTO_DATATABLE_BATCHDOC_SUBREPORTS_RECORD_SOURCE_NOT_OLE, strCurrentMember, strReportRecordSelectionFormula, lblCurrentActivity, bLoadSQLCommand)
                                End If
                            Next intSubReports
                        Else
                            ' Don't add SQL Command Fields to Datatable
                            bLoadSQLCommand = False

                            ' Process just the main report and not subreports
                            Call loadBatchDocumentorFields(INSERT_BATCHDOC_FIELDS_INTO_DATATABLE_BATCHDOC_MAIN_REPORT_RECORD_SOURCE, strCurrentMember, strReportRecordSelectionFormula, lblCurrentActivity, bLoadSQLCommand)
                        End If

                        ' Refresh forces the label to repaint now instead of waiting for the
                        ' loop to finish.
                        frmMain.lblCurrentActivity.Refresh()
                    End If ' report type not ERwin.

                    ' Add Custom SQL Command Fields to for first report in batch.
                    ' Add custom SQL command fields before loading fields in database for each sub report
                    ' since maybe the custom SQL command could affect the record source in sub report.
                    ' This has been added and was not in CortexManagerFields.vb in function loadFieldsDocumentor().
                    ' Limit sub reports to sub reports only which reports sub reports belong to, not all reports.
                    Call frmRdDataFormula.sub_create_tmp_report()
                    ' Runs for every member, including ERwin types that skipped the block
                    ' above. It uses cmbReports.Text, not strCurrentMember.
                    Call frmRdDataFormula.LoadCustomSQLForSubReport(frmMain.cmbReports.Text)
                    Call frmRdDataFormula.remove_tmp_report()

                Catch ex As Exception
                    ' Could be running another report in batch and another adding/deleting fields from database thus causing error when SELECT query goes to execute
                    ' since the tmp_   . . .   .rpt report which is open is deleted and the ODBC query in database is not executed properly.
                    General_Functions.jnMsgBox(ex.Message, SharedVariables.CLOSE_MSG_BOX_AFTER_THREE_SECONDS)

                    ' Gives the auto-closing message box and the rest of the UI a chance to
                    ' process before the next member.
                    Application.DoEvents()
                End Try
            Next

            oDocument.Close()
            oDocument.Dispose()

            ' After the loop the location is set to Crystal DDS, so the final table load reads
            ' the report's own tables.
            strDataSourceLocation = "CRYSTAL DDS"
            ' Load data from tables in report.
            Call frmRdDataFormula.loadDataTables(strData)

            ' This is the end of crystal standard fields in CortexManagerFields.vb
        End If

        ' Refresh Report Files Combo Box and field grid
        chkRepRecordSource_MouseUp(Me, New System.Windows.Forms.MouseEventArgs(System.Windows.Forms.MouseButtons.Left, 1, 0, 0, 0))

        ' Add Report Design Annotation if selected
        If (General_Functions.ConvertStringToBoolean(GetRegistryValue(REG_VALID_9, REG_KEY_BATCH_DOCUMENTOR, "False")) = True) Then
            ' The annotation file gets its five-column header only when REG_VALID_9 is set.
            Document.Write(FormatCSV("Formula Formula Text") & FormatCSV("Name") & FormatCSV("Folder Path/Report Source") & FormatCSV("Cr Version") & FormatCSV("Report Object Type"), sTempDocFilename)
        End If

        ' The form closes on every path, including when no CSV file was found.
        Me.Close()
    End Sub

#End Region

End Class
