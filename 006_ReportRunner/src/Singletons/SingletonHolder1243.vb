' Call proxy: forwards to the dashboard's count label of reports processed today.
Namespace Global.Singletons
    Public NotInheritable Class SingletonHolder1243
        Public Shared Function Apply(form As Global.Report_Runner.frmMireNiaAdminGMDashboard) As Control
            Return form.LabelXReportsProcessedToday
        End Function
    End Class
End Namespace
