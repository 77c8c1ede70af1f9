Option Strict Off
Option Explicit On

Imports System.IO

Partial Module NewsXmlLoader

#Region " XML Parse - Define Datasource"
    ''' <summary>
    ''' Builds the editing table from saved settings XML, one row per saved row; empty XML gives a
    ''' single blank row.
    ''' </summary>
    Public Function DefineAdvancedDataConnectionRS(ByVal strXML As String) As DataTable
        ' The table always has the two section columns plus three per table index, so gTableMax =
        ' 2 gives eight columns, from "Table1 Type" to "Table2 Name Field".
        Dim xtDataSource As New DataTable
        xtDataSource.Columns.Add(ENUM_SECTION_FIELD_NAME)
        xtDataSource.Columns.Add(ENUM_SECTION_VALUE)

        For lngX As Integer = 1 To gTableMax
            xtDataSource.Columns.Add("Table" & lngX & " Type")
            xtDataSource.Columns.Add("Table" & lngX & " ID Field")
            xtDataSource.Columns.Add("Table" & lngX & " Name Field")
        Next

        Dim xRow As DataRow
        ' A Nothing string also equals "" in Visual Basic, so it takes this branch as well.
        If strXML = "" Then
            xRow = xtDataSource.NewRow
            xtDataSource.Rows.Add(xRow)
        Else
            Dim xds As New DataSet
            Dim xRows As DataRow
            Dim xtTempTable As New DataTable
            Dim strN As String
            Dim xrow_value As Object

            xds.ReadXml(New StringReader(strXML), xGlobalState.gXMLReadMode)
            ' ENUM_XML_TABLE must name a table in the XML; if it does not, Tables returns Nothing
            ' and the loop below throws.
            xtTempTable = xds.Tables(ENUM_XML_TABLE)

            For Each xRows In xtTempTable.Rows
                xRow = xtDataSource.NewRow
                For lngX As Integer = 0 To xRows.Table.Columns.Count - 1
                    strN = xRows.Table.Columns.Item(lngX).ColumnName

                    ' Matching is case-sensitive here, so "table1 Type" is not copied. A copied
                    ' name must exist in the new table, so "Table3 Type" needs gTableMax of at
                    ' least 3.
                    If Mid(strN, 1, 5) = "Table" Then
                        xrow_value = xRows.Item(lngX)
                        ' Empty values are skipped, so those cells stay DBNull.
                        If Not IsDBNull(xrow_value) AndAlso Not xrow_value = "" Then xRow(strN) = xrow_value
                    End If
                Next

                ' The saved table must contain both section columns.
                If Not IsDBNull(xRows.Item(ENUM_SECTION_FIELD_NAME)) Then xRow.Item(ENUM_SECTION_FIELD_NAME) = xRows.Item(ENUM_SECTION_FIELD_NAME)
                If Not IsDBNull(xRows.Item(ENUM_SECTION_VALUE)) Then xRow.Item(ENUM_SECTION_VALUE) = xRows.Item(ENUM_SECTION_VALUE)

                ' Rows are added in their saved order.
                xtDataSource.Rows.Add(xRow)
            Next
        End If
        Return xtDataSource
    End Function
#End Region

End Module
