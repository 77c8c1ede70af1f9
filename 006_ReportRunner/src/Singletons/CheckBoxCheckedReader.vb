' Call proxy: whether a check box or option button is checked.
Namespace Global.Singletons
    Public NotInheritable Class CheckBoxCheckedReader
        Public Shared Function IsChecked(control As Object) As Boolean
            Return CBool(control.Checked)
        End Function
    End Class
End Namespace
