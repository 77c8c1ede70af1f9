' Call proxy: the list picker's "none" check box (frmActiveDirectoryGroups.CheckBoxNull).
Namespace Global.Singletons
    Friend NotInheritable Class SingletonHolder1348
        Public Shared Function GetNullCheckBox(picker As Global.Report_Runner.frmActiveDirectoryGroups) As CheckBox
            Return picker.CheckBoxNull
        End Function
    End Class
End Namespace
