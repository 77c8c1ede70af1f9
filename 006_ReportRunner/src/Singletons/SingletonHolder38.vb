' Call proxy: the job window's the attach button (JnButtonAttach).
Namespace Global.Singletons
    Friend NotInheritable Class SingletonHolder38
        Public Shared Function GetControl(form As Global.Report_Runner.frmJob) As Control
            Return form.JnButtonAttach
        End Function
    End Class
End Namespace
