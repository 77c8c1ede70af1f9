' Call proxy: forwards to XmlTextWriter.Formatting.
Namespace Global.Singletons
    Friend NotInheritable Class Holder1144
        Public Shared Sub SetFormatting(writer As System.Xml.XmlTextWriter, formatting As System.Xml.Formatting)
            writer.Formatting = formatting
        End Sub
    End Class
End Namespace
