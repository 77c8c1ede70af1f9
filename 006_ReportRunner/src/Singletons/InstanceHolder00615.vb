' Call proxy: sets a list's Text (the item of that text is chosen).
Namespace Global.Singletons
    Friend NotInheritable Class InstanceHolder00615
        Public Shared Sub Apply(control As Object, value As String)
            control.Text = value
        End Sub
    End Class
End Namespace
