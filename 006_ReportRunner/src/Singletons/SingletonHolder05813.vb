' Call proxy: forwards to ComboBox.Items.
Namespace Global.Singletons
    Friend NotInheritable Class SingletonHolder05813
        Public Shared Function GetItems(control As ComboBox) As ComboBox.ObjectCollection
            Return control.Items
        End Function
    End Class
End Namespace
