' Call proxy: the list picker's "default" check box (frmActiveDirectoryGroups.CheckBoxDefault).
Namespace Global.Singletons
    Friend NotInheritable Class ScrollAdapter
        Public Shared Function GetDefaultCheckBox(picker As Global.Report_Runner.frmActiveDirectoryGroups) As CheckBox
            Return picker.CheckBoxDefault
        End Function
    End Class
End Namespace
