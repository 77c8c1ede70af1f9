' Call proxy: the network warning of the scheduler window (frmScheduler.LabelNetworkWarning).
Namespace Global.Singletons
    Friend NotInheritable Class InstanceHolder0894
        Public Shared Function GetValue(form As Global.Report_Runner.frmScheduler) As Control
            Return form.LabelNetworkWarning
        End Function
    End Class
End Namespace
