' Call proxy: forwards to the progress window's label, frmProgress.LabelXProgress.
Namespace Global.Singletons
    Friend NotInheritable Class YewSlot
        Public Shared Function GetLabel(form As Global.Report_Runner.frmProgress) As Object
            Return form.LabelXProgress
        End Function
        Public Shared Function Invoke(form As Global.Report_Runner.frmProgress) As Object
            Return form.LabelXProgress
        End Function
        Public Shared Function Run(form As Global.Report_Runner.frmProgress) As Object
            Return form.LabelXProgress
        End Function
        Public Shared Function Resolve(form As Global.Report_Runner.frmProgress) As Object
            Return form.LabelXProgress
        End Function
        Public Shared Function GetTarget(form As Global.Report_Runner.frmProgress) As Object
            Return form.LabelXProgress
        End Function
    End Class
End Namespace
