' Call proxy: the job window's network warning, hidden when the data connections are read again.
Namespace Global.Singletons
    Friend NotInheritable Class SentinelHarbor
        Public Shared Function GetControl(form As Global.Report_Runner.frmJob) As Control
            Return form.LabelNetworkWarning
        End Function
    End Class
End Namespace
