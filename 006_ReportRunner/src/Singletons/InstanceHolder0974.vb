' Call proxy: sets whether a text box is read-only.
Namespace Global.Singletons
    Public NotInheritable Class InstanceHolder0974
        Public Shared Sub Run(control As Object, value As Boolean)
            control.ReadOnly = value
        End Sub
    End Class
End Namespace
