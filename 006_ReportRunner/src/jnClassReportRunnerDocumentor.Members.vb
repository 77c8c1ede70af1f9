' The members of the Documentor class that its code and its callers use: the report header extraction that
' LoopDirectoryAndDocumentReports runs on each report (the <report>.rpt.xml beside it, the report's and its
' subreports' rows for the documented-reports list, and the rrDocumentor rows when the SQL Server connection is open),
' the save of the documented-reports list, the SQL Server helpers of the class, the folder and file listing, the
' status and log texts, and the members the Documentor window calls.
Imports System.Data.SqlClient
Imports System.IO
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared

Partial Public Class jnClassReportRunnerDocumentor

    ''' <summary>The documented-reports list (the table the Documentor window's grid shows), kept in the data folder.</summary>
    Friend Const strDocumentorOutputTableName As String = "ReportRunnerDocumentorOutput"

    ' The reports documented by this instance, one row each for a report and its subreports.
    Private ReadOnly _DocumentedReports As DataTable = jnNewDocumentorOutputTable()
    ' The report files documented by this instance, so that the save can write their rrDocumentor rows.
    Private ReadOnly _DocumentedReportFiles As New List(Of String)

#Region "Documentor window members"

    Friend Property LastErrorMessage As String
        Get
            Return _LastErrorMessage
        End Get
        Set(value As String)
            _LastErrorMessage = value
        End Set
    End Property

    Friend Property ReportExceptionList As String
        Get
            Return _ReportExceptionList
        End Get
        Set(value As String)
            _ReportExceptionList = value
        End Set
    End Property

    ''' <summary>The SQL Server connection the documentation is written to (Nothing until ConnectToServer).</summary>
    Friend ReadOnly Property ReportBuilderConnection As SqlConnection
        Get
            Return jnSQLServerConnection
        End Get
    End Property

    ''' <summary>True when the object was made and has no error from its start.</summary>
    Friend Function IsValid() As Boolean
        Return _LastReturnCode = 0
    End Function

    ''' <summary>The text an error adds to the exception list: message id, context, folder and the error.</summary>
    Friend Function CreateExceptionString(ByVal intMessageID As Integer, ByVal ex As Exception, ByVal strContext As String, ByVal strFolder As String) As String
        Return intMessageID.ToString() & UserNotifications.ErrorSeparator & strContext & UserNotifications.ErrorSeparator & strFolder & UserNotifications.ErrorSeparator & ex.Message
    End Function

    ''' <summary>Documents every report in the folder and its subfolders, then saves the documentation.</summary>
    Friend Sub BuildDocumentation(ByVal strFolder As String, Optional ByVal bAsService As Boolean = False)
        LoopDirectoryAndDocumentReports(strFolder, False)
        If _LastReturnCode = 0 Then SaveDocumentation()
    End Sub

    ''' <summary>Documents the reports of one folder (and its subfolders unless bThisDirectoryOnly).</summary>
    Friend Sub DirectoryInventory(ByVal strFolder As String, ByVal bThisDirectoryOnly As Boolean)
        LoopDirectoryAndDocumentReports(strFolder, bThisDirectoryOnly)
    End Sub

    ''' <summary>Adds the folders documented by DirectoryInventory to the documented-reports list (and the SQL tables).</summary>
    Friend Function AppendAllDirectories() As Boolean
        Return SaveDocumentation()
    End Function

    ''' <summary>
    ''' Removes the documentation of a folder: the rows of its reports from the documented-reports list, their
    ''' &lt;report&gt;.rpt.xml files, and, when the SQL Server connection opens, their rrDocumentor rows.
    ''' </summary>
    Friend Function DeleteDirectoryAndSubDirectories(ByVal strFolder As String) As Boolean
        Dim oList As DataTable = jnReadDocumentorOutput()
        Dim strPrefix As String = strFolder.TrimEnd("\"c, "/"c)
        Dim alRemoved As New List(Of String)
        For Each oRow As DataRow In oList.Select()
            Dim strFile As String = CStr(oRow("rmReportFileNameLong"))
            If strFile.StartsWith(strPrefix & "\") OrElse strFile.StartsWith(strPrefix & "/") OrElse strFile = strPrefix Then
                alRemoved.Add(strFile)
                If File.Exists(strFile & ".xml") Then File.Delete(strFile & ".xml")
                oRow.Delete()
            End If
        Next
        oList.AcceptChanges()
        jnWriteDocumentorOutput(oList)
        If alRemoved.Count > 0 AndAlso ConnectToServer() Then
            For Each strFile As String In alRemoved
                RemoveReportRunnerDocumentorRecordsByReportName(strFile)
            Next
            DisconnectFromServer()
        End If
        Return True
    End Function

    ''' <summary>Deletes the files this program left in its unique temp folder.</summary>
    Friend Function DeleteTempFiles() As Boolean
        Try
            Dim strTemp As String = My.Application.gTempFolderUnique
            If strTemp <> "" AndAlso Directory.Exists(strTemp) Then
                For Each strFile As String In Directory.GetFiles(strTemp)
                    File.Delete(strFile)
                Next
            End If
            Return True
        Catch ex As Exception
            _LastErrorMessage = ex.Message
            _LastReturnCode = -1
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Saves what this instance documented: its rows go into the documented-reports list (a report documented again
    ''' replaces its old rows), then the rrDocumentor rows are written when the SQL Server connection opens. False with
    ''' the connection's error when it does not.
    ''' </summary>
    Friend Function SaveDocumentation() As Boolean
        Dim oList As DataTable = jnReadDocumentorOutput()
        For Each oNew As DataRow In _DocumentedReports.Rows
            For Each oOld As DataRow In oList.Select()
                If CStr(oOld("rmReportFileNameLong")) = CStr(oNew("rmReportFileNameLong")) Then oOld.Delete()
            Next
        Next
        oList.AcceptChanges()
        oList.Merge(_DocumentedReports)
        jnWriteDocumentorOutput(oList)

        If Not ConnectToServer() Then Return False
        For Each strFile As String In _DocumentedReportFiles
            RemoveReportRunnerDocumentorRecordsByReportName(strFile)
            Dim rpt As New ReportDocument
            Try
                rpt.Load(strFile, OpenReportMethod.OpenReportByDefault)
                jnGatherReportAndSubreports(rpt, strFile)
            Catch ex As Exception
                _ReportExceptionList = _ReportExceptionList & UserNotifications.ExceptionListSeparator & strFile
            Finally
                rpt.Close()
                rpt.Dispose()
            End Try
        Next
        Dim bInsertsDone As Boolean = _LastReturnCode = 0
        DisconnectFromServer()
        Return bInsertsDone
    End Function

#End Region

#Region "Report header extraction"

    ''' <summary>
    ''' Documents one report: writes &lt;report&gt;.rpt.xml beside it and adds the report's and its subreports' rows to
    ''' the documented-reports list (and to the rrDocumentor tables while the SQL Server connection is open).
    ''' </summary>
    Private Sub ExtractTopReportHeaderTableInfoIntoDbFromReports(ByVal oReportFileName As Object)
        Dim strReportFileNameLong As String = CStr(oReportFileName)
        jnLoopReportGatherObjectsAndStatsToXML(strReportFileNameLong)
        Dim rpt As New ReportDocument
        Try
            rpt.Load(strReportFileNameLong, OpenReportMethod.OpenReportByDefault)
            jnGatherReportAndSubreports(rpt, strReportFileNameLong)
            _DocumentedReportFiles.Add(strReportFileNameLong)
        Finally
            rpt.Close()
            rpt.Dispose()
        End Try
    End Sub

    Private Sub jnGatherReportAndSubreports(ByVal rpt As ReportDocument, ByVal strReportFileNameLong As String)
        jnFillReportMaster(oReportMaster, rpt, strReportFileNameLong, "0", "0")
        If _IsConnected Then
            InsertAReportRunnerDocumentorRecord("rmDatabaseLinksCount")
            jnInsertReportChildren(rpt, False)
        Else
            jnAddDocumentedRow(oReportMaster)
        End If
        For Each oSub As ReportDocument In rpt.Subreports
            jnFillReportMaster(oSubReportMaster, oSub, strReportFileNameLong & "\" & oSub.Name, "1", jnCurrentReportKey.ToString())
            If _IsConnected Then
                InsertASubReportRunnerDocumentorRecord("DOCIM")
                jnInsertReportChildren(oSub, True)
            Else
                jnAddDocumentedRow(oSubReportMaster)
            End If
        Next
    End Sub

    Private Sub jnFillReportMaster(ByRef oMaster As oStructureReportMaster, ByVal rpt As ReportDocument, ByVal strFileNameLong As String, ByVal strIsASubReport As String, ByVal strParentPKey As String)
        Dim oDefinition As DataDefinition = rpt.DataDefinition
        With oMaster
            .rmReportFileNameLong = strFileNameLong
            .rmReportFileNameShort = Path.GetFileName(strFileNameLong.Replace("\", "/"))
            .rmParentPKey = strParentPKey
            .rmIsASubReport = strIsASubReport
            .rmTitle = rpt.SummaryInfo.ReportTitle
            .rmKeywords = rpt.SummaryInfo.KeywordsInReport
            .rmAuthor = rpt.SummaryInfo.ReportAuthor
            .rmComments = rpt.SummaryInfo.ReportComments
            .rmSubject = rpt.SummaryInfo.ReportSubject
            .rmAreasCount = rpt.ReportDefinition.Areas.Count.ToString()
            .rmSectionsCount = rpt.ReportDefinition.Sections.Count.ToString()
            .rmReportObjectsCount = rpt.ReportDefinition.ReportObjects.Count.ToString()
            .rmSubReportsCount = rpt.Subreports.Count.ToString()
            .rmGroupsCount = oDefinition.Groups.Count.ToString()
            .rmFormulasCount = oDefinition.FormulaFields.Count.ToString()
            .rmParametersCount = oDefinition.ParameterFields.Count.ToString()
            .rmRunningTotalsCount = oDefinition.RunningTotalFields.Count.ToString()
            .rmSQLExpressionsCount = oDefinition.SQLExpressionFields.Count.ToString()
            .rmSummariesCount = oDefinition.SummaryFields.Count.ToString()
            .rmSortFieldsCount = oDefinition.SortFields.Count.ToString()
            .rmDatabaseLinksCount = rpt.Database.Links.Count.ToString()
            .rmRecordSelectionFormula = oDefinition.RecordSelectionFormula
            .rmGroupSelectionFormula = oDefinition.GroupSelectionFormula
            .rmTableNameSearchList = String.Join(gSearchListSeparator, (From oTable As Table In rpt.Database.Tables Select oTable.Name).ToArray())
            .rmParameterNameSearchList = String.Join(gSearchListSeparator, (From oField As ParameterFieldDefinition In oDefinition.ParameterFields Select oField.Name).ToArray())
            .rmFormulaNameSearchList = String.Join(gSearchListSeparator, (From oField As FormulaFieldDefinition In oDefinition.FormulaFields Select oField.Name).ToArray())
            .rmOtherFieldNamesSearchList = String.Join(gSearchListSeparator, (From oField As SortField In oDefinition.SortFields Select oField.Field.Name).ToArray())
            .rmDateModified = jnCurrentDateTime
            .rmUserModified = jnCurrentUserID
        End With
    End Sub

    Private Const gSearchListSeparator As String = ";"

    ''' <summary>The child rows (tables, formulas, parameters, sorts, links, objects) of a report, to the SQL tables.</summary>
    Private Sub jnInsertReportChildren(ByVal rpt As ReportDocument, ByVal bSubReport As Boolean)
        Dim strKey As String = If(bSubReport, jnCurrentSubReportKey, jnCurrentReportKey).ToString()
        For Each oTable As Table In rpt.Database.Tables
            Dim oInfo As ConnectionInfo = oTable.LogOnInfo.ConnectionInfo
            Dim oRow As New oStructureReportTables With {.rtrmPKey = strKey, .rtName = oTable.Name, .rtLocation = oTable.Location, .rtUserID = oInfo.UserID, .rtServerName = oInfo.ServerName, .rtDatabaseName = oInfo.DatabaseName, .rtIntegratedSecurity = oInfo.IntegratedSecurity.ToString(), .rtType = oInfo.Type.ToString(), .rtDateModified = jnCurrentDateTime, .rtUserModified = jnCurrentUserID}
            If bSubReport Then oSubReportTables = oRow : InsertASubReportRunnerDocumentorRecord("DOCILT") Else oReportTables = oRow : InsertAReportRunnerDocumentorRecord("rrDTableNames")
        Next
        For Each oField As FormulaFieldDefinition In rpt.DataDefinition.FormulaFields
            Dim oRow As New oStructureReportFormulas With {.rfrmPKey = strKey, .rfName = oField.Name, .rfText = oField.Text, .rfDateModified = jnCurrentDateTime, .rfUserModified = jnCurrentUserID}
            If bSubReport Then oSubReportFormulas = oRow : InsertASubReportRunnerDocumentorRecord("DOCILF") Else oReportFormulas = oRow : InsertAReportRunnerDocumentorRecord("rrFormulas")
        Next
        For Each oField As ParameterFieldDefinition In rpt.DataDefinition.ParameterFields
            Dim oRow As New oStructureReportParameters With {.rprmPKey = strKey, .rpName = oField.Name, .rpFormula = oField.FormulaName, .rpPromptText = oField.PromptText, .rpLinkedToASubReport = (oField.ReportName <> "").ToString(), .rpLinkedSubReportName = oField.ReportName, .rpDateModified = jnCurrentDateTime, .rpUserModified = jnCurrentUserID}
            If bSubReport Then oSubReportParameters = oRow : InsertASubReportRunnerDocumentorRecord("DOCILP") Else oReportParameters = oRow : InsertAReportRunnerDocumentorRecord("rrParameters")
        Next
        For Each oSort As SortField In rpt.DataDefinition.SortFields
            Dim oRow As New oStructureReportSortFields With {.rsrmPKey = strKey, .rsName = oSort.Field.Name, .rsFormula = oSort.Field.FormulaName, .rsDirection = oSort.SortDirection, .rsDateModified = jnCurrentDateTime, .rsUserModified = jnCurrentUserID}
            If bSubReport Then oSubReportSortFields = oRow : InsertASubReportRunnerDocumentorRecord("DOCILS") Else oReportSortFields = oRow : InsertAReportRunnerDocumentorRecord("rrSortFields")
        Next
        For Each oLink As TableLink In rpt.Database.Links
            Dim oRow As New oStructureReportLinks With {.rlrmPKey = strKey, .rlSourceTable = oLink.SourceTable, .rlDestinationTable = oLink.DestinationTable, .rlJoinType = oLink.JoinType, .rlSourceFields = oLink.SourceFields, .rlDestinationFields = oLink.DestinationFields, .rlDateModified = jnCurrentDateTime, .rlUserModified = jnCurrentUserID}
            If bSubReport Then oSubReportLinks = oRow : InsertASubReportRunnerDocumentorRecord("DOCILL") Else oReportLinks = oRow : InsertAReportRunnerDocumentorRecord("rrLinks")
        Next
        For Each oObject As ReportObject In rpt.ReportDefinition.ReportObjects
            Dim oRow As New oStructureReportObjects With {.rormPKey = strKey, .roName = oObject.Name, .roObjectType = oObject.Kind.ToString(), .roText = If(TypeOf oObject Is TextObject, CType(oObject, TextObject).Text, ""), .roDateModified = jnCurrentDateTime, .roUserModified = jnCurrentUserID}
            If bSubReport Then oSubReportObjects = oRow : InsertASubReportRunnerDocumentorRecord("DOCILO") Else oReportObjects = oRow : InsertAReportRunnerDocumentorRecord("rrObject")
        Next
    End Sub

#End Region

#Region "Documented-reports list"

    ''' <summary>The documented-reports list: one column a field of the rrDocumentor row, in that table's order.</summary>
    Friend Shared Function jnNewDocumentorOutputTable() As DataTable
        Dim oTable As New DataTable(strDocumentorOutputTableName)
        For Each strColumn As String In New String() {"rmReportFileNameLong", "rmReportFileNameShort", "rmParentPKey", "rmIsASubReport", "rmTitle", "rmKeywords", "rmAuthor", "rmComments", "rmSubject", "rmAreasCount", "rmSectionsCount", "rmReportObjectsCount", "rmSubReportsCount", "rmGroupsCount", "rmFormulasCount", "rmParametersCount", "rmRunningTotalsCount", "rmSQLExpressionsCount", "rmSummariesCount", "rmSortFieldsCount", "rmDatabaseLinksCount", "rmRecordSelectionFormula", "rmGroupSelectionFormula", "rmTableNameSearchList", "rmParameterNameSearchList", "rmFormulaNameSearchList", "rmOtherFieldNamesSearchList", "rmDateModified", "rmUserModified"}
            oTable.Columns.Add(strColumn, GetType(String))
        Next
        Return oTable
    End Function

    Friend Shared ReadOnly Property strDocumentorOutputFileName As String
        Get
            Return Path.Combine(My.Application.gAppDataFolder, strDocumentorOutputTableName & ".xml")
        End Get
    End Property

    ''' <summary>The documented-reports list as saved (an empty list when nothing was documented yet).</summary>
    Friend Shared Function jnReadDocumentorOutput() As DataTable
        Dim oTable As DataTable = jnNewDocumentorOutputTable()
        If File.Exists(strDocumentorOutputFileName) Then oTable.ReadXml(strDocumentorOutputFileName)
        Return oTable
    End Function

    Private Shared Sub jnWriteDocumentorOutput(ByVal oTable As DataTable)
        oTable.WriteXml(strDocumentorOutputFileName, XmlWriteMode.WriteSchema)
    End Sub

    Private Sub jnAddDocumentedRow(ByVal oMaster As oStructureReportMaster)
        With oMaster
            _DocumentedReports.Rows.Add(.rmReportFileNameLong, .rmReportFileNameShort, .rmParentPKey, .rmIsASubReport, .rmTitle, .rmKeywords, .rmAuthor, .rmComments, .rmSubject, .rmAreasCount, .rmSectionsCount, .rmReportObjectsCount, .rmSubReportsCount, .rmGroupsCount, .rmFormulasCount, .rmParametersCount, .rmRunningTotalsCount, .rmSQLExpressionsCount, .rmSummariesCount, .rmSortFieldsCount, .rmDatabaseLinksCount, .rmRecordSelectionFormula, .rmGroupSelectionFormula, .rmTableNameSearchList, .rmParameterNameSearchList, .rmFormulaNameSearchList, .rmOtherFieldNamesSearchList, .rmDateModified, .rmUserModified)
        End With
    End Sub

#End Region

#Region "Folders and files"

    Private Function ListDirectories(ByVal strDirectory As String, ByVal alDirectories As ArrayList, ByVal bRecursive As Boolean) As Boolean
        For Each strSub As String In Directory.GetDirectories(strDirectory)
            alDirectories.Add(strSub)
            If bRecursive Then ListDirectories(strSub, alDirectories, True)
        Next
        Return True
    End Function

    ''' <summary>Adds the files of the folder whose names fit the pattern (without regard to case) to the list.</summary>
    Private Function GetFilesInDirectory(ByVal strDirectory As String, ByVal strPattern As String, ByVal alFiles As ArrayList) As Boolean
        For Each strFile As String In Directory.GetFiles(strDirectory)
            If LCase(Path.GetFileName(strFile)) Like LCase(strPattern) Then alFiles.Add(strFile)
        Next
        Return True
    End Function

    ''' <summary>The documenting run's messages go to the program's log.</summary>
    Private Function OpenMessageBox(ByVal strMessage As String) As Boolean
        Return ReportRunner.jnJNRRLogFileUpdate(strMessage)
    End Function

    ''' <summary>The window the documenting run shows its progress in.</summary>
    Private ReadOnly Property jnReportRunner As frmMAINDocumentor
        Get
            Return My.Forms.frmMAINDocumentor
        End Get
    End Property

    ''' <summary>The status bar of the window a documenting run shows its progress in.</summary>
    Private NotInheritable Class jnStatusBar
        Friend Shared Sub Show(ByVal oForm As frmMAINDocumentor, ByVal strText As String)
            oForm.StatusLabel.Text = strText
            oForm.barStatus.Visible = True
            oForm.jnProgressBarX1.Visible = True
        End Sub
    End Class

    Private NotInheritable Class UserNotifications
        Friend Const DirectoriesFound As String = "Folders found: "
        Friend Const SearchingDirectory As String = "Searching folder: "
        Friend Const ReportFileSearchPattern As String = "*.rpt"
        Friend Const ProcessWasCanceled As String = "The documenting was cancelled."
        Friend Const DocumentingReport As String = "Documenting report "
        Friend Const ReportFrom As String = " from "
        Friend Const ReportFailed As String = "Report failed: "
        Friend Const ErrorSeparator As String = " - "
        Friend Const ExceptionListSeparator As String = vbCrLf
    End Class

    Private NotInheritable Class StatusBarMessages
        Friend Const Ready As String = "Ready"
        Friend Const SearchingDirectory As String = "Searching folder: "
        Friend Const ProgressPrefix As String = "Item "
        Friend Const ProgressOf As String = " of "
        Friend Const DirectoryDocumentedSuccessfully As String = "Reports found to document: "
    End Class

    Private NotInheritable Class LastReturnCodes
        Friend Const ProcessWasCanceled As Integer = 1
    End Class

#End Region

#Region "SQL Server helpers"

    Private NotInheritable Class ModCPUFunctions
        Friend Shared Function GetCurrentUserName() As String
            Return Environment.UserName
        End Function
    End Class

    Private NotInheritable Class modGeneral
        ''' <summary>A setting stored encoded by the program, as the program reads it back.</summary>
        Friend Shared Function DecryptMe(ByVal strValue As String) As String
            Return My.Application.DecryptSettingsSimple(If(strValue, ""))
        End Function
    End Class

    Private Shared Function NowDateTime() As Date
        Return Now
    End Function

    ''' <summary>A date as SQL Server reads it (yyyy-MM-dd HH:mm:ss, or the date alone).</summary>
    Private Shared Function ToSQLDate(ByVal dtValue As Date, ByVal bDateOnly As Boolean) As String
        Return dtValue.ToString(If(bDateOnly, "yyyy-MM-dd", "yyyy-MM-dd HH:mm:ss"), Globalization.CultureInfo.InvariantCulture)
    End Function

    ''' <summary>A value of the Documentor's settings file (the data folder's ReportRunnerDocumentor.ini).</summary>
    Private Shared Function GetINI(ByVal strSection As String, ByVal strKey As String) As String
        Return IniFileAccess.ReadValue(Path.Combine(My.Application.gAppDataFolder, "ReportRunnerDocumentor.ini"), strSection, strKey, "")
    End Function

    Private Shared Sub SetConnectionString(ByVal oConnection As SqlConnection, ByVal strConnectionString As String)
        oConnection.ConnectionString = strConnectionString
    End Sub

    Private Shared Sub OpenDatabase(ByVal oConnection As SqlConnection)
        oConnection.Open()
    End Sub

    Private Shared Sub CloseConnection(ByVal oConnection As SqlConnection)
        If oConnection IsNot Nothing Then oConnection.Close()
    End Sub

    Private Shared Sub DestroyConnection(ByVal oConnection As SqlConnection)
        If oConnection IsNot Nothing Then oConnection.Dispose()
    End Sub

    Private Shared Function SetCommandString(ByVal strCommand As String, ByVal oConnection As SqlConnection) As SqlCommand
        Return New SqlCommand(strCommand, oConnection)
    End Function

    Private Shared Function SQLServerCommandExecuteReader(ByVal oCommand As SqlCommand) As SqlDataReader
        Return oCommand.ExecuteReader()
    End Function

    Private Shared Function jnProcessRecordAvailable(ByVal oReader As SqlDataReader) As Boolean
        Return oReader.HasRows
    End Function

    Private Shared Function ReadRecord(ByVal oReader As SqlDataReader) As Boolean
        Return oReader.Read()
    End Function

    Private Shared Function GetRecordItem(ByVal oReader As SqlDataReader, ByVal intColumn As Integer) As Object
        Return oReader.GetValue(intColumn)
    End Function

    Private Shared Sub CloseDataReader(ByVal oReader As SqlDataReader)
        oReader.Close()
    End Sub

    Private Shared Function ExecuteNonQuery(ByVal oCommand As SqlCommand) As Integer
        Return oCommand.ExecuteNonQuery()
    End Function

    Private Shared Sub DestroyCommand(ByVal oCommand As SqlCommand)
        oCommand.Dispose()
    End Sub

    ' The insert code of the report rows (InsertAReportRunnerDocumentorRecord) and of the subreport rows
    ' (InsertASubReportRunnerDocumentorRecord) run their commands through ExecuteCommand.
    Private Function ExecuteSQLCommand(ByVal strCommand As String, ByVal bReturnIdentity As Boolean) As Boolean
        Return ExecuteCommand(strCommand, bReturnIdentity)
    End Function

    Private Function myJetCommand(ByVal strCommand As String, ByVal bReturnIdentity As Boolean) As Boolean
        Return ExecuteCommand(strCommand, bReturnIdentity)
    End Function

    ''' <summary>The table each subreport row type goes to.</summary>
    Private Shared Function rrTableNames(ByVal strType As String) As String
        Select Case strType
            Case "DOCIM" : Return "rrDocumentor"
            Case "DOCILT" : Return "rrDTableNames"
            Case "DOCILF" : Return "rrFormulas"
            Case "DOCILP" : Return "rrParameters"
            Case "DOCILS" : Return "rrSortFields"
            Case "DOCILL" : Return "rrLinks"
            Case Else : Return "rrObjects"
        End Select
    End Function

#End Region

End Class
