' Call proxy: sets a colour picker's SelectedColor.
Namespace Global.Singletons
    Public NotInheritable Class SelfHolder0583
        Public Shared Sub SetValue(picker As Object, value As Color)
            picker.SelectedColor = value
        End Sub
        Public Shared Sub Invoke(picker As Object, value As Color)
            picker.SelectedColor = value
        End Sub
    End Class
End Namespace
