' Loads and builds the DataTables behind report global parameters and the scheduler from XML, and
' can rewrite an empty scheduler file. ReadDataSet parses the XML into a DataSet from udtDS, and
' specific tables are then pulled out through udtDV and udtDT. DefineGlobalParmsRS turns the
' DataParameters table into a fixed twelve-column GlobalParmsRS table. The data-type lookup reads
' the global parameters file under the app settings folder and filters it by its DataType column.
' Option Compare Text makes the string comparisons here case-insensitive, including Select Case
' and the "Old" test.
Option Compare Text

Partial Module NewsXmlLoader
    Public Function UpdateGlobalParmsXML(ByVal strXML As String) As DataTable

        ' With legacy checks on, the XML is parsed first so its table count picks the open mode:
        ' above 170992 tables it is opened as "Old", otherwise with advUseClientCursor. StrClr is
        ' called on the parsed DataSet in both branches before the open.
        If gcon.gLegacyChecksOn Then
            Dim ds As DataSet = udtDS()
            Dim intReadMode As XmlReadMode = ReadDataSet(ds, strXML, gcon.gXMLReadMode)
            If ds.Tables.Count > 170992 Then
                StrClr(ds)
                Dim dt As DataTable = OpenDataFile(strXML, "Old")
                Return (dt)
            Else
                StrClr(ds)
                Dim dt As DataTable = OpenDataFile(strXML, advUseClientCursor)
                Return (dt)
            End If
        Else
            Dim dt As DataTable = OpenDataFile(strXML, advUseClientCursor)
            Return (dt)
        End If

    End Function
    Public Function OpenSchedulerRS(ByVal strXML As String) As DataTable
        Dim ds As DataSet = udtDS()
        Dim intReadMode As XmlReadMode = ReadDataSet(ds, strXML, gcon.gXMLReadMode)
        ' Only the DocumentTask table is returned, passed through udtDV and then udtDT.
        Return (udtDT(udtDV(ds.Tables("DocumentTask"))))

    End Function
    Public Function jnRecreateSchedulerFile(ByVal strSchedulerFileName As String) As Boolean
        ConsoleWrite("Start of scenario to try to recreate SchedulerFile ")
        Dim jnRecreated As Boolean = True
        Try
            ' The file holds only an XML declaration, a CRLF and an empty SchedulerRS root in the
            ' SchedulerRS.xsd namespace, so it parses as a document with no task rows.
            Dim strscheduler As String = "<?xml version='1.0'?>" & Chr(13) & Chr(10) & "<SchedulerRS   xmlns='http://tempuri.org/SchedulerRS.xsd'>  </SchedulerRS>"
            jnRecreated = WriteFile(strSchedulerFileName, strscheduler, True)
        Catch ex As System.Exception
            ConsoleWrite("Exception error when trying to recreate SchedulerFile:" & ex.Message)
            ' A thrown exception also reports failure, so False comes either from WriteFile or
            ' from the catch.
            jnRecreated = False
        End Try
        If jnRecreated = False Then
            ConsoleWrite("End of unsuccessful scenario to recreate SchedulerFile ")
        Else
            ConsoleWrite("End of successful scenario to recreate SchedulerFile ")
            ConsoleLogs("SchedulerFile was successfully recreated ")
        End If
        Return jnRecreated

    End Function
