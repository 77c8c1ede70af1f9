' Call proxy: the job window's destination box (TextBoxDestinationWhere).
Namespace Global.Singletons
    Friend NotInheritable Class StaticHolder1332
        Public Shared Function Invoke(form As Global.Report_Runner.frmJob) As Control
            Return form.TextBoxDestinationWhere
        End Function
    End Class
End Namespace
