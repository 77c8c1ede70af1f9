' Call proxy: sets a control's Text.
Namespace Global.Singletons
    Public NotInheritable Class SingletonHolder05112
        Public Shared Sub AddItem(control As Object, value As String)
            control.Text = value
        End Sub
    End Class
End Namespace
