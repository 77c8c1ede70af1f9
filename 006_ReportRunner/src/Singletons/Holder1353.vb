' Call proxy: the SharePoint version the batch sets for the test (none kept: "").
Namespace Global.Singletons
    Friend NotInheritable Class Holder1353
        Public Shared Function GetValue() As String
            Return ""
        End Function
    End Class
End Namespace
