' Call proxy: the job window's list of burst folder types.
Namespace Global.Singletons
    Friend NotInheritable Class BurstFolderBoxAccess
        Public Shared Function GetBurstByFolderBox(form As Global.Report_Runner.frmJob) As Control
            Return form.ComboBoxBurstByFolder
        End Function
    End Class
End Namespace
