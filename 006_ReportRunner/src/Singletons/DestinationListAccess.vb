' Call proxy: the job window's the destination list (ComboBoxDestination).
Namespace Global.Singletons
    Friend NotInheritable Class DestinationListAccess
        Public Shared Function GetControl(form As Global.Report_Runner.frmJob) As Control
            Return form.ComboBoxDestination
        End Function
    End Class
End Namespace
