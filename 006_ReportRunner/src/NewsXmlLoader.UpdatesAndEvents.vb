Imports System.Xml

Partial Module NewsXmlLoader

    Friend Function jnXMLUpdater(strXMLBatchFileName As String, strRecordNumber As String, strField As String, strValue As String) As Boolean

        Dim bolErrors As Boolean = False

        ' Record 1 is stored as row 0, so a record number of "3" edits row index 2. CInt runs
        ' before the Try, so a non-numeric record number raises to the caller instead of being
        ' logged.
        Dim intMyRecord As Integer = CInt(strRecordNumber) - 1     'we store records as record - 1 so we start at zero even though the first record to the user is 1

        Try


            Dim datBatchesTable As DataTable

            datBatchesTable = New DataTable
            datBatchesTable = CfXMLTable(strXMLBatchFileName)


            ' When the value equals the column name in the first schema row and trimming is on,
            ' the stored field is re-cleaned and written back instead of being replaced.
            If strValue = CfNullToVBString(gcdtblSchemaTable.Rows(0)(gSchemaColumnName)) And gbolTrimXMLStrings Then

                strValue = CfTrim(CfStrCSRLFTabtoASCII(datBatchesTable.Rows(intMyRecord)(strField)))

            End If

            ' The type comes from the first schema row only, not from strField, so every field is
            ' converted by that one type.
            Dim strXMLSchema As String = CfNullToVBString(CfStr(gcdtblSchemaTable.Rows(0)(gSchemaColumnDataType)))

            If strXMLSchema = "String" Or strXMLSchema = "TEXT" Then

                datBatchesTable.Rows(intMyRecord)(strField) = strValue

            ElseIf strXMLSchema = "Numeric" Then

                datBatchesTable.Rows(intMyRecord)(strField) = CfReturnNumberFromString(strValue)

            ElseIf strXMLSchema = "Decimal" Then

                datBatchesTable.Rows(intMyRecord)(strField) = CfReturnCurrencyNumber(strValue)

            ElseIf strXMLSchema = "DateTime" Then

                datBatchesTable.Rows(intMyRecord)(strField) = CfReturnDate(strValue)

            Else

                ' An unknown type writes nothing to the field, but the file is still saved below
                ' and the call reports an error.
                bolErrors = True

            End If




            'SAVE the updated table.
            ' Create the XmlTextWriter
            Dim datWriter As XmlTextWriter = New XmlTextWriter(strXMLBatchFileName, System.Text.Encoding.Default)

            ' The writer is created before this Try, so if the file cannot be opened, only the
            ' outer Catch handles it.
            Try

                ' This is necessary otherwise the resulting XML will be one long line (in NotePad)
                datWriter.Formatting = Formatting.Indented

                ' This makes it so the XML is bound to be correct. If any columns contain entities (i.e. &amp;), the entity is plain text and saved as-is, then re-read as is. No corruption at all and very portable!
                ' If this is omitted, you must replace any ampersands with "&amp;" in your string before saving any text containing it, or it will not be a valid XML document.
                datWriter.QuoteChar = ChrW(34)

                ' Write the table to XML
                datBatchesTable.WriteXml(datWriter)

            Finally
                ' Closing here flushes the file even when WriteXml throws.
                If Not datWriter Is Nothing Then
                    If datWriter.WriteState <> WriteState.Closed Then
                        datWriter.Close()
                    End If
                End If
            End Try

        Catch ex As Exception
            Dim bolUnused As Boolean = LogError(AddSpacesToSentence(22229, True) & strXMLBatchFileName & AddSpacesToSentence(13256, True) & ex.ToString)

            bolErrors = True

        End Try

        ' True means failure; False means the field was set and the file was written.
        Return bolErrors

    End Function

    Friend Sub jnUpgradeGlobalParXML(strOldGlobalParTable As String, strNewGlobalParametersTable As String)

        Dim datNewFieldTable As DataTable

        datNewFieldTable = New DataTable
        ' A read failure here is outside the Try and goes to the caller. A write failure is logged,
        ' then goes to the caller too.
        datNewFieldTable = CfXMLTable(strOldGlobalParTable)


        ' Create the XmlTextWriter
        Try
            Dim datWriter As XmlTextWriter = New XmlTextWriter(strNewGlobalParametersTable, System.Text.Encoding.Default)

            Try

                ' This is necessary otherwise the resulting XML will be one long line (in NotePad)
                datWriter.Formatting = Formatting.Indented

                ' This makes it so the XML is bound to be correct. If any columns contain entities (i.e. &amp;), the entity is plain text and saved as-is, then re-read as is. No corruption at all and very portable!
                ' If this is omitted, you must replace any ampersands with "&amp;" in your string before saving any text containing it, or it will not be a valid XML document.
                datWriter.QuoteChar = ChrW(34)

                ' Write the table to XML
                datNewFieldTable.WriteXml(datWriter)

            Finally
                If Not datWriter Is Nothing Then
                    If datWriter.WriteState <> WriteState.Closed Then
                        datWriter.Close()
                    End If
                End If
            End Try

        Catch ex As Exception
            Dim bolUnused As Boolean = LogError(AddSpacesToSentence(6634, True) & strNewGlobalParametersTable & AddSpacesToSentence(0, True) & ex.ToString)
            Throw

        End Try


    End Sub

