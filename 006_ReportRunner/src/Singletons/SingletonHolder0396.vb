' Call proxy: the job window's the create-token button (JnButtonCreateToken).
Namespace Global.Singletons
    Friend NotInheritable Class SingletonHolder0396
        Public Shared Function GetControl(form As Global.Report_Runner.frmJob) As Control
            Return form.JnButtonCreateToken
        End Function
    End Class
End Namespace
