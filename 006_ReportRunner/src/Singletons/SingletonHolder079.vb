' Call proxy: reads a list's SelectedIndex.
Namespace Global.Singletons
    Public NotInheritable Class SingletonHolder079
        Public Shared Function Invoke(control As Object) As Integer
            Return control.SelectedIndex
        End Function
        Public Shared Function GetIndex(control As Object) As Integer
            Return control.SelectedIndex
        End Function
        Public Shared Function GetSelectedIndex(control As Object) As Integer
            Return control.SelectedIndex
        End Function
    End Class
End Namespace
