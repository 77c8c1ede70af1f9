' Call proxy: gives the time a Graph mail was received.
Namespace Global.Singletons
    Public NotInheritable Class GraphMailReceivedTime
        Public Shared Function GetDate(owner As Object, mail As System.Collections.Generic.Dictionary(Of String, Object)) As Date
            Return If(mail.ContainsKey("receivedDateTime"), System.Convert.ToDateTime(mail("receivedDateTime")).ToLocalTime(), Date.MinValue)
        End Function
    End Class
End Namespace
