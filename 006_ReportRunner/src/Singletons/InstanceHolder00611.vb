' Call proxy: sets a progress bar's Maximum.
Namespace Global.Singletons
    Public NotInheritable Class InstanceHolder00611
        Public Shared Sub SetMaximum(bar As Object, value As Integer)
            bar.Maximum = value
        End Sub
        Public Shared Sub Invoke(bar As Object, value As Integer)
            bar.Maximum = value
        End Sub
    End Class
End Namespace
