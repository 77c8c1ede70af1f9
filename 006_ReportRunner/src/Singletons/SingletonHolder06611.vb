' Call proxy: sets a binding source's DataSource.
Namespace Global.Singletons
    Public NotInheritable Class SingletonHolder06611
        Public Shared Sub Apply(source As BindingSource, value As Object)
            source.DataSource = value
        End Sub
    End Class
End Namespace
