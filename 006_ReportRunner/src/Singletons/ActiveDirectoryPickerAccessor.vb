' Call proxy: forwards to My.Forms.frmActiveDirectoryGroups, the list picker window.
Namespace Global.Singletons
    Friend NotInheritable Class ActiveDirectoryPickerAccessor
        Public Shared Function GetList(forms As Global.Report_Runner.My.MyProject.MyForms) As Global.Report_Runner.frmActiveDirectoryGroups
            Return forms.frmActiveDirectoryGroups
        End Function
    End Class
End Namespace
