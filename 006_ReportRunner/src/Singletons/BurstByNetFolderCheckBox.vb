' Call proxy: the job window's check box for bursting by the user's network folder.
Namespace Global.Singletons
    Friend NotInheritable Class BurstByNetFolderCheckBox
        Public Shared Function GetBurstByNTUserNetFolder(form As Global.Report_Runner.frmJob) As Control
            Return form.CheckBoxBurstByNTUserNetFolder
        End Function
    End Class
End Namespace
