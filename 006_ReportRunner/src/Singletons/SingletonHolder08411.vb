' Call proxy: whether a text box is read-only.
Namespace Global.Singletons
    Public NotInheritable Class SingletonHolder08411
        Public Shared Function Run(control As Object) As Boolean
            Return CBool(control.ReadOnly)
        End Function
    End Class
End Namespace
