' Call proxy: sets a column header's text.
Namespace Global.Singletons
    Friend NotInheritable Class SingletonHolder02412
        Public Shared Sub SetHeaderText(column As ColumnHeader, text As String)
            column.Text = text
        End Sub
    End Class
End Namespace
