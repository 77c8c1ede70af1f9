' Call proxy: forwards to My.Forms.frmProgress, the progress window.
Namespace Global.Singletons
    Friend NotInheritable Class StaticHolder099
        Public Shared Function Invoke(forms As Global.Report_Runner.My.MyProject.MyForms) As Global.Report_Runner.frmProgress
            Return forms.frmProgress
        End Function
        Public Shared Function GetOwner(forms As Global.Report_Runner.My.MyProject.MyForms) As Global.Report_Runner.frmProgress
            Return forms.frmProgress
        End Function
        Public Shared Function GetItem(forms As Global.Report_Runner.My.MyProject.MyForms) As Global.Report_Runner.frmProgress
            Return forms.frmProgress
        End Function
        Public Shared Function Run(forms As Global.Report_Runner.My.MyProject.MyForms) As Global.Report_Runner.frmProgress
            Return forms.frmProgress
        End Function
        Public Shared Function GetProgressForm(forms As Global.Report_Runner.My.MyProject.MyForms) As Global.Report_Runner.frmProgress
            Return forms.frmProgress
        End Function
        Public Shared Function GetWindow(forms As Global.Report_Runner.My.MyProject.MyForms) As Global.Report_Runner.frmProgress
            Return forms.frmProgress
        End Function
        Public Shared Function GetRegistry(forms As Global.Report_Runner.My.MyProject.MyForms) As Global.Report_Runner.frmProgress
            Return forms.frmProgress
        End Function
        Public Shared Function GetHandle(forms As Global.Report_Runner.My.MyProject.MyForms) As Global.Report_Runner.frmProgress
            Return forms.frmProgress
        End Function
    End Class
End Namespace
