' Call proxy: the text of a control.
Namespace Global.Singletons
    Public NotInheritable Class InstanceHolder14213
        Public Shared Function Invoke(control As Object) As String
            Return CStr(control.Text)
        End Function
    End Class
End Namespace
