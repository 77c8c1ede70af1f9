' Loads the report catalogue for the reports list form and binds it to ReportGrid. Depending on
' global Enterprise Viewer settings, LoadGridLayout either first syncs with a SQL source through
' jnClassReportRunnerEVToSQL and then reads the resulting reports file, or reads the configured
' reports file directly. The loaded table feeds a DataView that backs the grid and fills the type
' and file-name lists. A failed connection or source-mode step closes the form before anything is
' bound.
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.ReportSource
Imports CrystalDecisions.Shared
Imports DevComponents.DotNetBar

Imports jnFileCrypt

Partial Public Class frmMireNiaAdminReportsList
    Inherits Office2007Form

    ''' <summary>
    ''' Form-level state set by LoadGridLayout: the loaded report table, its file path, the view
    ''' bound to ReportGrid, and whether the form runs as the SQL viewer.
    ''' </summary>
    Private XMLReportsDataTable As DataTable, XMLReportsDataFile As String, _
    jnDataView As DataView, _
    bIsSQLViewer As Boolean

    Private Sub LoadGridLayout()

        XMLReportsDataTable = New DataTable 'initialize to avoid null pointer exceptions later (case 60)

        'Check 2 things before deciding (1) whether program was launched as an Enterprise Viewer EXE, and (2) connection works

        If Not ((Not gIsEnterpriseViewerApplication) AndAlso gViewerEnterpriseReportsFile <> "" AndAlso Not gEnterpriseViewerEnableClientCache) Then
            ' This branch runs when the program is the Enterprise Viewer application, when the
            ' reports file setting is empty, or when client caching is enabled.
            Dim jnSkipEVToSql As Boolean = gEnterpriseViewerSkipEVToSql
            Dim bRedoErrorMessage As Boolean = False
            ' The file is resolved under gpath here, while the other branch uses the setting
            ' without that prefix.
            Dim sSavedEnterpriseReportsFile As String = gpath & gViewerEnterpriseReportsFile
            Dim jnEVToSql As New jnClassReportRunnerEVToSQL
            With jnEVToSql
                ._ConnectionString = gEnterpriseViewerConnectionString
                ._DatabaseOwner = gEnterpriseViewerSchema
                Dim bIsconnected As Boolean = jnEVToSql._IsConnected
                ' A connection counts as usable only if _IsConnected is true and the last return
                ' code is zero.
                If jnEVToSql._IsConnected And jnEVToSql._LastReturnCode = 0 Then
                    Dim bIsSourceModeSuccessful As Boolean = accessSourceMode(jnEVToSql, sSavedEnterpriseReportsFile)
                    ' The return code, not the Boolean from accessSourceMode, decides whether
                    ' cleanup runs, so any nonzero code skips CleanEVReports.
                    If jnEVToSql._LastReturnCode = 0 Then
                        Dim bIsCleanEVReportsSuccessful As Boolean = CleanEVReports(jnEVToSql)
                    Else
                        Call logErrorToDB("SQL Enterprise Viewer Integration Error: " & jnEVToSql._LastErrorMessage)
                        Call LogtextToFile("SQL Enterprise Viewer Integration Error: " & jnEVToSql._LastErrorMessage)
                        bRedoErrorMessage = True
                    End If
                    ' Disconnect runs whether or not the source-mode step succeeded, so the error
                    ' path also releases the connection.
                    Dim bIsdisconnected As Boolean = disconnectConn(jnEVToSql)
                Else
                    Call logErrorToDB("SQL Enterprise Viewer Integration Error: " & jnEVToSql._LastErrorMessage)
                    Call LogtextToFile("SQL Enterprise Viewer Integration Error: " & jnEVToSql._LastErrorMessage)
                    bRedoErrorMessage = True
                End If
                jnEVToSql = Nothing
                ' After an error the form closes and returns, leaving only the empty table from
                ' the start of the method.
                If bRedoErrorMessage Then
                    Me.Close()
                    Return
                End If
            End With
            bIsSQLViewer = gIsEnterpriseViewerApplication
            XMLReportsDataFile = sSavedEnterpriseReportsFile
            ' The stored password flags decide how the encrypted file is opened, while the direct
            ' branch passes True for both.
            XMLReportsDataTable = getXMLFileAsDatatTable_EncryptionSettings(XMLReportsDataFile, gEnterprisePassword_Used, gEnterprisePassword_Found)
        Else
            XMLReportsDataFile = gViewerEnterpriseReportsFile
            XMLReportsDataTable = getXMLFileAsDatatTable_EncryptionSettings(XMLReportsDataFile, True, True)
        End If

        jnDataView = getjnDataView(XMLReportsDataTable)
        addPlus(jnDataView, ReportTitleTagName)
        addPlus(jnDataView, JobEmailToTagName)

        ' Each row appends its type and file name to the shared lists, which are re-sorted right
        ' after.
        For i As Integer = 0 To jnDataView.Count - 1 Step 1
            aArrayListTypes.Add(i2s(jnDataView.Item(i).Item(ReportTypeTagName)))
            aArrayListReportTags.Add(i2s(jnDataView.Item(i).Item(ReportFileNameTagName)))
        Next

        aArrayListReportTags = ReSortList(aArrayListReportTags)
        aArrayListTypes = ReSortList(aArrayListTypes)

        ReportGrid.DataSource = jnDataView

        ' Only the six named report columns stay visible, each with header sorting turned off, and
        ' every other column is hidden.
        For jj As Integer = 0 To ReportGrid.Columns.Count - 1 Step 1
            Select Case ReportGrid.Columns(jj).DataPropertyName
                Case JobEmailToTagName
                    ReportGrid.Columns(jj).SortMode = DataGridViewColumnSortMode.NotSortable
                Case ReportTagName
                    ReportGrid.Columns(jj).SortMode = DataGridViewColumnSortMode.NotSortable
                Case ReportTitleTagName
                    ReportGrid.Columns(jj).SortMode = DataGridViewColumnSortMode.NotSortable
                Case ReportTypeTagName
                    ReportGrid.Columns(jj).SortMode = DataGridViewColumnSortMode.NotSortable
                Case ReportDescriptionTagName
                    ReportGrid.Columns(jj).SortMode = DataGridViewColumnSortMode.NotSortable
                Case ReportFileNameTagName
                    ReportGrid.Columns(jj).SortMode = DataGridViewColumnSortMode.NotSortable
                Case Else
                    ReportGrid.Columns(jj).Visible = False
            End Select
        Next
        ReportGrid.SelectionMode = DataGridViewSelectionMode.FullRowSelect
        ReportGrid.ReadOnly = True


        Call SetupReports(Me, jnDataView)

        DGVhandler.AddCustomHandlers(ReportGrid, "matchreportcolumnstyle")
        DGVhandler.SetupAfterCustomHandlers(ReportGrid, (gIsEnterpriseViewerApplication))

        ' If the count cannot be read, the label is blanked instead of letting the exception
        ' escape.
        Try
            lbNumRecords.Text = gNumRecordsCaption & jnDataView.Count
        Catch ex As Exception
            lbNumRecords.Text = ""
        End Try

    End Sub

End Class
