' Call proxy: forwards to DataTable.WriteXml(writer).
Namespace Global.Singletons
    Friend NotInheritable Class SingletonHolder0113
        Public Shared Sub Write(table As DataTable, writer As System.Xml.XmlWriter)
            table.WriteXml(writer)
        End Sub
        Public Shared Sub WriteXml(table As DataTable, writer As System.Xml.XmlWriter)
            table.WriteXml(writer)
        End Sub
    End Class
End Namespace