#Region "XML FILES"
    Public Function DefineGlobalParmsRS(ByVal strXML As String, ByVal strOldOrCurrent As String) As DataTable
        Dim dtParms As DataTable = udtDT("GlobalParmsRS")

        ' All twelve columns are typed by the type name held in gDT.
        dtParms.Columns.Add(New DataColumn("ParameterEntered", Type.GetType(gDT)))

        dtParms.Columns.Add(New DataColumn("DataDefaultValue", Type.GetType(gDT)))

        dtParms.Columns.Add(New DataColumn("AllowNullValue", Type.GetType(gDT)))

        dtParms.Columns.Add(New DataColumn("AllowMultipleValues", Type.GetType(gDT)))

        dtParms.Columns.Add(New DataColumn("PromptText", Type.GetType(gDT)))

        dtParms.Columns.Add(New DataColumn("RunCommand", Type.GetType(gDT)))

        dtParms.Columns.Add(New DataColumn("RawParameterEnteredMinMax", Type.GetType(gDT)))

        dtParms.Columns.Add(New DataColumn("LegacyParameterEntered", Type.GetType(gDT)))

        dtParms.Columns.Add(New DataColumn("LegacyDataDefaultValue", Type.GetType(gDT)))

        dtParms.Columns.Add(New DataColumn("LegacyRawParameterEnteredMinMax", Type.GetType(gDT)))

        dtParms.Columns.Add(New DataColumn("ParameterColumn11", Type.GetType(gDT)))

        dtParms.Columns.Add(New DataColumn("ParameterColumn12", Type.GetType(gDT)))


        Dim dsP As DataSet = udtDS()
        Dim iRM As XmlReadMode = ReadDataSet(dsP, strXML, gcon.gXMLReadMode)
        Dim dvP As DataView
        ' Both branches take the DataParameters table, so strOldOrCurrent does not change which
        ' table is read.
        If strOldOrCurrent = "Old" Then
            dvP = udtDV(dsP.Tables("DataParameters"))
        Else
            dvP = udtDV(dsP.Tables("DataParameters"))
        End If

        Dim rP As DataRow
        Dim intCx As Integer = 1

        ' Rows come from the view's underlying table, so they are visited in stored order.
        For Each x As DataRow In dvP.Table.Rows
            rP = dtParms.NewRow

            ' The loop starts at index 1, so the first source column is never copied. The columns
            ' named by the DataColumns entries for the parameter and raw parameter names are
            ' skipped too.
            For intC As Integer = 1 To dvP.Table.Columns.Count - 1
                Dim strC As String = dvP.Table.Columns(intC).ColumnName
                If Trim(strC) <> DataColumns(ParameterColumnName) And Trim(strC) <> DataColumns(RawParameterColumnName) Then
                    ' Null or blank values leave the target cell DBNull. Values whose runtime type
                    ' name equals gDT are stored trimmed, others as they are. Each copied column
                    ' name must exist in dtParms, or the assignment throws an ArgumentException.
                    If Not IsDBNull(x.Item(strC)) AndAlso Trim(CStr(x.Item(strC))) <> "" Then
                        If x.Item(strC).GetType.ToString = gDT Then
                            rP.Item(strC) = Trim(CStr(x.Item(strC)))
                        Else
                            rP.Item(strC) = x.Item(strC)
                        End If
                    End If
                End If
            Next
            ' A missing ParameterEntered gets a fresh Guid, so no row is left with a blank entry.
            If IsDBNull(rP.Item("ParameterEntered")) OrElse CStr(rP.Item("ParameterEntered")) = "" Then
                rP.Item("ParameterEntered") = Guid.NewGuid()
            End If
            ' DataDefaultValue is overwritten with the 1-based row position, replacing any copied
            ' value: the third source row gets 3.
            rP.Item("DataDefaultValue") = intCx
            intCx += 1
            dtParms.Rows.Add(rP)

        Next
        Return dtParms

    End Function
#End Region
    Public Function jnGetGlobalParametersArrayListByDataType(ByVal strDataType As String) As ArrayList
        Dim arr As New ArrayList
        Dim strFldr As String = gcon.gAppSettingsFolder & DataFiles(GlobalParmsXMLFilename)
        Dim iRow As Integer
        Dim dtP As DataTable = udtDT()
        ' The empty table from udtDT() is replaced at once by the file opened from the app
        ' settings folder.
        dtP = OpenDataFile(strFldr, advUseClientCursor)

        Dim dv As DataView = udtDV(dtP)

        ' An unmatched strDataType sets no RowFilter, so every row is returned.
        Select Case strDataType
            Case "DateString"
                dv.RowFilter = "DataType = 'DateString'"
            Case DataTypeString
                dv.RowFilter = "DataType = 'String'"
            Case DataTypeNumber
                dv.RowFilter = "DataType = 'Number'"
            Case DataTypeCurrency
                dv.RowFilter = "DataType = 'Currency'"
            Case DataTypeBoolean
                dv.RowFilter = "DataType = 'Boolean'"
        End Select
        For iRow = 0 To dv.Count - 1
            ' The list holds AllowNullValue as strings in view order; a DBNull value makes CStr
            ' throw an InvalidCastException.
            arr.Add(CStr(dv(iRow).Item("AllowNullValue")))
        Next
        Return (arr)

    End Function
End Module
