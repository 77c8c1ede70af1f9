' Call proxy: the value of the style slider.
Namespace Global.Singletons
    Friend NotInheritable Class ComboBoxSelectedIndexReader
        Public Shared Function Invoke(slider As DevComponents.DotNetBar.SliderItem) As Integer
            Return slider.Value
        End Function
    End Class
End Namespace
