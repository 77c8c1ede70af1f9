' Call proxy: sets a control's Visible.
Namespace Global.Singletons
    Friend NotInheritable Class FalconHost
        Public Shared Sub SetVisible(control As Object, value As Boolean)
            control.Visible = value
        End Sub
    End Class
End Namespace
