' Call proxy: the job window's special formulas label, emptied when the data connections are read again.
Namespace Global.Singletons
    Friend NotInheritable Class InstanceHolder02616
        Public Shared Function GetControl(form As Global.Report_Runner.frmJob) As Control
            Return form.LabelXSpecialFormulas
        End Function
    End Class
End Namespace
