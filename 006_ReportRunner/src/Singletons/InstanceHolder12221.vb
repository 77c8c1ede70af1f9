' Call proxy: sets a list's SelectedIndex.
Namespace Global.Singletons
    Public NotInheritable Class InstanceHolder12221
        Public Shared Sub Apply(control As Object, value As Integer)
            control.SelectedIndex = value
        End Sub
    End Class
End Namespace
