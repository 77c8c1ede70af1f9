' Builds a table of group and user records from XML. Each row read through the schema from
' DefineDataSetStructure is copied into a table made by DefineDataTableStructure. Fields holding
' either Jet marker string may be replaced by their decoded form. User and Password are always run
' through DecodeBase64StandardEncryptDecrypt, and a blank ID becomes "-1". When progress display
' is on, the shared status controls report each stage.
Option Compare Text

Imports System.Data.SqlClient
Imports System.Data.OleDb
Imports System.DirectoryServices
Imports DevComponents.DotNetBar


Partial Module NewsXmlLoader


    Public Function DefineGroupsAndUsersRS(ByVal strXML As String, ByVal bWithProgressDisplay As Boolean, ByVal bEncrypted As Boolean) As DataTable
        ' The spinner and the hidden close button appear only when both progress display and
        ' encryption are requested.
        If bWithProgressDisplay And bEncrypted Then
            circleG.Visible = True
            lblStatus.Text = "Performing encyphered groups and users set creation..."
            btnCloseStatus.Visible = False
            Application.DoEvents()
        End If
        Dim dttUserDatalines As New DataTable("dttDatalines")
        dttUserDatalines = DefineDataTableStructure("dttUserDatalines")
        Dim setUsers As DataSet = DefineDataSetStructure()
        Dim dvUsers As DataView
        setUsers.ReadXml(strXML, gXMLReadMode)
        dvUsers = setUsers.Tables("dttUserData").DefaultView

        Dim cntUser As Integer
        Dim cntField As Integer
        Dim strXMLFieldName As String

        Dim drUser As DataRow
        Dim strTempFieldValue As String
        Dim lngRowCount As Integer = 0
        If bWithProgressDisplay Then
            ' The maximum equals the row count and the value rises by one per row, so the bar
            ' fills exactly at the last row.
            progBarSingle.Maximum = setUsers.Tables(0).Rows.Count
            progBarSingle.Value = lngRowCount
            circleG.Visible = False
            lblStatus.Text = "Data extracted completely."
            Application.DoEvents()
        End If

        Dim xmlRow As DataRow
        strTempFieldValue = ""
        cntUser = 0
        For Each xmlRow In setUsers.Tables(0).Rows
            If bWithProgressDisplay Then
                lngRowCount = lngRowCount + 1
                progBarSingle.Value = lngRowCount
                Application.DoEvents()
            End If
            drUser = dttUserDatalines.NewRow()

            ' The field count comes from the current row, but column names are taken by position
            ' from the dttUserData table.
            For cntField = 0 To setUsers.Tables(0).Rows(cntUser).ItemArray.Length - 1
                strXMLFieldName = dvUsers.Table.Columns.Item(cntField).ColumnName
                ' Under Option Compare Text, InStr matches either marker case-insensitively, and
                ' any nonzero position counts as true. The field is always decoded, but the
                ' decoded value is stored only when bEncrypted is set; otherwise the raw text is
                ' kept.
                If InStr(xmlRow(strXMLFieldName), sJetEncryption) Or InStr(xmlRow(strXMLFieldName), sJetIVEncryption) Then
                    strTempFieldValue = DecodeBase64StandardEncryptDecrypt(xmlRow.Item(strXMLFieldName))
                    If bEncrypted Then
                        drUser(strXMLFieldName) = strTempFieldValue
                    Else
                        drUser(strXMLFieldName) = xmlRow.Item(strXMLFieldName)
                    End If
                Else
                    drUser(strXMLFieldName) = xmlRow.Item(strXMLFieldName)
                End If
            Next

            ' This decode runs whenever the value is not DBNull, whatever the marker test or
            ' bEncrypted gave.
            If Not IsDBNull(drUser("User")) Then
                strTempFieldValue = DecodeBase64StandardEncryptDecrypt(drUser("User"))
                drUser("User") = CStr(strTempFieldValue)
            End If
            If Not IsDBNull(drUser("Password")) Then
                strTempFieldValue = DecodeBase64StandardEncryptDecrypt(drUser("Password"))
                drUser("Password") = CStr(strTempFieldValue)
            End If

            ' An empty ID is stored as "-1".
            If drUser("ID") = "" Then drUser("ID") = CStr(-1)
            dttUserDatalines.Rows.Add(drUser)
            cntUser = cntUser + 1
        Next

        If bWithProgressDisplay Then
            ' The bar is reset and the close button shown again once every row is added.
            progBarSingle.Value = 0
            lblStatus.Text = "No data to process.  Groups and users set created. Ready."
            btnCloseStatus.Visible = True
            Application.DoEvents()
        End If
        Return dttUserDatalines
    End Function

End Module
