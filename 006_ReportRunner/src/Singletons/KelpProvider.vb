' Call proxy: sets a control's Text.
Namespace Global.Singletons
    Public NotInheritable Class KelpProvider
        Public Shared Sub Apply(control As Control, value As String)
            control.Text = value
        End Sub
    End Class
End Namespace
