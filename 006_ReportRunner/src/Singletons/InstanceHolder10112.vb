' Call proxy: gives the last error of a Chilkat.MailMan (LastErrorText).
Namespace Global.Singletons
    Public NotInheritable Class InstanceHolder10112
        Public Shared Function GetText(mailman As Chilkat.MailMan) As String
            Return mailman.LastErrorText
        End Function
        Public Shared Function Describe(mailman As Chilkat.MailMan) As String
            Return mailman.LastErrorText
        End Function
    End Class
End Namespace
