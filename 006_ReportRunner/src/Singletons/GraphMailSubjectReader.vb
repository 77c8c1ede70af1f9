' Call proxy: gives the subject of a Graph mail.
Namespace Global.Singletons
    Public NotInheritable Class GraphMailSubjectReader
        Public Shared Function Read(owner As Object, mail As System.Collections.Generic.Dictionary(Of String, Object)) As String
            Return If(mail.ContainsKey("subject"), System.Convert.ToString(mail("subject")), "")
        End Function
    End Class
End Namespace
