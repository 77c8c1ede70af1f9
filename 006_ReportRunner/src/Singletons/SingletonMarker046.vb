' Call proxy: lays the job window out again after its destination changed.
Namespace Global.Singletons
    Friend NotInheritable Class SingletonMarker046
        Public Shared Sub Apply(form As Global.Report_Runner.frmJob)
            form.PerformLayout()
        End Sub
    End Class
End Namespace
