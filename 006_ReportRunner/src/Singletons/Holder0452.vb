' Call proxy: the scheduler window (My.Forms.frmScheduler).
Namespace Global.Singletons
    Friend NotInheritable Class Holder0452
        Public Shared Function GetApp(forms As Global.Report_Runner.My.MyProject.MyForms) As Global.Report_Runner.frmScheduler
            Return forms.frmScheduler
        End Function
    End Class
End Namespace
