' Call proxy: sets a status label's tooltip to its full value.
Namespace Global.Singletons
    Friend NotInheritable Class SelfHolder028
        Public Shared Sub SetValue(label As DevComponents.DotNetBar.LabelItem, value As String)
            label.Tooltip = value
        End Sub
    End Class
End Namespace
