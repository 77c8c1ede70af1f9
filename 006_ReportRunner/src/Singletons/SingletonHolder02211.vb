' Call proxy: the header picture of the job window (frmJob.ReflectionImage1).
Namespace Global.Singletons
    Friend NotInheritable Class SingletonHolder02211
        Public Shared Function Invoke(form As Global.Report_Runner.frmJob) As DevComponents.DotNetBar.Controls.ReflectionImage
            Return form.ReflectionImage1
        End Function
    End Class
End Namespace
