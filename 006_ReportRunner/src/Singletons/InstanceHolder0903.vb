' Call proxy: forwards to ComboBox.SelectedItem.
Namespace Global.Singletons
    Friend NotInheritable Class InstanceHolder0903
        Public Shared Sub SetValue(control As ComboBox, value As Object)
            control.SelectedItem = value
        End Sub
    End Class
End Namespace
