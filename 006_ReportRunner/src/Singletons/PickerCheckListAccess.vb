' Call proxy: forwards to the list picker's check list, CheckedListBox1.
Namespace Global.Singletons
    Public NotInheritable Class PickerCheckListAccess
        Public Shared Function GetItems(picker As Object) As Object
            Return picker.CheckedListBox1
        End Function
    End Class
End Namespace
