' Call proxy: the SharePoint version the batch sets for the test (none kept: "").
Namespace Global.Singletons
    Friend NotInheritable Class SharePointVersion
        Public Shared Function GetValue() As String
            Return ""
        End Function
    End Class
End Namespace
