' Call proxy: the job window's the choose-JSON button (JnButtonChooseJSON).
Namespace Global.Singletons
    Friend NotInheritable Class Holder147
        Public Shared Function GetControl(form As Global.Report_Runner.frmJob) As Control
            Return form.JnButtonChooseJSON
        End Function
    End Class
End Namespace
