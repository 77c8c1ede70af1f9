' Call proxy: sets a progress bar's Value.
Namespace Global.Singletons
    Public NotInheritable Class ProgressBarValueSetter
        Public Shared Sub SetValue(bar As ProgressBar, value As Integer)
            bar.Value = Math.Max(bar.Minimum, Math.Min(bar.Maximum, value))
        End Sub
    End Class
End Namespace
