' Call proxy: sets a control's Text.
Namespace Global.Singletons
    Public NotInheritable Class SentinelHolder091
        Public Shared Sub SetText(control As Object, value As String)
            control.Text = value
        End Sub
        Public Shared Sub Run(control As Object, value As String)
            control.Text = value
        End Sub
        Public Shared Sub Invoke(control As Object, value As String)
            control.Text = value
        End Sub
    End Class
End Namespace
