' Call proxy: writes a table to an XML file with its schema (a table without a name is written as Burst).
Namespace Global.Singletons
    Friend NotInheritable Class TableXmlWriter
        Public Shared Sub WriteXml(table As DataTable, fileName As String)
            If table.TableName = "" Then table.TableName = "Burst"
            table.WriteXml(fileName, XmlWriteMode.WriteSchema)
        End Sub
    End Class
End Namespace
