' Call proxy: sets a progress bar's Value.
Namespace Global.Singletons
    Public NotInheritable Class SingletonHolder0762
        Public Shared Sub SetValue(bar As Object, value As Integer)
            bar.Value = value
        End Sub
        Public Shared Sub Invoke(bar As Object, value As Integer)
            bar.Value = value
        End Sub
    End Class
End Namespace
