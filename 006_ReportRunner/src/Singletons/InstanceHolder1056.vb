' Call proxy: sets a control's text (the progress bar's).
Namespace Global.Singletons
    Public NotInheritable Class InstanceHolder1056
        Public Shared Sub Invoke(control As Object, value As String)
            control.Text = value
        End Sub
    End Class
End Namespace
