' Call proxy: the text of a button item.
Namespace Global.Singletons
    Friend NotInheritable Class InstanceHolder11415
        Public Shared Function GetKey(item As DevComponents.DotNetBar.ButtonItem) As String
            Return item.Text
        End Function
    End Class
End Namespace
