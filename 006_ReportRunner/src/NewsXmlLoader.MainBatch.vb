' Builds the batch-definition table that report runs read. A base table from CreateBatchTable is
' widened with string columns: names, operators and values, a parameter block repeated gParmMax
' times, a per-table block repeated gTableMax times, and database and post-data file details. The
' XML named by strXML is then read into the schema from CreateXMLMapDataSet. Each row of that
' dataset's first table is copied by column name into a new batch row, which gets fileNameWild
' adjustments to the database identifier and backup path fields before it is added.
Option Strict Off
Option Explicit On

Partial Module NewsXmlLoader


    ''' <summary>
    ''' Every column of the XML's first table must also exist in tableBatchDef, because values are
    ''' placed by source column name and an unknown name makes the row indexer throw.
    ''' </summary>
    Public Function DefineMainBatchRS(ByVal strXML As String, ByVal strOldOrCurrent As String) As DataTable
        DebugThis("474dd53db13887d7008b48105af53f11")

        ' IsXMLfile only chooses which debug marker is logged; loading goes ahead either way.
        Dim IsXMLfile As Boolean = fileNameWild(strXML, "*.xml")
        If IsXMLfile Then
            DebugThis("5578fd16331d9136d5eec0d07c839a95")
        Else
            DebugThis("7aa1666b6e8e4fb3906d8bbe379cf106")
        End If

        DebugThis("a51951fa8b741088c0b369ed2a3af901")

        ' CreateBatchTable must not already hold any name added below, since Columns.Add throws
        ' DuplicateNameException on a repeated column name.
        Dim tableBatchDef As DataTable = CreateBatchTable()

        tableBatchDef.Columns.Add("ijndID", Type.GetType("System.String"))
        tableBatchDef.Columns.Add("DateTimeSourceCode", Type.GetType("System.String"))
        tableBatchDef.Columns.Add("DateTimeTranslatedCode", Type.GetType("System.String"))
        tableBatchDef.Columns.Add("SourceFileTimeStamp", Type.GetType("System.String"))
        tableBatchDef.Columns.Add("TranslatedFileTimeStamp", Type.GetType("System.String"))
        tableBatchDef.Columns.Add("gl", Type.GetType("System.String"))

        tableBatchDef.Columns.Add("name1", Type.GetType("System.String"))
        tableBatchDef.Columns.Add("name2", Type.GetType("System.String"))
        tableBatchDef.Columns.Add("name3", Type.GetType("System.String"))
        tableBatchDef.Columns.Add("name4", Type.GetType("System.String"))
        tableBatchDef.Columns.Add("name5", Type.GetType("System.String"))
        tableBatchDef.Columns.Add("operator1", Type.GetType("System.String"))
        tableBatchDef.Columns.Add("operator2", Type.GetType("System.String"))
        tableBatchDef.Columns.Add("operator3", Type.GetType("System.String"))
        tableBatchDef.Columns.Add("operator4", Type.GetType("System.String"))
        tableBatchDef.Columns.Add("operator5", Type.GetType("System.String"))
        tableBatchDef.Columns.Add("value1", Type.GetType("System.String"))
        tableBatchDef.Columns.Add("value2", Type.GetType("System.String"))
        tableBatchDef.Columns.Add("value3", Type.GetType("System.String"))
        tableBatchDef.Columns.Add("value4", Type.GetType("System.String"))
        tableBatchDef.Columns.Add("value5", Type.GetType("System.String"))

        Dim a As Integer
        ' Each pass adds three columns, so gParmMax = 3 gives parmfieldname1, parmOperator1,
        ' parmValue1 through parmValue3, nine columns in all.
        For a = 1 To gParmMax
            tableBatchDef.Columns.Add("parmfieldname" & a, Type.GetType("System.String"))
            tableBatchDef.Columns.Add("parmOperator" & a, Type.GetType("System.String"))
            tableBatchDef.Columns.Add("parmValue" & a, Type.GetType("System.String"))
        Next a

        ' Each pass adds seven columns, so gTableMax = 2 gives fourteen, from tableTimeStamp1 to
        ' tableChecksum2.
        For a = 1 To gTableMax
            tableBatchDef.Columns.Add("tableTimeStamp" & a, Type.GetType("System.String"))
            tableBatchDef.Columns.Add("tableFileSize" & a, Type.GetType("System.String"))
            tableBatchDef.Columns.Add("tableUserName" & a, Type.GetType("System.String"))
            tableBatchDef.Columns.Add("tablePassword" & a, Type.GetType("System.String"))
            tableBatchDef.Columns.Add("tableConnection" & a, Type.GetType("System.String"))
            tableBatchDef.Columns.Add("tableCompletePathAndFilename" & a, Type.GetType("System.String"))
            tableBatchDef.Columns.Add("tableChecksum" & a, Type.GetType("System.String"))
        Next a

        tableBatchDef.Columns.Add("DatabaseFileTimeStamp", Type.GetType("System.String"))
        tableBatchDef.Columns.Add("DatabaseFileSize", Type.GetType("System.String"))
        tableBatchDef.Columns.Add("DatabaseUserName", Type.GetType("System.String"))
        tableBatchDef.Columns.Add("DatabasePassword", Type.GetType("System.String"))
        tableBatchDef.Columns.Add("DatabaseConnection", Type.GetType("System.String"))
        tableBatchDef.Columns.Add("DatabaseCompletePathAndFilename", Type.GetType("System.String"))
        tableBatchDef.Columns.Add("DatabaseChecksum", Type.GetType("System.String"))

        tableBatchDef.Columns.Add("PostDataFileTimeStamp", Type.GetType("System.String"))
        tableBatchDef.Columns.Add("PostDataFileSize", Type.GetType("System.String"))
        tableBatchDef.Columns.Add("PostDataCompletePathAndFilename", Type.GetType("System.String"))
        tableBatchDef.Columns.Add("PostDataChecksum", Type.GetType("System.String"))

        ' take the file name, open the file and load the xml, parse it, and look for the file types for the specific batch file
        DebugThis("")

        Dim ds As DataSet
        Dim objDataView As DataView
        ' Only Tables(0) is used after the read, so the loaded XML must yield at least one table
        ' or the DataView constructor call fails.
        ds = CreateXMLMapDataSet() ' create the empty schema for datasets
        DebugThis("")

        ' bring in the data
        Dim readMode As XmlReadMode = ReadXmlStreamToDataSet2(ds, strXML, gXMLReadMode)
        DebugThis("")

        ' Both values of strOldOrCurrent produce a view over the same first table.
        If strOldOrCurrent = cbMDBCurrent Then
            objDataView = New DataView(ds.Tables(0))
        Else
            objDataView = New DataView(ds.Tables(0))
        End If

        DebugThis(CStr(objDataView.Table.Rows.Count))

        Dim rowNew As DataRow
        Dim rowBatchDef As DataRow
        Dim colIndex As Integer
        ' Rows come from the view's underlying table in stored order, and each one yields exactly
        ' one batch row.
        For Each rowBatchDef In objDataView.Table.Rows
            rowNew = tableBatchDef.NewRow

            For colIndex = 0 To objDataView.Table.Columns.Count - 1
                Dim thisItem As String = objDataView.Table.Columns(colIndex).ColumnName
                ' AndAlso keeps DBNull away from CStr. Null and empty values are skipped, so that
                ' column keeps the new row's default value.
                If Not rowBatchDef.IsNull(thisItem) AndAlso CStr(rowBatchDef.Item(thisItem)) <> "" Then
                    ' Strings go through CStr; other types are assigned as they are, and the
                    ' target column's DataType decides how they are stored.
                    If rowBatchDef.Item(thisItem).GetType.ToString = "System.String" Then
                        rowNew(thisItem) = CStr(rowBatchDef.Item(thisItem))
                    Else
                        rowNew(thisItem) = rowBatchDef.Item(thisItem)
                    End If
                End If
            Next

            ' After this check and the next, each identifier column holds either its copied value
            ' or an empty string, depending on what fileNameWild returns.
            If fileNameWild(rowNew(CStr(cWorkingDatabaseIdentifier)), "") = False Then
                rowNew(CStr(cWorkingDatabaseIdentifier)) = ""
            End If

            If fileNameWild(rowNew(CStr(cSyncDatabaseIdentifier)), "") = False Then
                rowNew(CStr(cSyncDatabaseIdentifier)) = ""
            End If

            ' put some default values in so that the reports run without much effort

            If fileNameWild(rowNew(cbackupfullpath), "") Then
                ' The batch folder becomes the backup path whenever fileNameWild returns True for
                ' the copied value.
                rowNew(cbackupfullpath) = vbbatchfolder
            End If

            ' The row is added only after the adjustments above, so the returned table never holds
            ' a half-defaulted row.
            tableBatchDef.Rows.Add(rowNew)
        Next rowBatchDef

        DebugThis("b2b1e2e3807092856424db667134701c")
        Return tableBatchDef

    End Function


End Module
