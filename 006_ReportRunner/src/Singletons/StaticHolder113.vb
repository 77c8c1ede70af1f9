' Call proxy: forwards to DataView.Count.
Namespace Global.Singletons
    Friend NotInheritable Class StaticHolder113
        Public Shared Function GetCount(view As DataView) As Integer
            Return view.Count
        End Function
    End Class
End Namespace
