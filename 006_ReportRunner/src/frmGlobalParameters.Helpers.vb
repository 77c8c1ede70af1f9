' The global parameter window's table and grid-setting helpers its code calls: the parameters' table read from its XML
' file (an empty one when there is none) with the columns the window uses, and the column widths kept in the program's
' settings file (read back by RunnerSettingReader).
Partial Class frmGlobalParameters

    Private Function ReadXmlFileIntoTable(ByVal strFileName As String, ByVal strTableName As String) As DataTable
        Dim ds As New DataSet()
        If IO.File.Exists(strFileName) Then ds.ReadXml(strFileName)
        If ds.Tables.Count > 0 Then Return ds.Tables(0)
        Return New DataTable(strTableName)
    End Function

    ''' <summary>Adds the columns of a global parameter the table lacks (id, position, name, kind, value type, expression).</summary>
    Private Function ChangeXMLFileSchema(ByVal dt As DataTable, ByVal strSchemaName As String) As DataTable
        For Each intId As Integer In New Integer() {111163, 233949, 399698, 407447, 407466, 407485}
            Dim strColumn As String = Singletons.StringResources.GetString(intId)
            If Not dt.Columns.Contains(strColumn) Then dt.Columns.Add(strColumn, GetType(String))
        Next
        Return dt
    End Function

    Private Sub SaveGridSetting(ByVal strSection As String, ByVal strKey As String, ByVal strValue As String)
        jnSetJNRRSetting(strSection, strKey, strValue)
    End Sub

End Class
