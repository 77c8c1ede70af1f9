' Call proxy: the job window's list whose text the advanced table tab checks and sets (the archive format list; the control the tab's code means is not in this window).
Namespace Global.Singletons
    Friend NotInheritable Class JobArchiveFormatList
        Public Shared Function GetControl(form As Global.Report_Runner.frmJob) As Control
            Return form.ComboBoxArchiveFormat
        End Function
    End Class
End Namespace
