' Call proxy: reads a colour picker's SelectedColor.
Namespace Global.Singletons
    Public NotInheritable Class InstanceHolder0256
        Public Shared Function GetValue(picker As Object) As Color
            Return picker.SelectedColor
        End Function
        Public Shared Function Invoke(picker As Object) As Color
            Return picker.SelectedColor
        End Function
    End Class
End Namespace
