' Call proxy: sets a control's Text.
Namespace Global.Singletons
    Public NotInheritable Class InstanceHolder071
        Public Shared Sub SetValue(control As Object, value As String)
            control.Text = value
        End Sub
    End Class
End Namespace
