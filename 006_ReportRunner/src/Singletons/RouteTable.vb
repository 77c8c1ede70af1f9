' Call proxy: a control's text.
Namespace Global.Singletons
    Public NotInheritable Class RouteTable
        Public Shared Function Run(control As Object) As String
            Return CStr(control.Text)
        End Function
    End Class
End Namespace
