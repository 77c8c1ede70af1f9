' Call proxy: gives the edition chooser of My.Forms (frmEditionChooser).
Namespace Global.Singletons
    Friend NotInheritable Class InstanceHolder02411
        Public Shared Function Apply(forms As Global.Report_Runner.My.MyProject.MyForms) As Global.Report_Runner.frmEditionChooser
            Return forms.frmEditionChooser
        End Function
    End Class
End Namespace