#Region "Event Detail Editors XML"

    '.................DefineSuperParametersRS..............
    Public Function DefineSuperParametersRS(strXML As String) As DataTable

        ' These are the columns the parameter editor reads; fields not listed here cannot be set
        ' from the file.
        Dim datSuperParameters As DataTable = CreateDataTable("clsSQL_927")
        AddDataTableColumn(datSuperParameters, gctxtSuperParameters + "Text", "System.String")
        AddDataTableColumn(datSuperParameters, "SuperParameterId", "System.Int32")
        ' these are all the fields that are used for aliases...
        AddDataTableColumn(datSuperParameters, "Field", "System.String") ' used as the variable name
        AddDataTableColumn(datSuperParameters, "FileName", "System.String")
        AddDataTableColumn(datSuperParameters, "TableName", "System.String")
        AddDataTableColumn(datSuperParameters, "gColumnName", "System.String")
        AddDataTableColumn(datSuperParameters, "Description", "System.String")

        gcdsDataSet = CreateDataSet("clsSQL_2007")
        Dim rdmReadMode As XmlReadMode
        ' This replaces the shared gcdsDataSet, so other code using it sees this file's data
        ' afterwards.
        rdmReadMode = gcdsDataSet.ReadXml(strXML, gXMLReadMode)

        Dim cdvView As DataView
        cdvView = New DataView(CfDSTable(gcdsDataSet))

        Dim cdrRow As DataRow
        Dim cdrSuperParametersRow As DataRow
        Dim intNewRecordCounter As Integer = 1

        For Each cdrRow In CfDVTable(cdvView).Rows
            cdrSuperParametersRow = CfDTNewRow(datSuperParameters)
            With cdrRow
                Dim intDataColumn As Integer

                ' Columns 0 and 1 of the file are never copied.
                For intDataColumn = 2 To CfDTColumns(CfDTable(CfDVTable(cdvView))).Count - 1
                    Dim strColumnHeading As String = CfDTColumn(CfDTable(CfDVTable(cdvView)), intDataColumn).ColumnName

                    ' Empty values are left unset unless they match gdtNullDateString or gc2break.
                    If Not CfNullToVBString(CfStr(cdrRow(strColumnHeading))).Length > 0 And CfStr(cdrRow(strColumnHeading)) <> gdtNullDateString And CfStr(cdrRow(strColumnHeading)) <> gc2break Then
                        'Do nothing...

                    Else

                        ' The column named in the first schema row takes the schema's
                        ' gSchemaColumnDataFog value, not the file's value.
                        If strColumnHeading = CfNullToVBString(CfStr(gcdtblSchemaTable.Rows(0)(gSchemaColumnName))) Then

                            CfDTSetRowElement(cdrSuperParametersRow, strColumnHeading, CfNullToVBString(CfStr(gcdtblSchemaTable.Rows(0)(gSchemaColumnDataFog))))

                        Else

                            If CfNullToVBString(CfStr(gcdtblSchemaTable.Rows(0)(gSchemaColumnDataType))) = "String" Or (CfNullToVBString(CfStr(gcdtblSchemaTable.Rows(0)(gSchemaColumnDataType))) = "TEXT") Then

                                CfDTSetRowElement(cdrSuperParametersRow, strColumnHeading, CStr(cdrRow(strColumnHeading)))

                            ElseIf CfNullToVBString(CfStr(gcdtblSchemaTable.Rows(0)(gSchemaColumnDataType))) = "Numeric" Then

                                CfDTSetRowElement(cdrSuperParametersRow, strColumnHeading, CfNumeric(CStr(cdrRow(strColumnHeading))))

                            ElseIf CfNullToVBString(CfStr(gcdtblSchemaTable.Rows(0)(gSchemaColumnDataType))) = "DateTime" Then

                                CfDTSetRowElement(cdrSuperParametersRow, strColumnHeading, CfDateTime(CStr(cdrRow(strColumnHeading))))

                            Else

                                CfDTSetRowElement(cdrSuperParametersRow, strColumnHeading, CStr(cdrRow(strColumnHeading)))

                            End If

                        End If

                    End If
                Next


            End With

            ' if there is no Parameter then call the default "Parameter #"
            If Not (CfNullToVBString(CfStr(cdrSuperParametersRow(gctxtSuperParameters + "Text"))).Length > 0) Then
                ' The label uses the same counter as the id, so an unnamed third row is "Parameter
                ' #3" when the step is 1.
                CfDTSetRowElement(cdrSuperParametersRow, gctxtSuperParameters + "Text", "Parameter #" + CStr(intNewRecordCounter))
            End If


            CfDTSetRowElement(cdrSuperParametersRow, "SuperParameterId", intNewRecordCounter)
            ' Ids start at 1 and advance by gcintRecordManageDeleteAdd, not by one per row.
            intNewRecordCounter = intNewRecordCounter + gcintRecordManageDeleteAdd

            CfDTAddRow(CfDTable(datSuperParameters), cdrSuperParametersRow)

        Next
        Return datSuperParameters

    End Function

    '.................OpenMailEventsRS..............
    Public Function OpenMailEventsRS(strXML As String) As DataTable

        Dim cdsDataSet As DataSet = New DataSet()
        cdsDataSet.ReadXml(strXML, gXMLReadMode)

        ' Only the first table is returned. A file that yields no tables throws here. ToTable
        ' gives a separate copy of all rows in file order.
        Return New DataView(cdsDataSet.Tables(0)).ToTable()

    End Function

    '.................OpenFileEventsRS..............
    Public Function OpenFileEventsRS(strXML As String) As DataTable

        Dim cdsDataSet As DataSet = New DataSet()
        Dim rdmReadMode As XmlReadMode
        rdmReadMode = cdsDataSet.ReadXml(strXML, gXMLReadMode)
        Return New DataView(cdsDataSet.Tables(0)).ToTable()

    End Function

    '.................OpenSQLEventsRS..............
    Public Function OpenSQLEventsRS(strXML As String) As DataTable

        Dim cdsDataSet As DataSet = New DataSet()
        Dim rdmReadMode As XmlReadMode
        rdmReadMode = cdsDataSet.ReadXml(strXML, gXMLReadMode)
        Return New DataView(cdsDataSet.Tables(0)).ToTable()

    End Function

#End Region

End Module
