' Call proxy: gives the folder of a Graph mail.
Namespace Global.Singletons
    Public NotInheritable Class GraphMailFolderReader
        Public Shared Function GetText(owner As Object, mail As System.Collections.Generic.Dictionary(Of String, Object)) As String
            Return If(mail.ContainsKey("parentFolderId"), System.Convert.ToString(mail("parentFolderId")), "")
        End Function
    End Class
End Namespace
