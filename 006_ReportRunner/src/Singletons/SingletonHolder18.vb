' Call proxy: forwards to XmlTextWriter.Namespaces.
Namespace Global.Singletons
    Friend NotInheritable Class SingletonHolder18
        Public Shared Sub SetOption(writer As System.Xml.XmlTextWriter, value As Boolean)
            writer.Namespaces = value
        End Sub
    End Class
End Namespace
