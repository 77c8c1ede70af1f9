' Call proxy: the job window's destination box (TextBoxDestinationWhere: a folder, a file or mail addresses).
Namespace Global.Singletons
    Friend NotInheritable Class InstanceHolder0805
        Public Shared Function Invoke(form As Global.Report_Runner.frmJob) As Control
            Return form.TextBoxDestinationWhere
        End Function
        Public Shared Function GetControl(form As Global.Report_Runner.frmJob) As Control
            Return form.TextBoxDestinationWhere
        End Function
        Public Shared Function GetTarget(form As Global.Report_Runner.frmJob) As Control
            Return form.TextBoxDestinationWhere
        End Function
    End Class
End Namespace
