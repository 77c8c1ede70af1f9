' Call proxy: the job window's the hide/show button (JnButtonHideShowSwap).
Namespace Global.Singletons
    Friend NotInheritable Class Holder0842
        Public Shared Function GetControl(form As Global.Report_Runner.frmJob) As Control
            Return form.JnButtonHideShowSwap
        End Function
    End Class
End Namespace
