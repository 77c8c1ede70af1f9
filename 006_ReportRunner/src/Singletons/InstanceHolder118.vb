' Call proxy: sets a control's or window's Height.
Namespace Global.Singletons
    Public NotInheritable Class InstanceHolder118
        Public Shared Sub SetItemCount(control As Object, value As Integer)
            control.Height = value
        End Sub
    End Class
End Namespace
