' Call proxy: sets a control's Visible.
Namespace Global.Singletons
    Friend NotInheritable Class InstanceHolder1065
        Public Shared Sub SetVisible(control As Object, value As Boolean)
            control.Visible = value
        End Sub
    End Class
End Namespace
