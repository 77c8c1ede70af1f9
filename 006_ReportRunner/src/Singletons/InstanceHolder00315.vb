' Call proxy: forwards to My.Forms, the default form instances.
Namespace Global.Singletons
    Friend NotInheritable Class InstanceHolder00315
        Public Shared Function GetTemplateListBox() As Global.Report_Runner.My.MyProject.MyForms
            Return Global.Report_Runner.My.MyProject.Forms
        End Function
    End Class
End Namespace
