' Call proxy: sets a control's Visible.
Namespace Global.Singletons
    Public NotInheritable Class InstanceHolder1206
        Public Shared Sub Invoke(control As Object, value As Boolean)
            control.Visible = value
        End Sub
        Public Shared Sub SetVisible(control As Object, value As Boolean)
            control.Visible = value
        End Sub
        Public Shared Sub SetEnabled(control As Object, value As Boolean)
            control.Visible = value
        End Sub
    End Class
End Namespace
