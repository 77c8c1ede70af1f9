' Call proxy: the job window's report is not there: its analysis starts again.
Namespace Global.Singletons
    Friend NotInheritable Class Holder132
        Public Shared Sub Apply(form As Global.Report_Runner.frmJob)
            SingletonHolder09611.Run(form)
        End Sub
    End Class
End Namespace
