' Call proxy: the list picker's "special" check box (frmActiveDirectoryGroups.CheckBoxSpecial).
Namespace Global.Singletons
    Friend NotInheritable Class InstanceHolder0759
        Public Shared Function GetSpecialCheckBox(picker As Global.Report_Runner.frmActiveDirectoryGroups) As CheckBox
            Return picker.CheckBoxSpecial
        End Function
    End Class
End Namespace
