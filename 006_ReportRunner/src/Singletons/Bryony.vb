' Call proxy: forwards to Exception.Message.
Namespace Global.Singletons
    Public NotInheritable Class Bryony
        Public Shared Function GetMessage(ex As Exception) As String
            Return ex.Message
        End Function
    End Class
End Namespace
