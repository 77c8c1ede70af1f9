' Call proxy: forwards to the list picker's BindList.
Namespace Global.Singletons
    Public NotInheritable Class PanMarker
        Public Shared Sub BindList(picker As Object, items As ArrayList)
            picker.BindList(items)
        End Sub
    End Class
End Namespace
