' Call proxy: the job window's the network warning label (LabelNetworkWarning).
Namespace Global.Singletons
    Friend NotInheritable Class InstanceHolder0246
        Public Shared Function GetControl(form As Global.Report_Runner.frmJob) As Control
            Return form.LabelNetworkWarning
        End Function
    End Class
End Namespace
