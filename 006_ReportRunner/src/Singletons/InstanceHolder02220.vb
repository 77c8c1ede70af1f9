' Call proxy: the job window's the destination caption (JnLabelDestinationWhere).
Namespace Global.Singletons
    Friend NotInheritable Class InstanceHolder02220
        Public Shared Function GetControl(form As Global.Report_Runner.frmJob) As Control
            Return form.JnLabelDestinationWhere
        End Function
    End Class
End Namespace
