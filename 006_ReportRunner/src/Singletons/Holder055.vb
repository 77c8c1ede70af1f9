' Call proxy: sets a control's Text.
Namespace Global.Singletons
    Public NotInheritable Class Holder055
        Public Shared Sub SetText(control As Object, value As String)
            control.Text = value
        End Sub
    End Class
End Namespace
