' Call proxy: sets a colour picker's SelectedColor.
Namespace Global.Singletons
    Friend NotInheritable Class SingletonHolder0099
        Public Shared Sub Invoke(picker As DevComponents.DotNetBar.ColorPickerDropDown, value As Color)
            picker.SelectedColor = value
        End Sub
    End Class
End Namespace
