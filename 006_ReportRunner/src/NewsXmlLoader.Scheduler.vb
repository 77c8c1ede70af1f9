' Builds a DataTable with a fixed set of columns and fills it from an XML document. The column
' layout is set up first. The XML is then loaded into a DataSet using the read mode held in
' SessionState.Current. Each row of the first loaded table is copied into a new row of the result,
' with text values trimmed, one column converted to Integer, a fresh Guid supplied where the first
' column is blank, and a running sequence number stamped on every row.
Imports System.Xml
Imports System.Data.OleDb
Imports System.Net.Mail
Imports System.Web.Mail
Imports Chilkat
Imports System.Data.SqlClient
Imports Report_Runner.ComponentRegistry

Partial Module NewsXmlLoader

    Public Function DefineSchedulerRS(ByVal strXML As String) As DataTable

        '---build a recordset---'
        Dim rs As New DataTable(ResourceStrings.GetString(770487))
        ' Column names and types are all looked up through ResourceStrings by number. Every XML
        ' column copied later must match one of these names exactly, or assigning to newrow fails.
        rs.Columns.Add(New DataColumn(ResourceStrings.GetString(111163), System.Type.GetType(ResourceStrings.GetString(310030))))
        rs.Columns.Add(New DataColumn(ResourceStrings.GetString(233949), System.Type.GetType(ResourceStrings.GetString(765543))))
        rs.Columns.Add(New DataColumn(ResourceStrings.GetString(353730), System.Type.GetType(ResourceStrings.GetString(310030))))
        rs.Columns.Add(New DataColumn(ResourceStrings.GetString(361641), System.Type.GetType(ResourceStrings.GetString(310030))))
        rs.Columns.Add(New DataColumn(ResourceStrings.GetString(358078), System.Type.GetType(ResourceStrings.GetString(310030))))
        rs.Columns.Add(New DataColumn(ResourceStrings.GetString(309190), System.Type.GetType(ResourceStrings.GetString(310030))))
        rs.Columns.Add(New DataColumn(ResourceStrings.GetString(353749), System.Type.GetType(ResourceStrings.GetString(310030))))
        rs.Columns.Add(New DataColumn(ResourceStrings.GetString(353796), System.Type.GetType(ResourceStrings.GetString(310030))))
        rs.Columns.Add(New DataColumn(ResourceStrings.GetString(309262), System.Type.GetType(ResourceStrings.GetString(310030))))
        rs.Columns.Add(New DataColumn(ResourceStrings.GetString(353758), System.Type.GetType(ResourceStrings.GetString(310030))))
        rs.Columns.Add(New DataColumn(ResourceStrings.GetString(353771), System.Type.GetType(ResourceStrings.GetString(310030))))
        rs.Columns.Add(New DataColumn(ResourceStrings.GetString(353807), System.Type.GetType(ResourceStrings.GetString(310030))))
        ' This column and the last one use a different type key from all the others.
        rs.Columns.Add(New DataColumn(ResourceStrings.GetString(353843), System.Type.GetType(ResourceStrings.GetString(770540))))
        rs.Columns.Add(New DataColumn(ResourceStrings.GetString(353879), System.Type.GetType(ResourceStrings.GetString(310030))))
        rs.Columns.Add(New DataColumn(ResourceStrings.GetString(353927), System.Type.GetType(ResourceStrings.GetString(310030))))
        rs.Columns.Add(New DataColumn(ResourceStrings.GetString(353904), System.Type.GetType(ResourceStrings.GetString(310030))))
        rs.Columns.Add(New DataColumn(ResourceStrings.GetString(353826), System.Type.GetType(ResourceStrings.GetString(310030))))
        rs.Columns.Add(New DataColumn(ResourceStrings.GetString(353862), System.Type.GetType(ResourceStrings.GetString(310030))))
        rs.Columns.Add(New DataColumn(ResourceStrings.GetString(234107), System.Type.GetType(ResourceStrings.GetString(310030))))
        rs.Columns.Add(New DataColumn(ResourceStrings.GetString(353719), System.Type.GetType(ResourceStrings.GetString(310030))))
        rs.Columns.Add(New DataColumn(ResourceStrings.GetString(353968), System.Type.GetType(ResourceStrings.GetString(310030))))
        rs.Columns.Add(New DataColumn(ResourceStrings.GetString(353979), System.Type.GetType(ResourceStrings.GetString(310030))))
        rs.Columns.Add(New DataColumn(ResourceStrings.GetString(234120), System.Type.GetType(ResourceStrings.GetString(310030))))
        rs.Columns.Add(New DataColumn(ResourceStrings.GetString(234143), System.Type.GetType(ResourceStrings.GetString(770540))))

        '---create a dataset---
        Dim ds As New DataSet

        '---read the xml into the dataset---
        ds.ReadXml(strXML, _
            SessionState.Current.gXMLReadMode)

        '---filter the xml dataset to remove unselected items---
        Dim dvXML As DataView
        Dim dtXML As DataTable
        ' Only the first table produced by ReadXml is used, so any further tables in the XML are
        ' ignored.
        dtXML = ds.Tables(0)
        dvXML = New DataView(dtXML)

        Dim row As DataRow
        Dim newrow As DataRow
        Dim i As Integer

        Dim j As Integer = 0

        ' dvXML.Table is dtXML itself, so rows come in the table's own order, not through any view
        ' filter or sort.
        For Each row In dvXML.Table.Rows

            newrow = rs.NewRow
            ' Starting at index 3 skips the first three XML columns entirely.
            For i = 3 To dvXML.Table.Columns.Count - 1
                Dim strColName As String = dvXML.Table.Columns.Item(i).ToString
                ' The column name is lowercased before it is compared with the two excluded names.
                If LCase(strColName) <> ResourceStrings.GetString(309992) And _
                    LCase(strColName) <> ResourceStrings.GetString(310011) Then

                    ' Blank or whitespace-only values are skipped, and so is DBNull, whose
                    ' ToString is empty. The target cell then keeps its default value.
                    If Trim(row(strColName).ToString) <> "" Then

                        If row(strColName).GetType.ToString = ResourceStrings.GetString(310030) Then

                            If Trim(strColName) = ResourceStrings.GetString(353843) Then
                                ' CInt rounds to the nearest even number, so "2.5" becomes 2 and
                                ' "3.5" becomes 4. Non-numeric text throws here.
                                newrow(strColName) = CInt(row(strColName))
                            Else
                                newrow(strColName) = Trim(row(strColName).ToString)
                            End If

                        ElseIf Trim(strColName) = ResourceStrings.GetString(353843) Then
                            newrow(strColName) = CInt(row(strColName))
                        Else
                            ' Values whose type does not match the key are copied unchanged, with
                            ' no trimming.
                            newrow(strColName) = row(strColName)
                        End If

                    End If

                End If

            Next
            ' A row with no usable value in this column gets a newly generated Guid, so each added
            ' row ends up with a value there.
            If newrow(ResourceStrings.GetString(111163)).ToString = "" Then
                newrow(ResourceStrings.GetString(111163)) = Guid.NewGuid
            End If
            ' j starts at 0, so the first XML row gets 0, the second 1, and so on.
            newrow(ResourceStrings.GetString(233949)) = j '--reading is off cause the first row is top and comes later---'
            j += 1
            rs.Rows.Add(newrow)
        Next

        ' The DataSet used for loading is not returned; callers get only the rebuilt table.
        Return rs

    End Function

End Module
