' Call proxy: forwards to a button item's Image.
Namespace Global.Singletons
    Friend NotInheritable Class InstanceHolder14515
        Public Shared Function Invoke(item As DevComponents.DotNetBar.ButtonItem) As Image
            Return item.Image
        End Function
        Public Shared Function GetName(item As DevComponents.DotNetBar.ButtonItem) As Image
            Return item.Image
        End Function
    End Class
End Namespace
