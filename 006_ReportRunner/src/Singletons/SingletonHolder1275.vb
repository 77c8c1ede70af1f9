' Call proxy: the job window's the destination browse button (JnButtonBrowseDest).
Namespace Global.Singletons
    Friend NotInheritable Class SingletonHolder1275
        Public Shared Function GetControl(form As Global.Report_Runner.frmJob) As Control
            Return form.JnButtonBrowseDest
        End Function
    End Class
End Namespace
