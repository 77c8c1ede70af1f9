' Call proxy: sets a list's SelectedIndex.
Namespace Global.Singletons
    Public NotInheritable Class InstanceHolder1237
        Public Shared Sub Invoke(control As Object, value As Integer)
            control.SelectedIndex = value
        End Sub
    End Class
End Namespace
