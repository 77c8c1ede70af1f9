' Call proxy: sets a check box's Checked.
Namespace Global.Singletons
    Friend NotInheritable Class Holder1404
        Public Shared Sub Invoke(box As Object, value As Boolean)
            box.Checked = value
        End Sub
    End Class
End Namespace
