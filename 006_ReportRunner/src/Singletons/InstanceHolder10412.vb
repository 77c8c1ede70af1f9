' Call proxy: whether a check box or option button is checked.
Namespace Global.Singletons
    Public NotInheritable Class InstanceHolder10412
        Public Shared Function StringFromBoolean(control As Object) As Boolean
            Return CBool(control.Checked)
        End Function
    End Class
End Namespace
