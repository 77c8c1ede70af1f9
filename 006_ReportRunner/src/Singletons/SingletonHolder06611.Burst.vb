' Call proxy (the burst code's form): binds the job window's burst rows to their view.
Namespace Global.Singletons
    Partial Public NotInheritable Class SingletonHolder06611
        Public Shared Sub SetDataSource(source As BindingSource, view As DataView)
            source.DataSource = view
        End Sub
    End Class
End Namespace
