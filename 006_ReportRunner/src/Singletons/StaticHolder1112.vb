' Call proxy: the job window's page of data connection panels (tabPage, as the connection reader names it).
Namespace Global.Singletons
    Friend NotInheritable Class StaticHolder1112
        Public Shared Function GetControl(form As Global.Report_Runner.frmJob) As Control
            Return form.tabPage
        End Function
    End Class
End Namespace
