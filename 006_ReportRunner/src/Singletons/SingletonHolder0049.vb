' Call proxy: forwards to My.Forms.frmBurst, the burst window.
Namespace Global.Singletons
    Friend NotInheritable Class SingletonHolder0049
        Public Shared Function GetBurstForm(forms As Global.Report_Runner.My.MyProject.MyForms) As Global.Report_Runner.frmBurst
            Return forms.frmBurst
        End Function
    End Class
End Namespace
