' Call proxy: sets the edition chooser of My.Forms (Nothing releases the default instance).
Namespace Global.Singletons
    Friend NotInheritable Class StaticHolder003
        Public Shared Sub Apply(forms As Global.Report_Runner.My.MyProject.MyForms, value As Global.Report_Runner.frmEditionChooser)
            forms.frmEditionChooser = value
        End Sub
    End Class
End Namespace
