' Call proxy: gives the mail rule editor among the program's forms (the window that runs a mailbox test).
Namespace Global.Singletons
    Friend NotInheritable Class InstanceHolder01710
        Public Shared Function Resolve(forms As Global.Report_Runner.My.MyProject.MyForms) As Global.Report_Runner.frmEventsEditorMail
            Return forms.frmEventsEditorMail
        End Function
        Public Shared Function SelectItems(forms As Global.Report_Runner.My.MyProject.MyForms) As Global.Report_Runner.frmEventsEditorMail
            Return forms.frmEventsEditorMail
        End Function
    End Class
End Namespace
