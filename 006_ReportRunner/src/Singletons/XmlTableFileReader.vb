' Call proxy: reads a burst group file (an XML table) into a DataTable; a file not yet there gives an empty table.
Namespace Global.Singletons
    Friend NotInheritable Class XmlTableFileReader
        Public Shared Function Load(fileName As String) As DataTable
            Dim ds As New DataSet()
            ds.ReadXml(fileName)
            If ds.Tables.Count = 0 Then Return New DataTable()
            Dim dt As DataTable = ds.Tables(0)
            ds.Tables.Remove(dt)
            Return dt
        End Function
        Public Shared Function LoadOrEmpty(fileName As String) As DataTable
            If Not System.IO.File.Exists(fileName) Then Return New DataTable()
            Return Load(fileName)
        End Function
    End Class
End Namespace
