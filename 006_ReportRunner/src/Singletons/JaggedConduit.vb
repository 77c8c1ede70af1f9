' Call proxy: forwards to DataRowView.Delete.
Namespace Global.Singletons
    Friend NotInheritable Class JaggedConduit
        Public Shared Sub Delete(row As DataRowView)
            row.Delete()
        End Sub
    End Class
End Namespace
