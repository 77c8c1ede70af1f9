' Call proxy: gives the line separator of a Chilkat session log.
Namespace Global.Singletons
    Public NotInheritable Class InstanceHolder008
        Public Shared Function GetSeparator() As String
            Return vbLf
        End Function
    End Class
End Namespace
