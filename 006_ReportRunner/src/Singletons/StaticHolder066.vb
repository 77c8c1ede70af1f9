' Call proxy: forwards to New XmlTextWriter(file, encoding).
Namespace Global.Singletons
    Friend NotInheritable Class StaticHolder066
        Public Shared Function Create(fileName As String, encoding As System.Text.Encoding) As System.Xml.XmlTextWriter
            Return New System.Xml.XmlTextWriter(fileName, encoding)
        End Function
    End Class
End Namespace
